' Part of the X9Lib stand-in (see X9Lib.vb): inspecting, editing, selecting and returning items.

Partial Public Class X9Lib

#Region "Inspect"
    Public Function GetFileType(ByVal file As String, ByRef encoding As Integer, ByRef byteOrder As Integer, ByRef tiffByteOrder As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then
            encoding = f.CharType
            byteOrder = f.ByteOrder
            Dim image As X9Record = Flatten(f).Find(Function(x) x.Image IsNot Nothing AndAlso x.Image.Length >= 2)
            tiffByteOrder = 0
            If image IsNot Nothing Then
                Dim mark As String = Text.Encoding.ASCII.GetString(image.Image, 0, 2)
                tiffByteOrder = If(mark = "II", 1, If(mark = "MM", 2, 0))
            End If
        End If
        Return Done(r, file, String.Format("Encoding {0}, byte order {1}, TIFF byte order {2}.", encoding, byteOrder, tiffByteOrder))
    End Function

    Public Function GetField(ByVal file As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer, ByVal recordType As Integer,
                             ByVal field As Integer, ByVal occurrence As Integer, ByRef value As String) As X9Result
        Dim f As X9File = Nothing
        Dim rec As X9Record = Nothing
        Dim r As X9Result = FieldAt(file, cl, b, i, recordType, field, occurrence, f, rec)
        If r = X9Result.Success Then value = GetValue(rec, field).TrimEnd()
        Return Done(r, file, String.Format("Record {0} field {1} is ""{2}"".", recordType, field, value))
    End Function

    ''' <summary>Loads the file and finds the record that holds the field.</summary>
    Private Function FieldAt(ByVal file As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer, ByVal recordType As Integer,
                             ByVal field As Integer, ByVal occurrence As Integer, ByRef f As X9File, ByRef rec As X9Record) As X9Result
        Dim p As X9Position = Nothing
        Dim r As X9Result = CheckField(recordType, field)
        If r = X9Result.Success Then r = LoadAt(file, cl, b, i, f, p)
        If r <> X9Result.Success Then Return r
        rec = FindRecord(f, p, recordType.ToString("00"), occurrence)
        If rec Is Nothing Then Return Fail(X9Result.ItemNotFound, String.Format("Record {0} occurrence {1} is not at {2}.", recordType, occurrence, p))
        Return X9Result.Success
    End Function

    Public Function FindPick(ByVal file As String, ByVal valueList As String, ByVal recordType As Integer, ByVal field As Integer, ByVal occurrence As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim found As List(Of X9Position) = Nothing
        Dim r As X9Result = FindMatches(file, valueList, recordType, field, occurrence, f, found)
        If r = X9Result.Success Then r = SaveList(file, found.Select(Function(p) p.ToString()))
        Return Done(r, file, String.Format("{0} items found.", If(found Is Nothing, 0, found.Count)))
    End Function

    ''' <summary>The items whose field equals one of the values in the list.</summary>
    Private Function FindMatches(ByVal file As String, ByVal valueList As String, ByVal recordType As Integer, ByVal field As Integer, ByVal occurrence As Integer,
                                 ByRef f As X9File, ByRef found As List(Of X9Position)) As X9Result
        Dim values As List(Of String) = Nothing
        Dim r As X9Result = CheckField(recordType, field)
        If r = X9Result.Success Then r = Load(file, f)
        If r <> X9Result.Success Then Return r
        If ReadLines(valueList, values) <> X9Result.Success Then Return Fail(X9Result.FileNotFound, "The value list " & valueList & " was not found.")
        Dim loaded As X9File = f
        found = AllItems(f).FindAll(Function(p)
                                        Dim rec As X9Record = FindRecord(loaded, p, recordType.ToString("00"), occurrence)
                                        Return rec IsNot Nothing AndAlso values.Contains(GetValue(rec, field).Trim())
                                    End Function)
        Return X9Result.Success
    End Function

    Public Function CreateNotCorrectableList(ByVal file As String) As X9Result
        Dim f As X9File = Nothing
        Dim lines As New List(Of String)
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then
            For Each p As X9Position In AllItems(f)
                If Not AbaValid(Routing(p.Item)) Then
                    lines.Add(p.ToString() & ",routing not ABA-valid")
                ElseIf Not AllDigits(Amount(p.Item)) Then
                    lines.Add(p.ToString() & ",amount not numeric")
                ElseIf OnUs(p.Item) = "" Then
                    lines.Add(p.ToString() & ",on-us blank")
                End If
            Next
            r = SaveList(file, lines)
        End If
        Return Done(r, file, lines.Count & " items are not correctable.")
    End Function
#End Region

#Region "Rewrite"
    Public Function Balance(ByVal file As String) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then r = Save(f, file)
        Return Done(r, file, "Balanced.")
    End Function

    Public Function TestBalance(ByVal file As String) As X9Result
        Dim f As X9File = Nothing
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then
            Dim missing As String = MissingControl(f)
            If missing <> "" Then
                r = Fail(X9Result.NotReadyStructure, missing)
            Else
                Dim difference As String = Reconcile(f, False)
                If difference <> "" Then r = Fail(X9Result.OutOfBalance, difference)
            End If
        End If
        Return Done(r, file, "The file is in balance.")
    End Function

    ''' <summary>The first 70, 90 or 99 that is missing, "" when all are there.</summary>
    Private Function MissingControl(ByVal f As X9File) As String
        For c As Integer = 0 To f.CashLetters.Count - 1
            For b As Integer = 0 To f.CashLetters(c).Bundles.Count - 1
                If f.CashLetters(c).Bundles(b).Control Is Nothing Then Return String.Format("Bundle {0},{1} has no bundle control 70.", c + 1, b + 1)
            Next
            If f.CashLetters(c).Control Is Nothing Then Return String.Format("Cash letter {0} has no cash letter control 90.", c + 1)
        Next
        If f.Control Is Nothing Then Return "The file has no file control 99."
        Return ""
    End Function

    Public Function SetField(ByVal file As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer, ByVal recordType As Integer,
                             ByVal field As Integer, ByVal occurrence As Integer, ByVal value As String) As X9Result
        Dim f As X9File = Nothing
        Dim rec As X9Record = Nothing
        Dim r As X9Result = FieldAt(file, cl, b, i, recordType, field, occurrence, f, rec)
        If r = X9Result.Success Then
            SetValue(rec, field, value)
            r = Save(f, file)
        End If
        Return Done(r, file, String.Format("Record {0} field {1} set.", recordType, field))
    End Function

    Public Function SetAllFields(ByVal file As String, ByVal recordType As Integer, ByVal field As Integer, ByVal value As String) As X9Result
        Dim f As X9File = Nothing
        Dim records As New List(Of X9Record)
        Dim r As X9Result = CheckField(recordType, field)
        If r = X9Result.Success Then r = Load(file, f)
        If r = X9Result.Success Then
            records = Flatten(f).FindAll(Function(x) x.Type = recordType.ToString("00"))
            records.ForEach(Sub(x) SetValue(x, field, value))
            r = Save(f, file)
        End If
        Return Done(r, file, String.Format("Record {0} field {1} set in {2} records.", recordType, field, records.Count))
    End Function

    Public Function Append937(ByVal file As String, ByVal aux As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer) As X9Result
        Return Done(Insert(file, aux, AddressOf ReadX9, cl, b, i, True), file, "Items appended.")
    End Function

    Public Function Prepend937(ByVal file As String, ByVal aux As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer) As X9Result
        Return Done(Insert(file, aux, AddressOf ReadX9, cl, b, i, False), file, "Items prepended.")
    End Function

    Private Delegate Function FileReader(ByVal path As String, ByRef f As X9File) As X9Result

    ''' <summary>The items of the aux file go after (or before) item i of that bundle.</summary>
    Private Function Insert(ByVal file As String, ByVal aux As String, ByVal reader As FileReader, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer, ByVal after As Boolean) As X9Result
        Dim f As X9File = Nothing
        Dim other As X9File = Nothing
        Dim p As X9Position = Nothing
        Dim r As X9Result = LoadAt(file, cl, b, i, f, p)
        If r <> X9Result.Success Then Return r
        r = reader(aux, other)
        If r = X9Result.FileNotFound AndAlso Not IO.File.Exists(aux) Then Return Fail(r, "The auxiliary file " & aux & " was not found.")
        If r <> X9Result.Success Then Return r
        Dim items As List(Of X9Item) = other.CashLetters.SelectMany(Function(c) c.Bundles).SelectMany(Function(x) x.Items).ToList()
        p.Bundle.Items.InsertRange(p.Bundle.Items.IndexOf(p.Item) + If(after, 1, 0), items)
        Return Save(f, file)
    End Function

    Public Function ItemCopy(ByVal file As String, ByVal aux As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim p As X9Position = Nothing
        Dim r As X9Result = LoadAt(file, cl, b, i, f, p)
        If r = X9Result.Success Then r = AppendTo(aux, Selection(f, Function(it) it Is p.Item))
        Return Done(r, file, "Item copied.")
    End Function

    Public Function ItemDelete(ByVal file As String, ByVal aux As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim p As X9Position = Nothing
        Dim r As X9Result = LoadAt(file, cl, b, i, f, p)
        If r = X9Result.Success AndAlso Not String.IsNullOrEmpty(aux) Then r = AppendTo(aux, Selection(f, Function(it) it Is p.Item))
        If r = X9Result.Success Then
            p.Bundle.Items.Remove(p.Item)
            r = Save(f, file)
        End If
        Return Done(r, file, "Item deleted.")
    End Function

    ''' <summary>Appends the items to the last bundle of the target, or writes them as the target when it does not exist.</summary>
    Private Function AppendTo(ByVal target As String, ByVal items As X9File) As X9Result
        If String.IsNullOrEmpty(target) Then Return Fail(X9Result.InvalidParameters, "No file to append to was named.")
        If Not File.Exists(target) Then Return SaveTo(items, target)
        Dim t As X9File = Nothing
        Dim r As X9Result = Load(target, t)
        If r <> X9Result.Success Then Return r
        If t.CashLetters.Count = 0 OrElse t.CashLetters.Last().Bundles.Count = 0 Then Return Fail(X9Result.ItemNotFound, target & " has no bundle to append to.")
        t.CashLetters.Last().Bundles.Last().Items.AddRange(items.CashLetters.SelectMany(Function(c) c.Bundles).SelectMany(Function(x) x.Items))
        Return SaveTo(t, target)
    End Function

    Public Function ListCopy(ByVal file As String, ByVal positionList As String) As X9Result
        Dim f As X9File = Nothing
        Dim positions As List(Of X9Position) = Nothing
        Dim target As String = ""
        Dim r As X9Result = LoadList(file, positionList, f, positions)
        If r = X9Result.Success Then r = OutputPath(file, Nothing, target)
        If r = X9Result.Success Then r = AppendTo(target, Selection(f, Function(it) positions.Exists(Function(p) p.Item Is it)))
        Return Done(r, file, String.Format("{0} items copied.", If(positions Is Nothing, 0, positions.Count)))
    End Function

    Public Function ListDelete(ByVal file As String, ByVal positionList As String) As X9Result
        Dim f As X9File = Nothing
        Dim positions As List(Of X9Position) = Nothing
        Dim r As X9Result = LoadList(file, positionList, f, positions)
        If r = X9Result.Success Then
            positions.ForEach(Sub(p) p.Bundle.Items.Remove(p.Item))
            r = Save(f, file)
        End If
        Return Done(r, file, String.Format("{0} items deleted.", If(positions Is Nothing, 0, positions.Count)))
    End Function

    Public Function SelectList937(ByVal file As String, ByVal positionList As String) As X9Result
        Dim f As X9File = Nothing
        Dim positions As List(Of X9Position) = Nothing
        Dim r As X9Result = LoadList(file, positionList, f, positions)
        If r = X9Result.Success Then r = Save(Selection(f, Function(it) positions.Exists(Function(p) p.Item Is it)), file)
        Return Done(r, file, String.Format("{0} items selected.", If(positions Is Nothing, 0, positions.Count)))
    End Function

    Public Function SelectItem937(ByVal file As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim p As X9Position = Nothing
        Dim r As X9Result = LoadAt(file, cl, b, i, f, p)
        If r = X9Result.Success Then r = Save(Selection(f, Function(it) it Is p.Item), file)
        Return Done(r, file, "Item selected.")
    End Function

    Private Function LoadList(ByVal file As String, ByVal positionList As String, ByRef f As X9File, ByRef positions As List(Of X9Position)) As X9Result
        Dim r As X9Result = Load(file, f)
        If r = X9Result.Success Then r = ReadPositions(f, positionList, positions)
        Return r
    End Function

    Public Function Template(ByVal file As String, ByVal destinationRouting As String, ByVal creatorRouting As String, ByVal cl As Integer, ByVal b As Integer,
                             ByVal i As Integer, ByVal recordType As Integer, ByVal field As Integer, ByVal data As String, ByVal fileSetIndex As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim p As X9Position = Nothing
        Dim r As X9Result = CheckField(recordType, field)
        If r = X9Result.Success Then r = LoadAt(file, cl, b, i, f, p)
        If r = X9Result.Success Then
            Dim t As X9File = Selection(f, Function(it) it Is p.Item)
            SetValue(t.Header(0), 4, destinationRouting) : SetValue(t.Header(0), 5, creatorRouting)
            For Each header As X9Record In {t.CashLetters(0).Header(0), t.CashLetters(0).Bundles(0).Header(0)}
                SetValue(header, 3, destinationRouting) : SetValue(header, 4, creatorRouting)
            Next
            Dim rec As X9Record = FindRecord(t, AllItems(t)(0), recordType.ToString("00"), 1)
            If rec Is Nothing Then Return Done(Fail(X9Result.ItemNotFound, String.Format("The item has no record {0}.", recordType)), file, "")
            SetValue(rec, field, data)
            r = Save(t, file)
        End If
        Return Done(r, file, "Template written.")
    End Function
#End Region

#Region "Returns"
    Public Function WriteReturn(ByVal file As String, ByVal positionList As String, ByVal creatorRouting As String, ByVal creatorDate As String, ByVal sequence As String) As X9Result
        Dim f As X9File = Nothing
        Dim positions As List(Of X9Position) = Nothing
        Dim r As X9Result = LoadList(file, positionList, f, positions)
        If r = X9Result.Success Then r = Save(ReturnFile(f, positions, creatorRouting, creatorDate, sequence, "A"), file)
        Return Done(r, file, String.Format("{0} items returned.", If(positions Is Nothing, 0, positions.Count)))
    End Function

    Public Function WriteReturnItem(ByVal file As String, ByVal aux As String, ByVal creatorDate As String, ByVal returnCode As String,
                                    ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer, ByVal sequence As String) As X9Result
        Dim f As X9File = Nothing
        Dim p As X9Position = Nothing
        Dim r As X9Result = LoadAt(file, cl, b, i, f, p)
        If r = X9Result.Success Then r = AppendTo(aux, ReturnFile(f, {p}.ToList(), CreatorRouting, creatorDate, sequence, Left(If(returnCode, ""), 1)))
        Return Done(r, file, "Item returned.")
    End Function

    Public Function WriteReturnFindList(ByVal file As String, ByVal valueList As String, ByVal creatorRouting As String, ByVal creatorDate As String,
                                        ByVal sequence As String, ByVal recordType As Integer, ByVal field As Integer, ByVal occurrence As Integer) As X9Result
        Dim f As X9File = Nothing
        Dim found As List(Of X9Position) = Nothing
        Dim r As X9Result = FindMatches(file, valueList, recordType, field, occurrence, f, found)
        If r = X9Result.Success Then r = Save(ReturnFile(f, found, creatorRouting, creatorDate, sequence, "A"), file)
        Return Done(r, file, String.Format("{0} items returned.", If(found Is Nothing, 0, found.Count)))
    End Function

    ''' <summary>
    ''' The listed items as 31 return records with their images, under headers that carry the
    ''' creator routing and date; item sequence numbers count from sequence.
    ''' </summary>
    Private Function ReturnFile(ByVal f As X9File, ByVal positions As List(Of X9Position), ByVal creatorRouting As String, ByVal creatorDate As String,
                                ByVal sequence As String, ByVal reason As String) As X9File
        Dim t As X9File = Selection(f, Function(it) positions.Exists(Function(p) p.Item Is it))
        StampHeaders(t, Nothing, creatorRouting, creatorDate)
        Dim number As Long = CLng(Val(sequence))
        For Each p As X9Position In AllItems(t)
            Dim it As X9Item = p.Item
            Dim r31 As X9Record = NewRecord("31", 2, GetValue(it.Main, 4), 3, GetValue(it.Main, 5), 4, OnUs(it), 5, Amount(it),
                                            6, reason, 7, "00", 8, GetValue(it.Main, 9), 10, number.ToString("D15"))
            it.Records.RemoveAll(Function(x) x.Type <> "50" AndAlso x.Type <> "52")
            it.Records.Insert(0, r31)
            number += 1
        Next
        Return t
    End Function

    ''' <summary>Sets the routings (where given) and dates of the file, cash letter and bundle headers.</summary>
    Private Sub StampHeaders(ByVal f As X9File, ByVal destinationRouting As String, ByVal creatorRouting As String, ByVal day As String)
        If String.IsNullOrEmpty(day) Then day = Today.ToString("yyyyMMdd")
        Dim file01 As X9Record = f.Header(0)
        If destinationRouting IsNot Nothing Then SetValue(file01, 4, destinationRouting)
        SetValue(file01, 5, creatorRouting) : SetValue(file01, 6, day)
        For Each cl As X9CashLetter In f.CashLetters
            If destinationRouting IsNot Nothing Then SetValue(cl.Header(0), 3, destinationRouting)
            SetValue(cl.Header(0), 4, creatorRouting) : SetValue(cl.Header(0), 6, day)
            If FederalFormat Then SetValue(cl.Header(0), 13, "F")
        Next
    End Sub
#End Region

End Class
