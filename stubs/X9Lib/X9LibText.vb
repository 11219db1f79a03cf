' Part of the X9Lib stand-in (see X9Lib.vb): its own plain text forms, CSV, NSF, MAL and SOP.

''' <summary>One NSF line: an item's position, MICR fields and images.</summary>
Friend Class NsfEntry
    Public ClNo, BNo, Routing, OnUs, Amount, Sequence As String
    Public Front, Back As Byte()
End Class

Partial Public Class X9Lib

#Region "Shared text helpers"
    ''' <summary>Loads the file and writes the text lines the maker gives for it (images as Sit
    ''' files beside the output, or as Blob base64).</summary>
    Private Function WriteForm(ByVal file As String, ByVal extension As String, ByVal sit As Boolean,
                               ByVal makeLines As Func(Of X9File, String, IEnumerable(Of String))) As X9Result
        Dim f As X9File = Nothing
        Dim target As String = ""
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then r = OutputPath(file, extension, target)
        If r <> X9Result.Success Then Return r
        Dim sitBase As String = If(sit, Path.Combine(Path.GetDirectoryName(Path.GetFullPath(target)), Path.GetFileNameWithoutExtension(target)), Nothing)
        Return SaveText(makeLines(f, sitBase).ToList(), target)
    End Function

    ''' <summary>The image column: a Sit file name (the image written beside the text) or Blob base64.</summary>
    Private Shared Function ImageColumn(ByVal image As Byte(), ByVal sitBase As String, ByRef count As Integer) As String
        If image Is Nothing Then Return ""
        If sitBase Is Nothing Then Return Convert.ToBase64String(image)
        count += 1
        File.WriteAllBytes(sitBase & "_" & count & ".tif", image)
        Return Path.GetFileName(sitBase) & "_" & count & ".tif"
    End Function

    ''' <summary>The image a column holds: its Sit file beside the text, else Blob base64; a Sit file
    ''' that is not there gives FileNotFound.</summary>
    Private Function ImageFromColumn(ByVal column As String, ByVal folder As String, ByRef image As Byte()) As X9Result
        image = Nothing
        If column = "" Then Return X9Result.Success
        Dim sitFile As String = Path.Combine(folder, column)
        Try
            image = If(File.Exists(sitFile), File.ReadAllBytes(sitFile), Convert.FromBase64String(column))
            Return X9Result.Success
        Catch ex As FormatException
            Return Fail(X9Result.FileNotFound, "The image file " & sitFile & " was not found.")
        End Try
    End Function
#End Region

#Region "CSV"
    ''' <summary>A line a record: the type, then its fields with trailing spaces trimmed.</summary>
    Private Shared Function CsvLines(ByVal records As IEnumerable(Of X9Record), ByVal sitBase As String) As IEnumerable(Of String)
        Dim lines As New List(Of String)
        Dim count As Integer = 0
        For Each r As X9Record In records
            Dim cols As New List(Of String) From {r.Type}
            If Widths.ContainsKey(r.Type) Then
                For k As Integer = 2 To Widths(r.Type).Length
                    cols.Add(GetValue(r, k).TrimEnd())
                Next
            Else
                cols.Add(r.Text.Substring(2).TrimEnd())
            End If
            If r.Image IsNot Nothing Then
                Dim fixedPart As String = "", key As String = "", signature As String = ""
                Split52(r.Text, fixedPart, key, signature)
                cols.AddRange({key, signature, ImageColumn(r.Image, sitBase, count)})
            End If
            lines.Add(String.Join(",", cols.Select(AddressOf CsvValue)))
        Next
        Return lines
    End Function

    Private Function ReadCsv(ByVal path As String, ByRef f As X9File) As X9Result
        Dim lines As List(Of String) = Nothing
        Dim r As X9Result = ReadLines(path, lines)
        If r <> X9Result.Success Then Return r
        Dim folder As String = IO.Path.GetDirectoryName(IO.Path.GetFullPath(path))
        Dim records As New List(Of X9Record)
        For Each line As String In lines
            Dim cols As List(Of String) = CsvSplit(line)
            If Not Widths.ContainsKey(cols(0)) Then
                If cols(0).Length <> 2 OrElse cols.Count < 2 Then Return X9Result.NotX9File
                records.Add(New X9Record(cols(0) & cols(1)))
                Continue For
            End If
            Dim rec As X9Record = NewRecord(cols(0))
            For k As Integer = 1 To Math.Min(cols.Count, Widths(cols(0)).Length) - 1
                SetValue(rec, k + 1, cols(k))
            Next
            If rec.Type = "52" Then
                If cols.Count < 16 Then Return X9Result.NotX9File
                Dim image As Byte() = Nothing
                r = ImageFromColumn(cols(15), folder, image)
                If r <> X9Result.Success Then Return r
                rec = Join52(rec.Text.Substring(0, FIXED52), cols(13), cols(14), If(image, New Byte() {}))
            End If
            records.Add(rec)
        Next
        f = New X9File
        Return BuildTree(records, f)
    End Function

    Public Function ConvertToCsvSit(ByVal file As String) As X9Result
        Return Done(WriteForm(file, ".csv", True, Function(f, sitBase) CsvLines(Flatten(f), sitBase)), file, "CSV with image files written.")
    End Function

    Public Function ConvertToCsvBlob(ByVal file As String) As X9Result
        Return Done(WriteForm(file, ".csv", False, Function(f, sitBase) CsvLines(Flatten(f), sitBase)), file, "CSV with base64 images written.")
    End Function

    Public Function SelectItemCsv(ByVal file As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim p As X9Position = Nothing
        Dim r As X9Result = LoadAt(file, cl, b, i, f, p)
        If r = X9Result.Success Then r = WriteForm(file, ".csv", False, Function(x, sitBase) CsvLines(p.Item.Records, Nothing))
        Return Done(r, file, "Item written as CSV.")
    End Function

    Public Function SelectListCsv(ByVal file As String, ByVal positionList As String) As X9Result
        Dim f As X9File = Nothing
        Dim positions As List(Of X9Position) = Nothing
        Dim r As X9Result = LoadList(file, positionList, f, positions)
        If r = X9Result.Success Then r = WriteForm(file, ".csv", False, Function(x, sitBase) CsvLines(positions.SelectMany(Function(p) p.Item.Records), Nothing))
        Return Done(r, file, String.Format("{0} items written as CSV.", If(positions Is Nothing, 0, positions.Count)))
    End Function

    Public Function ConvertFromCsv(ByVal file As String, ByVal encoding As X9CharType, ByVal byteOrder As X9ByteOrder, ByVal tiffByteOrder As X9ByteOrder) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = ReadCsv(file, f)
        If r = X9Result.Success Then r = Save(f, file, ".937", encoding, byteOrder)
        Return Done(r, file, "X9.37 file written from CSV.")
    End Function

    Public Function AppendCsv(ByVal file As String, ByVal csvFile As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer) As X9Result
        Return Done(Insert(file, csvFile, AddressOf ReadCsv, cl, b, i, True), file, "CSV items appended.")
    End Function

    Public Function PrependCsv(ByVal file As String, ByVal csvFile As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer) As X9Result
        Return Done(Insert(file, csvFile, AddressOf ReadCsv, cl, b, i, False), file, "CSV items prepended.")
    End Function
#End Region

#Region "NSF and MAL"
    ''' <summary>A line an item: cashletter|bundle|item|routing|onus|amount|sequence|front|back.</summary>
    Private Shared Function NsfLines(ByVal f As X9File, ByVal sitBase As String) As IEnumerable(Of String)
        Dim count As Integer = 0
        Return AllItems(f).Select(Function(p) String.Join("|", p.ClNo, p.BNo, p.INo, Routing(p.Item).Trim(), OnUs(p.Item), Amount(p.Item).Trim(),
                                                          GetValue(p.Item.Main, 8).Trim(), ImageColumn(ImageOf(p.Item, "0"), sitBase, count),
                                                          ImageColumn(ImageOf(p.Item, "1"), sitBase, count))).ToList()
    End Function

    ''' <summary>The entries of NSF lines; InvalidParameters for a short line or none.</summary>
    Private Function ParseNsf(ByVal lines As IEnumerable(Of String), ByVal folder As String, ByRef entries As List(Of NsfEntry)) As X9Result
        entries = New List(Of NsfEntry)
        For Each line As String In lines
            Dim c As String() = line.Split("|"c)
            If c.Length < 9 Then Return X9Result.InvalidParameters
            Dim entry As New NsfEntry With {.ClNo = c(0), .BNo = c(1), .Routing = c(3), .OnUs = c(4), .Amount = c(5), .Sequence = c(6)}
            Dim r As X9Result = ImageFromColumn(c(7), folder, entry.Front)
            If r = X9Result.Success Then r = ImageFromColumn(c(8), folder, entry.Back)
            If r <> X9Result.Success Then Return r
            entries.Add(entry)
        Next
        Return If(entries.Count = 0, X9Result.InvalidParameters, X9Result.Success)
    End Function

    Public Function ConvertToNsfSit(ByVal file As String) As X9Result
        Return Done(WriteForm(file, ".nsf", True, AddressOf NsfLines), file, "NSF with image files written.")
    End Function

    Public Function ConvertToNsfBlob(ByVal file As String) As X9Result
        Return Done(WriteForm(file, ".nsf", False, AddressOf NsfLines), file, "NSF with base64 images written.")
    End Function

    Public Function ConvertFromNsf(ByVal file As String, ByVal destinationRouting As String, ByVal creatorRouting As String, ByVal sequence As String,
                                   ByVal federal As Boolean, ByVal encoding As X9CharType, ByVal byteOrder As X9ByteOrder) As X9Result
        Dim lines As List(Of String) = Nothing
        Dim r As X9Result = ReadLines(file, lines)
        Dim entries As List(Of NsfEntry) = Nothing
        If r = X9Result.Success Then r = ParseNsf(lines, Path.GetDirectoryName(Path.GetFullPath(file)), entries)
        If r = X9Result.InvalidParameters Then r = Fail(r, file & " holds no NSF lines.")
        If r = X9Result.Success Then r = Save(BuildFile(entries, destinationRouting, creatorRouting, sequence, federal, ""), file, ".937", encoding, byteOrder)
        Return Done(r, file, "X9.37 file written from NSF.")
    End Function

    Public Function ConvertToMal(ByVal file As String) As X9Result
        Return Done(WriteForm(file, ".mal", False, Function(f, sitBase) AllItems(f).Select(Function(p) ItemKey(p.Item))), file, "MAL written.")
    End Function

    ''' <summary>route,account,serial,amount lines into bundles of at most MaxBundleItems.</summary>
    Public Function ConvertFromMal(ByVal file As String) As X9Result
        Dim lines As List(Of String) = Nothing
        Dim entries As New List(Of NsfEntry)
        Dim r As X9Result = ReadLines(file, lines)
        If r = X9Result.Success AndAlso MaxBundleItems < 1 Then r = Fail(X9Result.InvalidParameters, "MaxBundleItems must be 1 or more.")
        For n As Integer = 0 To If(r = X9Result.Success, lines.Count - 1, -1)
            Dim c As String() = lines(n).Split(","c)
            If c.Length < 4 Then
                r = Fail(X9Result.InvalidParameters, "Line " & (n + 1) & " is not route,account,serial,amount.")
                Exit For
            End If
            entries.Add(New NsfEntry With {.ClNo = "1", .BNo = CStr(n \ MaxBundleItems), .Routing = c(0), .OnUs = c(1) & If(c(2) <> "", "/" & c(2), ""), .Amount = c(3)})
        Next
        If r = X9Result.Success Then r = Save(BuildFile(entries, DestinationRouting, CreatorRouting, SequenceNumber, FederalFormat, CashLetterID), file, ".937")
        Return Done(r, file, entries.Count & " items written from MAL.")
    End Function

    ''' <summary>
    ''' An X9.37 file from NSF or MAL lines: 01, a 10 a cash letter number, a 20 a bundle number,
    ''' a 25 (with its images) a line; dates from CreatorDate, today when blank.
    ''' </summary>
    Private Function BuildFile(ByVal entries As List(Of NsfEntry), ByVal destinationRouting As String, ByVal creatorRouting As String,
                               ByVal sequence As String, ByVal federal As Boolean, ByVal cashLetterId As String) As X9File
        Dim day As String = If(String.IsNullOrEmpty(CreatorDate), Today.ToString("yyyyMMdd"), CreatorDate)
        Dim f As New X9File
        f.Header.Add(NewRecord("01", 4, destinationRouting, 5, creatorRouting, 6, day))
        Dim number As Long = CLng(Val(sequence))
        Dim cl As X9CashLetter = Nothing
        Dim b As X9Bundle = Nothing
        Dim last As NsfEntry = Nothing
        For Each e As NsfEntry In entries
            If last Is Nothing OrElse e.ClNo <> last.ClNo Then
                cl = New X9CashLetter
                cl.Header.Add(NewRecord("10", 3, destinationRouting, 4, creatorRouting, 5, day, 6, day, 10, cashLetterId, 13, If(federal, "F", "")))
                f.CashLetters.Add(cl)
                b = Nothing
            End If
            If b Is Nothing OrElse e.BNo <> last.BNo Then
                b = New X9Bundle
                b.Header.Add(NewRecord("20", 3, destinationRouting, 4, creatorRouting, 5, day, 6, day, 8, (cl.Bundles.Count + 1).ToString("0000")))
                cl.Bundles.Add(b)
            End If
            Dim it As New X9Item
            it.Records.Add(NewRecord("25", 4, Left(e.Routing, 8), 5, Mid(e.Routing & " ", 9, 1), 6, e.OnUs, 7, e.Amount, 8, number.ToString("D15")))
            If e.Front IsNot Nothing Then it.Records.AddRange(ImagePair("0", e.Front))
            If e.Back IsNot Nothing Then it.Records.AddRange(ImagePair("1", e.Back))
            b.Items.Add(it)
            number += 1
            last = e
        Next
        Return f
    End Function
#End Region

#Region "SOP"
    ''' <summary>A summary: a line a bundle, a line a cash letter and the file's totals.</summary>
    Public Function ConvertToSOP(ByVal file As String) As X9Result
        Return Done(WriteForm(file, ".sop", False, AddressOf SopLines), file, "SOP summary written.")
    End Function

    Private Shared Function SopLines(ByVal f As X9File, ByVal sitBase As String) As IEnumerable(Of String)
        Dim lines As New List(Of String)
        Dim items As List(Of X9Position) = AllItems(f)
        Dim line As Func(Of String, IEnumerable(Of X9Position), String) =
            Function(label, part) String.Format(Globalization.CultureInfo.InvariantCulture, "{0}: {1} items, total {2:0.00}", label, part.Count(), part.Sum(Function(p) AmountValue(p.Item)) / 100)
        For Each cl As X9CashLetter In f.CashLetters
            Dim c As Integer = f.CashLetters.IndexOf(cl) + 1
            For Each bundle As X9Bundle In cl.Bundles
                Dim b As Integer = cl.Bundles.IndexOf(bundle) + 1
                lines.Add(line(String.Format("Cash letter {0} bundle {1}", c, b), items.Where(Function(p) p.ClNo = c AndAlso p.BNo = b)))
            Next
            lines.Add(line("Cash letter " & c, items.Where(Function(p) p.ClNo = c)))
        Next
        lines.Add(line(String.Format("File ({0} cash letters)", f.CashLetters.Count), items))
        Return lines
    End Function
#End Region

End Class
