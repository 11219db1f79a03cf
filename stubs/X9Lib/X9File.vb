' Part of the X9Lib stand-in (see X9Lib.vb): the X9.37 file model, reading, writing, fields,
' positions and the shared helpers every operation builds on.

''' <summary>One record: its text, and for a type 52 the image bytes that follow the text.</summary>
Friend Class X9Record
    Public Text As String
    Public Image As Byte()

    Public Sub New(ByVal recordText As String, Optional ByVal imageData As Byte() = Nothing)
        Text = recordText
        Image = imageData
    End Sub

    Public ReadOnly Property Type As String
        Get
            Return Text.Substring(0, 2)
        End Get
    End Property

    Public Function Copy() As X9Record
        Return New X9Record(Text, Image)
    End Function
End Class

''' <summary>An item: its 25 (or 31 return, or 61 credit) and the records after it.</summary>
Friend Class X9Item
    Public Records As New List(Of X9Record)

    Public ReadOnly Property Main As X9Record
        Get
            Return Records(0)
        End Get
    End Property
End Class

Friend Class X9Bundle
    Public Header As New List(Of X9Record)
    Public Items As New List(Of X9Item)
    Public Control As X9Record
End Class

Friend Class X9CashLetter
    Public Header As New List(Of X9Record)
    Public Bundles As New List(Of X9Bundle)
    Public Control As X9Record
End Class

Friend Class X9File
    Public Header As New List(Of X9Record)
    Public CashLetters As New List(Of X9CashLetter)
    Public Control As X9Record
    ''' <summary>1 EBCDIC, 2 ASCII.</summary>
    Public CharType As Integer = 1
    ''' <summary>1 Intel (little-endian lengths), 2 Motorola (big-endian).</summary>
    Public ByteOrder As Integer = 2
End Class

''' <summary>A check item with its 1-based cash letter, bundle and item numbers.</summary>
Friend Class X9Position
    Public CashLetter As X9CashLetter
    Public Bundle As X9Bundle
    Public Item As X9Item
    Public ClNo, BNo, INo As Integer

    Public Overrides Function ToString() As String
        Return String.Format("{0},{1},{2}", ClNo, BNo, INo)
    End Function
End Class

Friend Module X9Format

    Public ReadOnly Widths As New Dictionary(Of String, Integer()) From {
        {"01", {2, 2, 1, 9, 9, 8, 4, 1, 18, 18, 1, 2, 4, 1}},
        {"10", {2, 2, 9, 9, 8, 8, 4, 1, 1, 8, 14, 10, 1, 2, 1}},
        {"20", {2, 2, 9, 9, 8, 8, 10, 4, 2, 9, 5, 12}},
        {"25", {2, 15, 1, 8, 1, 20, 10, 15, 1, 1, 1, 1, 2, 1, 1}},
        {"26", {2, 1, 9, 8, 15, 18, 5, 15, 1, 1, 1, 1, 3}},
        {"28", {2, 2, 9, 8, 15, 1, 1, 1, 1, 19, 1, 20}},
        {"31", {2, 8, 1, 20, 10, 1, 2, 1, 8, 15, 1, 1, 1, 9}},
        {"50", {2, 1, 9, 8, 2, 2, 7, 1, 2, 1, 2, 5, 7, 7, 1, 8, 15}},
        {"52", {2, 9, 8, 2, 15, 16, 16, 16, 1, 4, 4, 4, 4}},
        {"61", {2, 15, 1, 9, 20, 10, 15, 1, 7}},
        {"70", {2, 4, 12, 12, 5, 20, 25}},
        {"90", {2, 6, 8, 14, 9, 18, 8, 15}},
        {"99", {2, 6, 8, 8, 16, 14, 10, 16}}}

    ''' <summary>The fixed part of a type 52, before its key, signature and image lengths.</summary>
    Public Const FIXED52 As Integer = 101

    Public Function Codec(ByVal charType As Integer) As Encoding
        Return Encoding.GetEncoding(If(charType = 1, 37, 28591))
    End Function

    ''' <summary>25 and 31 are check items; 61 is a credit.</summary>
    Public Function IsCheck(ByVal recordType As String) As Boolean
        Return recordType = "25" OrElse recordType = "31"
    End Function

    Public Function IsNumericField(ByVal recordType As String, ByVal field As Integer) As Boolean
        Select Case recordType
            Case "70", "90", "99" : Return field >= 2 AndAlso field <= 5
            Case "25" : Return field = 7
            Case "31" : Return field = 5
            Case "61" : Return field = 6
        End Select
        Return False
    End Function

    Public Function FieldRange(ByVal recordType As String, ByVal field As Integer, ByRef start As Integer, ByRef width As Integer) As Boolean
        Dim w As Integer() = Nothing
        If Not Widths.TryGetValue(recordType, w) OrElse field < 1 OrElse field > w.Length Then Return False
        start = 0
        For k As Integer = 0 To field - 2
            start += w(k)
        Next
        width = w(field - 1)
        Return True
    End Function

    Public Function GetValue(ByVal r As X9Record, ByVal field As Integer) As String
        Dim start, width As Integer
        If Not FieldRange(r.Type, field, start, width) Then Return ""
        Return r.Text.PadRight(start + width).Substring(start, width)
    End Function

    ''' <summary>Pads to the width (numeric fields with leading zeros) and cuts longer text.</summary>
    Public Sub SetValue(ByVal r As X9Record, ByVal field As Integer, ByVal value As String)
        Dim start, width As Integer
        If Not FieldRange(r.Type, field, start, width) Then Return
        value = If(value, "")
        If IsNumericField(r.Type, field) Then value = value.Trim().PadLeft(width, "0"c)
        If value.Length > width Then value = value.Substring(0, width)
        r.Text = r.Text.PadRight(start + width).Remove(start, width).Insert(start, value.PadRight(width))
    End Sub

    ''' <summary>A blank record of the type; a 52 gets empty key and signature and the image.</summary>
    Public Function NewRecord(ByVal recordType As String, Optional ByVal image As Byte() = Nothing) As X9Record
        If recordType = "52" Then Return New X9Record("52" & Space(FIXED52 - 2) & "0000" & "00000" & "0000000", If(image, New Byte() {}))
        Return New X9Record(recordType & Space(Widths(recordType).Sum() - 2))
    End Function

    Public Function NewRecord(ByVal recordType As String, ByVal ParamArray fieldValues() As Object) As X9Record
        Dim r As X9Record = NewRecord(recordType)
        For k As Integer = 0 To fieldValues.Length - 2 Step 2
            SetValue(r, fieldValues(k), fieldValues(k + 1))
        Next
        Return r
    End Function

    ''' <summary>Splits a 52's text into its fixed part, key and signature.</summary>
    Public Sub Split52(ByVal text As String, ByRef fixedPart As String, ByRef key As String, ByRef signature As String)
        fixedPart = text.Substring(0, FIXED52)
        Dim keyLength As Integer = CInt(Val(text.Substring(FIXED52, 4)))
        key = text.Substring(FIXED52 + 4, keyLength)
        signature = text.Substring(FIXED52 + 9 + keyLength, CInt(Val(text.Substring(FIXED52 + 4 + keyLength, 5))))
    End Sub

    Public Function Join52(ByVal fixedPart As String, ByVal key As String, ByVal signature As String, ByVal image As Byte()) As X9Record
        Return New X9Record(fixedPart & key.Length.ToString("0000") & key & signature.Length.ToString("00000") & signature & "0000000", image)
    End Function

    Private Function Length32(ByVal data As Byte(), ByVal pos As Integer, ByVal bigEndian As Boolean) As Long
        If bigEndian Then Return (CLng(data(pos)) << 24) Or (CLng(data(pos + 1)) << 16) Or (CLng(data(pos + 2)) << 8) Or data(pos + 3)
        Return (CLng(data(pos + 3)) << 24) Or (CLng(data(pos + 2)) << 16) Or (CLng(data(pos + 1)) << 8) Or data(pos)
    End Function

    ''' <summary>Reads a file, detecting its encoding and byte order from the first record.</summary>
    Public Function ReadX9(ByVal path As String, ByRef f As X9File) As X9Result
        If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then Return X9Result.FileNotFound
        Dim data As Byte() = File.ReadAllBytes(path)
        If data.Length < 6 Then Return X9Result.NotX9File
        f = New X9File
        Dim first As Long = Length32(data, 0, True)
        f.ByteOrder = If(first > 0 AndAlso first <= data.Length - 4, 2, 1)
        If data(4) = &HF0 AndAlso data(5) = &HF1 Then
            f.CharType = 1
        ElseIf data(4) = &H30 AndAlso data(5) = &H31 Then
            f.CharType = 2
        Else
            Return X9Result.NotX9File
        End If
        Dim enc As Encoding = Codec(f.CharType)
        Dim records As New List(Of X9Record)
        Dim pos As Integer = 0
        Do While pos + 4 <= data.Length
            Dim n As Long = Length32(data, pos, f.ByteOrder = 2)
            If n < 2 OrElse pos + 4 + n > data.Length Then Return X9Result.NotX9File
            Dim textLength As Integer = CInt(n)
            Dim is52 As Boolean = enc.GetString(data, pos + 4, 2) = "52" AndAlso n >= FIXED52 + 16
            If is52 Then
                Dim keyLength As Integer = CInt(Val(enc.GetString(data, pos + 4 + FIXED52, 4)))
                Dim sigLength As Integer = CInt(Val(enc.GetString(data, pos + 8 + FIXED52 + keyLength, 5)))
                textLength = Math.Min(CInt(n), FIXED52 + 16 + keyLength + sigLength)
            End If
            Dim r As New X9Record(enc.GetString(data, pos + 4, textLength))
            If is52 Then
                r.Image = New Byte(CInt(n) - textLength - 1) {}
                Array.Copy(data, pos + 4 + textLength, r.Image, 0, r.Image.Length)
            End If
            records.Add(r)
            pos += 4 + CInt(n)
        Loop
        Return BuildTree(records, f)
    End Function

    ''' <summary>Arranges records into cash letters, bundles and items.</summary>
    Public Function BuildTree(ByVal records As List(Of X9Record), ByVal f As X9File) As X9Result
        If records.Count = 0 OrElse records(0).Type <> "01" Then Return X9Result.NotX9File
        Dim cl As X9CashLetter = Nothing
        Dim b As X9Bundle = Nothing
        Dim it As X9Item = Nothing
        For Each r As X9Record In records
            Select Case r.Type
                Case "10"
                    cl = New X9CashLetter
                    cl.Header.Add(r)
                    f.CashLetters.Add(cl)
                    b = Nothing : it = Nothing
                Case "20"
                    If cl Is Nothing Then Return X9Result.NotX9File
                    b = New X9Bundle
                    b.Header.Add(r)
                    cl.Bundles.Add(b)
                    it = Nothing
                Case "25", "31", "61"
                    If b Is Nothing Then Return X9Result.NotX9File
                    it = New X9Item
                    it.Records.Add(r)
                    b.Items.Add(it)
                Case "70"
                    If b Is Nothing Then Return X9Result.NotX9File
                    b.Control = r
                    b = Nothing : it = Nothing
                Case "90"
                    If cl Is Nothing Then Return X9Result.NotX9File
                    cl.Control = r
                    cl = Nothing : b = Nothing : it = Nothing
                Case "99"
                    f.Control = r
                    cl = Nothing : b = Nothing : it = Nothing
                Case Else
                    If it IsNot Nothing Then
                        it.Records.Add(r)
                    ElseIf b IsNot Nothing Then
                        b.Header.Add(r)
                    ElseIf cl IsNot Nothing Then
                        cl.Header.Add(r)
                    Else
                        f.Header.Add(r)
                    End If
            End Select
        Next
        Return X9Result.Success
    End Function

    Public Function Flatten(ByVal f As X9File) As List(Of X9Record)
        Dim all As New List(Of X9Record)(f.Header)
        For Each cl As X9CashLetter In f.CashLetters
            all.AddRange(cl.Header)
            For Each b As X9Bundle In cl.Bundles
                all.AddRange(b.Header)
                For Each it As X9Item In b.Items
                    all.AddRange(it.Records)
                Next
                If b.Control IsNot Nothing Then all.Add(b.Control)
            Next
            If cl.Control IsNot Nothing Then all.Add(cl.Control)
        Next
        If f.Control IsNot Nothing Then all.Add(f.Control)
        Return all
    End Function

    ''' <summary>Writes the records with 4-byte lengths; a 52's image length is set from its image.</summary>
    Public Function WriteX9(ByVal f As X9File, ByVal path As String) As X9Result
        Dim enc As Encoding = Codec(f.CharType)
        Try
            Using fs As New FileStream(path, FileMode.Create)
                For Each r As X9Record In Flatten(f)
                    Dim text As String = r.Text
                    If r.Image IsNot Nothing Then text = text.Substring(0, text.Length - 7) & r.Image.Length.ToString("0000000")
                    Dim body As New List(Of Byte)(enc.GetBytes(text))
                    If r.Image IsNot Nothing Then body.AddRange(r.Image)
                    Dim length As Byte() = BitConverter.GetBytes(body.Count)
                    If f.ByteOrder = 2 Then Array.Reverse(length)
                    fs.Write(length, 0, 4)
                    fs.Write(body.ToArray(), 0, body.Count)
                Next
            End Using
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException
            Return X9Result.WriteFailed
        End Try
        Return X9Result.Success
    End Function

    ''' <summary>Every check item (25 or 31) in file order, with its position.</summary>
    Public Function AllItems(ByVal f As X9File) As List(Of X9Position)
        Dim all As New List(Of X9Position)
        For c As Integer = 0 To f.CashLetters.Count - 1
            Dim cl As X9CashLetter = f.CashLetters(c)
            For b As Integer = 0 To cl.Bundles.Count - 1
                Dim n As Integer = 0
                For Each it As X9Item In cl.Bundles(b).Items
                    If IsCheck(it.Main.Type) Then
                        n += 1
                        all.Add(New X9Position With {.CashLetter = cl, .Bundle = cl.Bundles(b), .Item = it, .ClNo = c + 1, .BNo = b + 1, .INo = n})
                    End If
                Next
            Next
        Next
        Return all
    End Function

    Public Function Locate(ByVal f As X9File, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer) As X9Position
        Return AllItems(f).Find(Function(p) p.ClNo = cl AndAlso p.BNo = b AndAlso p.INo = i)
    End Function

    ''' <summary>The o-th record of the type within the item, or within the file, cash letter or
    ''' bundle for the header and control types.</summary>
    Public Function FindRecord(ByVal f As X9File, ByVal p As X9Position, ByVal recordType As String, ByVal occurrence As Integer) As X9Record
        Dim scope As New List(Of X9Record)
        Select Case recordType
            Case "01", "99" : scope.AddRange(f.Header) : scope.Add(f.Control)
            Case "10", "90" : scope.AddRange(p.CashLetter.Header) : scope.Add(p.CashLetter.Control)
            Case "20", "70" : scope.AddRange(p.Bundle.Header) : scope.Add(p.Bundle.Control)
            Case Else : scope.AddRange(p.Item.Records)
        End Select
        Dim matches As List(Of X9Record) = scope.FindAll(Function(r) r IsNot Nothing AndAlso r.Type = recordType)
        If occurrence < 1 OrElse occurrence > matches.Count Then Return Nothing
        Return matches(occurrence - 1)
    End Function

    ''' <summary>A new file with copies of the kept items under copies of their own headers.</summary>
    Public Function Selection(ByVal f As X9File, ByVal keep As Func(Of X9Item, Boolean)) As X9File
        Dim s As New X9File With {.CharType = f.CharType, .ByteOrder = f.ByteOrder}
        s.Header.AddRange(f.Header.Select(Function(r) r.Copy()))
        s.Control = If(f.Control Is Nothing, Nothing, f.Control.Copy())
        For Each cl As X9CashLetter In f.CashLetters
            Dim newCl As New X9CashLetter With {.Control = If(cl.Control Is Nothing, Nothing, cl.Control.Copy())}
            newCl.Header.AddRange(cl.Header.Select(Function(r) r.Copy()))
            For Each b As X9Bundle In cl.Bundles
                Dim newB As X9Bundle = CopyBundle(b, b.Items.Where(keep))
                If newB.Items.Count > 0 Then newCl.Bundles.Add(newB)
            Next
            If newCl.Bundles.Count > 0 Then s.CashLetters.Add(newCl)
        Next
        Return s
    End Function

    Public Function CopyBundle(ByVal b As X9Bundle, ByVal items As IEnumerable(Of X9Item)) As X9Bundle
        Dim newB As New X9Bundle With {.Control = If(b.Control Is Nothing, Nothing, b.Control.Copy())}
        newB.Header.AddRange(b.Header.Select(Function(r) r.Copy()))
        newB.Items.AddRange(items.Select(AddressOf CopyItem))
        Return newB
    End Function

    Public Function CopyItem(ByVal it As X9Item) As X9Item
        Dim newItem As New X9Item
        newItem.Records.AddRange(it.Records.Select(Function(r) r.Copy()))
        Return newItem
    End Function

    ''' <summary>The 9-digit routing of a check item: 25 fields 4 and 5, or 31 fields 2 and 3.</summary>
    Public Function Routing(ByVal it As X9Item) As String
        If it.Main.Type = "31" Then Return GetValue(it.Main, 2) & GetValue(it.Main, 3)
        Return GetValue(it.Main, 4) & GetValue(it.Main, 5)
    End Function

    Public Function OnUs(ByVal it As X9Item) As String
        Return GetValue(it.Main, If(it.Main.Type = "31", 4, 6)).Trim()
    End Function

    Public Function Amount(ByVal it As X9Item) As String
        Return GetValue(it.Main, If(it.Main.Type = "31", 5, If(it.Main.Type = "61", 6, 7)))
    End Function

    Public Function AmountValue(ByVal it As X9Item) As Long
        Dim v As Long
        Long.TryParse(Amount(it).Trim(), v)
        Return v
    End Function

    Public Function Account(ByVal it As X9Item) As String
        Dim u As String = OnUs(it)
        Return If(u.Contains("/"), u.Substring(0, u.IndexOf("/"c)), u)
    End Function

    Public Function Serial(ByVal it As X9Item) As String
        Dim aux As String = If(it.Main.Type = "25", GetValue(it.Main, 2).Trim(), "")
        If aux <> "" Then Return aux
        Dim u As String = OnUs(it)
        Return If(u.Contains("/"), u.Substring(u.IndexOf("/"c) + 1), "")
    End Function

    ''' <summary>route,account,serial,amount: the key for duplicates and MICR lists.</summary>
    Public Function ItemKey(ByVal it As X9Item, Optional ByVal withAmount As Boolean = True) As String
        Return String.Join(",", Routing(it).Trim(), Account(it), Serial(it), If(withAmount, Amount(it).Trim(), ""))
    End Function

    Public Function AbaValid(ByVal routing As String) As Boolean
        If routing.Length <> 9 OrElse Not routing.All(AddressOf Char.IsDigit) Then Return False
        Dim d As Integer() = routing.Select(Function(ch) Asc(ch) - 48).ToArray()
        Return (3 * (d(0) + d(3) + d(6)) + 7 * (d(1) + d(4) + d(7)) + d(2) + d(5) + d(8)) Mod 10 = 0
    End Function

    Public Function AllDigits(ByVal text As String) As Boolean
        Return text.Length > 0 AndAlso text.All(AddressOf Char.IsDigit)
    End Function

    ''' <summary>The image of the item's 52 that follows a 50 with that view side (0 front, 1 back).</summary>
    Public Function ImageOf(ByVal it As X9Item, ByVal side As String) As Byte()
        For k As Integer = 0 To it.Records.Count - 2
            If it.Records(k).Type = "50" AndAlso GetValue(it.Records(k), 8) = side AndAlso it.Records(k + 1).Type = "52" Then Return it.Records(k + 1).Image
        Next
        Return Nothing
    End Function

    ''' <summary>A 50/52 pair for an image with that view side.</summary>
    Public Function ImagePair(ByVal side As String, ByVal image As Byte()) As X9Record()
        Return {NewRecord("50", 8, side), NewRecord("52", image)}
    End Function

    ''' <summary>Items whose non-ABA routing makes them 61 credits with their on-us and amount.</summary>
    Public Function ToCredits(ByVal f As X9File) As Integer
        Dim n As Integer = 0
        For Each p As X9Position In AllItems(f)
            If p.Item.Main.Type = "25" AndAlso Not AbaValid(Routing(p.Item)) Then
                p.Item.Records(0) = NewRecord("61", 4, Routing(p.Item), 5, OnUs(p.Item), 6, Amount(p.Item))
                n += 1
            End If
        Next
        Return n
    End Function

    Public Function ReadLines(ByVal path As String, ByRef lines As List(Of String)) As X9Result
        If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then Return X9Result.FileNotFound
        lines = File.ReadAllLines(path).Select(Function(l) l.Trim()).Where(Function(l) l <> "").ToList()
        Return X9Result.Success
    End Function

    ''' <summary>CSV text of one value: quoted where it holds a comma or a quote.</summary>
    Public Function CsvValue(ByVal value As String) As String
        If value.Contains(",") OrElse value.Contains("""") Then Return """" & value.Replace("""", """""") & """"
        Return value
    End Function

    Public Function CsvSplit(ByVal line As String) As List(Of String)
        Dim cols As New List(Of String)
        Dim current As New StringBuilder
        Dim quoted As Boolean = False
        For k As Integer = 0 To line.Length - 1
            Dim ch As Char = line(k)
            If quoted Then
                If ch = """"c AndAlso k + 1 < line.Length AndAlso line(k + 1) = """"c Then
                    current.Append(ch) : k += 1
                ElseIf ch = """"c Then
                    quoted = False
                Else
                    current.Append(ch)
                End If
            ElseIf ch = """"c Then
                quoted = True
            ElseIf ch = ","c Then
                cols.Add(current.ToString()) : current.Clear()
            Else
                current.Append(ch)
            End If
        Next
        cols.Add(current.ToString())
        Return cols
    End Function

End Module
