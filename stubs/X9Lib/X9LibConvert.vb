' Part of the X9Lib stand-in (see X9Lib.vb): conversions, endorsement and the test operations.

Partial Public Class X9Lib

    Private m_EndorseType As X9EndorseType
    Private m_EndorseFontStyle As String = ""
    Private m_EndorseDrawingOptions As String = ""
    Private m_EndorseDimensions As Double() = {0, 0, 0, 0}

#Region "Convert"
    Public Function Delete61Items(ByVal file As String, ByVal encoding As X9CharType, ByVal byteOrder As X9ByteOrder, ByVal tiffByteOrder As X9ByteOrder) As X9Result
        Dim f As X9File = Nothing
        Dim removed As Integer = 0
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then
            For Each b As X9Bundle In f.CashLetters.SelectMany(Function(c) c.Bundles)
                removed += b.Items.RemoveAll(Function(it) it.Main.Type = "61")
            Next
            r = Save(f, file, Nothing, encoding, byteOrder)
        End If
        Return Done(r, file, removed & " record 61 items deleted.")
    End Function

    ''' <summary>
    ''' Rewrites the file in the given encoding and order without the record types listed in
    ''' inputData; with VersionDestRecord61 above 0 a credit opens each bundle.
    ''' </summary>
    Public Function ConvertFrom937Ex(ByVal file As String, ByVal encoding As X9CharType, ByVal byteOrder As X9ByteOrder, ByVal tiffByteOrder As X9ByteOrder,
                                     ByVal convertImages As Boolean, ByVal nonABAtoCredit As Boolean, ByVal inputData As String,
                                     ByRef report As String, ByRef errorCount As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim lines As New List(Of String)
        errorCount = 0
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then
            Dim strip As String() = If(inputData, "").Split(","c).Select(Function(t) t.Trim()).Where(Function(t) t <> "").ToArray()
            Dim lists As New List(Of List(Of X9Record)) From {f.Header}
            For Each cl As X9CashLetter In f.CashLetters
                lists.Add(cl.Header)
                For Each b As X9Bundle In cl.Bundles
                    lists.Add(b.Header)
                    lists.AddRange(b.Items.Select(Function(it) it.Records))
                Next
            Next
            Dim stripped As Integer = lists.Sum(Function(l) l.RemoveAll(Function(x) x IsNot l(0) AndAlso strip.Contains(x.Type)))
            Dim credits As Integer = If(nonABAtoCredit, ToCredits(f), 0)
            Dim added As Integer = 0
            If VersionDestRecord61 > 0 Then
                For Each b As X9Bundle In f.CashLetters.SelectMany(Function(c) c.Bundles)
                    b.Items.Insert(0, CreditItem(b.Items.Where(Function(it) IsCheck(it.Main.Type)).Sum(Function(it) AmountValue(it))))
                    added += 1
                Next
            End If
            lines.Add(String.Format("{0}: {1} items, {2} records stripped, {3} non-ABA items made credits, {4} credit records added.",
                                    Path.GetFileName(file), AllItems(f).Count, stripped, credits, added))
            If RepairImages Then
                For Each p As X9Position In AllItems(f)
                    For Each image As X9Record In p.Item.Records.Where(Function(x) x.Image IsNot Nothing AndAlso x.Image.Length > MaxImageSize)
                        lines.Add(String.Format("Item {0}: image of {1} bytes is larger than {2}.", p, image.Image.Length, MaxImageSize))
                        errorCount += 1
                    Next
                Next
            End If
            r = Save(f, file, Nothing, encoding, byteOrder)
        End If
        report = String.Join(vbCrLf, lines)
        WriteReport(report)
        Return Done(r, file, If(lines.Count > 0, lines(0), ""))
    End Function

    ''' <summary>The 61 credit that opens a bundle, with its 26, 28 and credit images.</summary>
    Private Function CreditItem(ByVal total As Long) As X9Item
        Dim credit As New X9Item
        credit.Records.Add(NewRecord("61", 4, DepositorRouting, 5, AccountNumber, 6, total.ToString()))
        If Add26ForCredit Then credit.Records.Add(NewRecord("26", 3, DepositorRouting, 6, AccountNumber, 8, DepositorName))
        If Add28ForCredit Then credit.Records.Add(NewRecord("28", 3, DepositorRouting, 4, Today.ToString("yyyyMMdd")))
        For Each side As String In {"0", "1"}
            Dim image As String = Path.Combine(If(WorkingDirectory, ""), If(side = "0", "front61.tif", "back61.tif"))
            If File.Exists(image) Then credit.Records.AddRange(ImagePair(side, File.ReadAllBytes(image)))
        Next
        Return credit
    End Function

    Private Sub WriteReport(ByVal report As String)
        If String.IsNullOrEmpty(ReportFile) Then Return
        Try
            File.WriteAllText(ReportFile, report & vbCrLf)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
        End Try
    End Sub

    Public Function ConvertTo180(ByVal file As String, ByVal nonABAtoCredit As Boolean) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then
            SetValue(f.Header(0), 2, "10")
            r = Rewrite(f, file, 0, 0, nonABAtoCredit)
        End If
        Return Done(r, file, "Converted to the 180 form.")
    End Function
#End Region

#Region "Endorse"
    Public Function SetEndorseOptions(ByVal endorseType As X9EndorseType, ByVal fontStyle As String, ByVal drawingOptions As String) As X9Result
        m_EndorseType = endorseType
        m_EndorseFontStyle = fontStyle
        m_EndorseDrawingOptions = drawingOptions
        Return X9Result.Success
    End Function

    Public Function SetEndorseDimensions(ByVal width As Double, ByVal height As Double, ByVal right As Double, ByVal bottom As Double) As X9Result
        If width < 0 OrElse height < 0 Then Return Fail(X9Result.InvalidParameters, "The endorsement width and height cannot be below 0.")
        m_EndorseDimensions = {width, height, right, bottom}
        Return X9Result.Success
    End Function

    ''' <summary>A 26 (BOFD type) or a 28 (every other type) for each item, after its addenda.</summary>
    Public Function Endorse937(ByVal file As String, ByVal bankRouting As String, ByVal bankName As String, ByVal account As String, ByVal depositName As String) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then
            For Each p As X9Position In AllItems(f)
                Dim addendum As X9Record = If(m_EndorseType = X9EndorseType.BOFD,
                    NewRecord("26", 3, bankRouting, 6, account, 8, depositName),
                    NewRecord("28", 3, bankRouting, 4, Today.ToString("yyyyMMdd")))
                Dim at As Integer = 1
                Do While at < p.Item.Records.Count AndAlso (p.Item.Records(at).Type = "26" OrElse p.Item.Records(at).Type = "28")
                    at += 1
                Loop
                p.Item.Records.Insert(at, addendum)
            Next
            r = Save(f, file)
        End If
        Return Done(r, file, If(m_EndorseType = X9EndorseType.BOFD, "BOFD 26 records added.", "Endorsement 28 records added."))
    End Function
#End Region

#Region "Test"
    Public Function TestDup(ByVal file As String, ByVal history As String, ByRef response As String) As X9Result
        Return Done(Duplicates(file, history, False, response), file, response)
    End Function

    Public Function TestAddDup(ByVal file As String, ByVal history As String, ByRef response As String) As X9Result
        Return Done(Duplicates(file, history, True, response), file, response)
    End Function

    ''' <summary>Items whose key is in the history or repeats in the file; with add, the other
    ''' keys join the history.</summary>
    Private Function Duplicates(ByVal file As String, ByVal history As String, ByVal add As Boolean, ByRef response As String) As X9Result
        Dim f As X9File = Nothing
        Dim known As New List(Of String)
        Dim r As X9Result = Load(file, f)
        If r <> X9Result.Success Then Return r
        If Not add OrElse IO.File.Exists(history) Then
            If ReadLines(history, known) <> X9Result.Success Then Return Fail(X9Result.FileNotFound, "The history file " & history & " was not found.")
        End If
        Dim inFile As New HashSet(Of String)
        Dim fresh As New List(Of String)
        Dim found As New List(Of String)
        For Each p As X9Position In AllItems(f)
            Dim key As String = ItemKey(p.Item)
            If known.Contains(key) Then
                found.Add(String.Format("Item {0} {1} is in the history.", p, key))
            ElseIf inFile.Contains(key) Then
                found.Add(String.Format("Item {0} {1} repeats in the file.", p, key))
            Else
                fresh.Add(key)
            End If
            inFile.Add(key)
        Next
        If add Then
            Try
                IO.File.AppendAllLines(history, fresh)
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
                Return Fail(X9Result.WriteFailed, "Cannot write the history file " & history & ".")
            End Try
        End If
        response = If(found.Count = 0, "No duplicates found.", String.Join(vbCrLf, found))
        Return If(found.Count = 0, X9Result.Success, X9Result.ERROR_SORT_SOME_DUPS_NO_AMOUNT)
    End Function

    Public Function TestPrintReady(ByVal file As String, ByRef report As String, ByRef errorCount As Integer) As X9Result
        Return Done(Readiness(file, False, report, errorCount), file, report)
    End Function

    Public Function TestExchangeReady(ByVal file As String, ByRef report As String, ByRef errorCount As Integer) As X9Result
        Return Done(Readiness(file, True, report, errorCount), file, report)
    End Function

    ''' <summary>Front and back images for every item; for exchange also the structure, routings,
    ''' amounts and balance.</summary>
    Private Function Readiness(ByVal file As String, ByVal exchange As Boolean, ByRef report As String, ByRef errorCount As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim lines As New List(Of String)
        Dim layout As String = ""
        Dim r As X9Result = Load(file, f)
        If r <> X9Result.Success Then Return r
        For Each p As X9Position In AllItems(f)
            If ImageOf(p.Item, "0") Is Nothing Then lines.Add(String.Format("Item {0} has no front image.", p))
            If ImageOf(p.Item, "1") Is Nothing Then lines.Add(String.Format("Item {0} has no back image.", p))
            If exchange AndAlso Not AbaValid(Routing(p.Item)) Then lines.Add(String.Format("Item {0} routing {1} is not ABA-valid.", p, Routing(p.Item)))
            If exchange AndAlso Not AllDigits(Amount(p.Item)) Then lines.Add(String.Format("Item {0} amount is not all digits.", p))
        Next
        If exchange Then
            layout = MissingControl(f)
            If layout <> "" Then
                lines.Insert(0, layout)
            Else
                Dim difference As String = Reconcile(f, False)
                If difference <> "" Then lines.Add(difference)
            End If
        End If
        errorCount = lines.Count
        report = If(lines.Count = 0, If(exchange, "The file is ready for exchange.", "Every item has its front and back images."), String.Join(vbCrLf, lines))
        WriteReport(report)
        If layout <> "" Then Return X9Result.NotReadyStructure
        Return If(lines.Count = 0, X9Result.Success, X9Result.NotReadyFields)
    End Function

    ''' <summary>Makes the NSF blob form in memory, reads it back and compares it with the source.</summary>
    Public Function Verify937ToNsfBlob(ByVal file As String, ByVal mode As X9VerifyMode, ByVal threads As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then
            Dim entries As List(Of NsfEntry) = Nothing
            ParseNsf(NsfLines(f, Nothing), "", entries)
            Dim items As List(Of X9Position) = AllItems(f)
            For n As Integer = 0 To items.Count - 1
                Dim it As X9Item = items(n).Item
                Dim e As NsfEntry = entries(n)
                Dim difference As String = ""
                If e.Routing <> Routing(it).Trim() OrElse e.OnUs <> OnUs(it) OrElse e.Amount <> Amount(it).Trim() Then difference = "its MICR fields"
                If Not SameBytes(e.Front, ImageOf(it, "0")) OrElse Not SameBytes(e.Back, ImageOf(it, "1")) Then difference = "its images"
                If mode = X9VerifyMode.IRD AndAlso (e.Front Is Nothing OrElse e.Back Is Nothing) Then difference = "a missing image (IRD mode needs both)"
                If difference <> "" Then
                    r = Fail(X9Result.VerifyMismatch, String.Format("Item {0} differs in {1}.", items(n), difference))
                    Exit For
                End If
            Next
        End If
        Return Done(r, file, "The NSF blob form matches the source.")
    End Function

    Private Shared Function SameBytes(ByVal a As Byte(), ByVal b As Byte()) As Boolean
        If a Is Nothing OrElse b Is Nothing Then Return a Is b
        Return a.SequenceEqual(b)
    End Function
#End Region

End Class
