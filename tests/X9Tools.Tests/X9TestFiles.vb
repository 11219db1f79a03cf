Imports System.Text

''' <summary>
''' Writes small X9.37 test files (either encoding and byte order), reads their records back, and
''' runs the built program as a typed command the way its users do.
''' </summary>
Public Module X9TestFiles

    Public Class Check
        Public Routing, OnUs, Amount, AuxOnUs, Bofd As String
        ''' <summary>
        ''' Front and Back decide whether the 50 and 52 records for each image are written. They
        ''' also feed the image counts in the 70 and 90 records.
        ''' </summary>
        Public Front As Boolean = True
        Public Back As Boolean = True
        Public Sub New(ByVal routing As String, ByVal onUs As String, ByVal amount As Long, Optional ByVal auxOnUs As String = "")
            ' The amount is kept as 10 zero-padded digits, so 1000 becomes 0000001000 and goes
            ' into the 25 record as is. Bofd stays Nothing unless set; when set, a 26 record
            ' follows the item.
            Me.Routing = routing : Me.OnUs = onUs : Me.Amount = amount.ToString("0000000000") : Me.AuxOnUs = auxOnUs
        End Sub
    End Class

    ''' <summary>Two ABA-valid checks and one whose routing is not.</summary>
    Public Function ThreeChecks() As Check()
        ' Under the ABA 3-7-1 weights, 011000015 sums to 20, a multiple of 10, while 123456789
        ' sums to 159.
        Return {New Check("011000015", "123/1001", 1000), New Check("011000015", "123/1002", 2000), New Check("123456789", "555/7", 500)}
    End Function

    Public Function Field(ByVal text As String, ByVal width As Integer, Optional ByVal numeric As Boolean = False) As String
        ' Numeric text is zero-padded on the left and other text space-padded on the right.
        ' Anything longer is cut to width, so Field("7", 3, True) is 007 and Field("ABCD", 2) is
        ' AB.
        Return If(numeric, text.PadLeft(width, "0"c), text.PadRight(width)).Substring(0, width)
    End Function

    Private Function Image(ByVal side As String, ByVal data As String) As Object()
        Dim bytes As Byte() = Encoding.ASCII.GetBytes("II*" & data)
        ' Returns the 80-character 50 record, the 117-character 52 record whose last 7 digits give
        ' the image length, and the image bytes. Side 0 is the front here and side 1 the back.
        Return {"50" & Space(29) & side & Space(48), "52" & Space(99) & "0000" & "00000" & bytes.Length.ToString("0000000"), bytes}
    End Function

    ''' <summary>Each cash letter holds the bundles, each bundle a list of checks; balanced unless told.</summary>
    Public Sub WriteX9(ByVal path As String, ByVal bundles As Check()(), Optional ByVal ebcdic As Boolean = False, Optional ByVal intel As Boolean = False,
                       Optional ByVal amountOff As Long = 0, Optional ByVal bundleControl As Boolean = True, Optional ByVal cashLetters As Integer = 1)
        ' The 80-character 01 header comes first; a little-endian length of 80 lets ReadRecords
        ' tell the byte order.
        Dim records As New List(Of Object) From {"01" & "03" & "T" & "111000025" & "222000022" & Space(57)}
        Dim clItems, clTotal As Long
        ' The image count is taken once over all bundles and reused in every 90 record, since each
        ' cash letter repeats the same bundles.
        Dim clImages As Integer = bundles.Sum(Function(bb) bb.Sum(Function(c) If(c.Front, 1, 0) + If(c.Back, 1, 0)))
        For n As Integer = 1 To cashLetters
            records.Add("10" & "01" & "111000025" & Space(67))
            ' Totals restart for each cash letter. After the loop they hold one cash letter's
            ' figures, which the 99 record multiplies by the number of cash letters.
            clItems = 0 : clTotal = 0
            For b As Integer = 0 To bundles.Length - 1
                ' Bundle numbers start at 0001 at offset 48 and restart in each cash letter.
                records.Add("20" & "01" & Space(44) & (b + 1).ToString("0000") & Space(28))
                Dim total As Long = 0
                For Each c As Check In bundles(b)
                    ' The 25 record is 80 characters: aux on-us at 2, routing at 18, on-us at 27,
                    ' amount at 47, and a 15-digit sequence of 1 at 57.
                    records.Add("25" & Field(c.AuxOnUs, 15) & " " & c.Routing & Field(c.OnUs, 20) & c.Amount & Field("1", 15, True) & "G" & " " & "1" & Space(5))
                    If c.Bofd IsNot Nothing Then records.Add("26" & "1" & c.Bofd & Space(68))
                    If c.Front Then records.AddRange(Image("0", "front" & c.OnUs))
                    If c.Back Then records.AddRange(Image("1", "back" & c.OnUs))
                    total += CLng(c.Amount)
                Next
                Dim images As Integer = bundles(b).Sum(Function(c) If(c.Front, 1, 0) + If(c.Back, 1, 0))
                ' amountOff is added only to the first of the two control amounts, so a caller can
                ' make a bundle that does not balance. With bundleControl off, no 70 record is
                ' written.
                If bundleControl Then records.Add("70" & Field(bundles(b).Length, 4, True) & Field(total + amountOff, 12, True) & Field(total, 12, True) & Field(images, 5, True) & Space(45))
                clItems += bundles(b).Length : clTotal += total
            Next
            records.Add("90" & Field(bundles.Length, 6, True) & Field(clItems, 8, True) & Field(clTotal, 14, True) & Field(clImages, 9, True) & Space(41))
        Next
        ' The +1 counts the 99 record added next. Byte arrays are image data carried inside the 52
        ' record before them, not records of their own.
        Dim count As Integer = records.Where(Function(r) TypeOf r Is String).Count() + 1
        records.Add("99" & Field(cashLetters, 6, True) & Field(count, 8, True) & Field(clItems * cashLetters, 8, True) & Field(clTotal * cashLetters, 16, True) & Space(40))
        ' Code page 37 is EBCDIC and 28591 is Latin-1, with one byte per character in both.
        Dim enc As Encoding = Encoding.GetEncoding(If(ebcdic, 37, 28591))
        Using fs As New FileStream(path, FileMode.Create)
            For n As Integer = 0 To records.Count - 1
                ' Image bytes are skipped here because the 52 record before them has already taken
                ' them into its body.
                If TypeOf records(n) Is Byte() Then Continue For
                Dim body As New List(Of Byte)(enc.GetBytes(CStr(records(n))))
                If n + 1 < records.Count AndAlso TypeOf records(n + 1) Is Byte() Then body.AddRange(CType(records(n + 1), Byte()))
                Dim length As Byte() = BitConverter.GetBytes(body.Count)
                ' BitConverter gives the machine's byte order. Reversing it unless intel is set
                ' gives big-endian lengths on a little-endian machine.
                If Not intel Then Array.Reverse(length)
                fs.Write(length, 0, 4)
                fs.Write(body.ToArray(), 0, body.Count)
            Next
        End Using
    End Sub

    ''' <summary>The text of each record (a 52's image bytes as base64 after a bar), whatever the encoding and order.</summary>
    Public Function ReadRecords(ByVal path As String) As List(Of String)
        Dim data As Byte() = File.ReadAllBytes(path)
        ' The first record is 80 bytes long, so a big-endian length starts with byte 0 while a
        ' little-endian one starts with 80.
        Dim bigEndian As Boolean = data(0) = 0
        ' Offset 4 is the first text byte, the 0 of type 01: it is 0xF0 in EBCDIC and 0x30 in
        ' Latin-1.
        Dim enc As Encoding = Encoding.GetEncoding(If(data(4) = &HF0, 37, 28591))
        Dim records As New List(Of String)
        Dim pos As Integer = 0
        Do While pos < data.Length
            Dim n As Integer = If(bigEndian, (data(pos) << 24) Or (data(pos + 1) << 16) Or (data(pos + 2) << 8) Or data(pos + 3), BitConverter.ToInt32(data, pos))
            Dim text As String = enc.GetString(data, pos + 4, n)
            ' The text part of a 52 record is 117 characters, so its image starts 121 bytes after
            ' the length field. The remaining n - 117 bytes are kept as base64 after a bar.
            records.Add(If(text.StartsWith("52"), text.Substring(0, 117) & "|" & Convert.ToBase64String(data, pos + 121, n - 117), text))
            pos += 4 + n
        Loop
        Return records
    End Function

    ''' <summary>The on-us of each check item (25 or 31 record), in file order.</summary>
    Public Function OnUsList(ByVal path As String) As String()
        ' The on-us sits at offset 27 in a 25 record and at offset 11 in a 31 return record, and
        ' its padding is trimmed.
        Return ReadRecords(path).Where(Function(r) r.StartsWith("25") OrElse r.StartsWith("31")).Select(Function(r) r.Substring(If(r.StartsWith("25"), 27, 11), 20).Trim()).ToArray()
    End Function

    ''' <summary>The first record of the type.</summary>
    Public Function FirstRecord(ByVal path As String, ByVal recordType As String) As String
        ' Returns Nothing when no record has the type.
        Return ReadRecords(path).Find(Function(r) r.StartsWith(recordType))
    End Function

    ''' <summary>A fresh working folder for one test.</summary>
    Public Function NewFolder() As String
        ' A GUID in N form keeps each test's folder distinct.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "x9t-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Writes the ini (LogEnable=No plus the given key=value lines, unless an ini file is
    ''' named) and runs "X9Tools.exe function [files] -i ini -w folder [more]"; gives the exit code
    ''' and X9TResults.txt.</summary>
    Public Function RunCommand(ByVal folder As String, ByVal args As String, Optional ByVal ini As String = "", Optional ByRef results As String = "",
                               Optional ByVal iniFile As String = Nothing) As Integer
        If iniFile Is Nothing Then
            iniFile = Path.Combine(folder, "test.ini")
            ' The bar-separated ini text becomes one key=value per line, after the fixed LogEnable
            ' and WorkingDirectory lines.
            File.WriteAllText(iniFile, "LogEnable=No" & vbLf & "WorkingDirectory=" & folder & vbLf & ini.Replace("|", vbLf) & vbLf)
        End If
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "X9Tools.exe")
        ' The program runs under mono, with the exe path, the ini and the folder quoted so that
        ' spaces survive; args is passed through as given.
        Dim start As New ProcessStartInfo("mono", String.Format("""{0}"" {1} -i ""{2}"" -w ""{3}""", exe, args, iniFile, folder)) With {.UseShellExecute = False}
        ' MONO_IOMAP=all lets mono resolve file paths case-insensitively and with either slash.
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim resultsFile As String = Path.Combine(folder, "X9TResults.txt")
        ' The old results file is removed so the text read back comes only from this run.
        If File.Exists(resultsFile) Then File.Delete(resultsFile)
        Using p As Process = Process.Start(start)
            p.WaitForExit(120000)
            ' results stays empty when the program writes no results file.
            results = If(File.Exists(resultsFile), File.ReadAllText(resultsFile), "")
            Return p.ExitCode
        End Using
    End Function
End Module
