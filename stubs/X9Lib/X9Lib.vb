' STAND-IN: this project replaces the X9Lib check-image library, which cannot be had here. It
' holds only the types and members X9 Tools calls and does the plain version of each operation on
' X9.37 files: it converts, repairs and draws on no image, shows no window, and is never licensed.
' See README.md (The stand-ins).

Public Enum X9Result
    Success = 0
    X9_NO_ERROR = 0
    FileNotFound = 1
    NotX9File = 2
    InvalidParameters = 3
    ItemNotFound = 4
    WriteFailed = 5
    Cancelled = 6
    NotLicensed = 7
    VerifyMismatch = 8
    OutOfBalance = 138
    ERROR_SORT_SOME_DUPS_NO_AMOUNT = 143
    NotReadyFields = 151
    NotReadyStructure = 152
End Enum

Public Enum X9CharType
    EBCDIC = 1
    ASCII = 2
End Enum

Public Enum X9ByteOrder
    Intel = 1
    Motorola = 2
End Enum

Public Enum X9SortOrder
    LowHigh = -1
    Off = 0
    HighLow = 1
End Enum

Public Enum X9EndorseType
    Deposit = 0
    Bank = 1
    BOFD = 2
    HorizontalBox = 3
    VerticalBox = 4
End Enum

Public Enum X9VerifyMode
    Normal = 0
    IRD = 1
End Enum

Public Enum X9TotalingScheme
    None = 0
    TotalBundle = 1
End Enum

''' <summary>Record 68 versions, the numbers the version boxes hold.</summary>
Public Enum X9Record68Format
    None = 0
    Version1 = 1
    Version2 = 2
End Enum

Public Enum LicProductCode
    X9VIEWID = 1
End Enum

Public Enum X9ProgressStatus
    Inactive = 0
    Off = 1
    ProgressDisable = 2
    X9Continue = 3
    X9Cancel = 4
    bXIP_STATUS_UNDEFINED = 5
End Enum

Partial Public Class X9Lib

#Region "Properties"
    Public Property WorkingDirectory As String = ""
    Public Property DestinationFile As String = ""
    Public Property PickFile As String = ""
    Public Property ReportFile As String = ""
    Public Property AuxillaryFile As String = ""
    Public Property AccountNumber As String = ""
    Public Property CashLetterID As String = ""
    Public Property CreatorRouting As String = ""
    Public Property DestinationRouting As String = ""
    Public Property CreatorDate As String = ""
    Public Property SequenceNumber As String = ""
    Public Property DepositorRouting As String = ""
    Public Property DepositorName As String = ""
    Public Property EnableLogging As Boolean
    Public Property EnableVerboseLogging As Boolean
    Public Property FederalFormat As Boolean
    Public Property RepairImages As Boolean
    Public Property IncludeMicrOnCreditImage As Boolean
    Public Property UpdateCreditImage As Boolean
    Public Property Add26ForCredit As Boolean
    Public Property Add28ForCredit As Boolean
    Public Property MaxBundleItems As Integer = 300
    Public Property RepairThreshold As Integer = 6
    Public Property MaxImageSize As Integer = 140000
    Public Property VersionSourceRecord61 As Integer
    Public Property VersionDestRecord61 As Integer
    Public Property VersionSourceRecord68 As X9Record68Format
    Public Property VersionDestRecord68 As X9Record68Format
    Public Property CreditItemTotalScheme As X9TotalingScheme
    Public Property CreditAmountTotalScheme As X9TotalingScheme
    Public Property CreditImageTotalScheme As X9TotalingScheme
    Public Property ProgressStatus As X9ProgressStatus
    Public ReadOnly Property LastMessage As String
        Get
            Return m_LastMessage
        End Get
    End Property
#End Region

    Private m_LastMessage As String = ""
    ''' <summary>What went wrong, set by a helper that fails; Done uses it for LastMessage.</summary>
    Private m_Detail As String = ""
    Private m_Output As String = ""
    Private m_Trace As New List(Of String)

#Region "Shared steps of every operation"
    ''' <summary>Records the outcome in LastMessage and the log, and returns the result.</summary>
    Private Function Done(ByVal result As X9Result, ByVal source As String, ByVal summary As String,
                         <Runtime.CompilerServices.CallerMemberName> Optional ByVal operation As String = "") As X9Result
        If result = X9Result.Success Then
            m_LastMessage = summary & If(m_Output <> "", " Written to " & m_Output & ".", "")
        ElseIf m_Detail <> "" Then
            m_LastMessage = m_Detail
        Else
            GetMessage(result, m_LastMessage)
        End If
        If EnableLogging AndAlso Not String.IsNullOrEmpty(WorkingDirectory) Then
            Dim lines As New List(Of String) From {String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2}: result {3}. {4}", Now, operation, source, CInt(result), m_LastMessage)}
            If EnableVerboseLogging Then lines.AddRange(m_Trace)
            Try
                File.AppendAllLines(Path.Combine(WorkingDirectory, Path.GetFileNameWithoutExtension(If(source, "")) & ".log"), lines)
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            End Try
        End If
        m_Detail = "" : m_Output = "" : m_Trace.Clear()
        Return result
    End Function

    Private Function Fail(ByVal result As X9Result, ByVal detail As String) As X9Result
        m_Detail = detail
        Return result
    End Function

    ''' <summary>DestinationFile, else the working folder under the source's name; never the source.</summary>
    Private Function OutputPath(ByVal source As String, ByVal extension As String, ByRef target As String) As X9Result
        If Not String.IsNullOrEmpty(DestinationFile) Then
            target = DestinationFile
        Else
            target = Path.Combine(If(WorkingDirectory, ""), Path.GetFileNameWithoutExtension(source) & If(extension, Path.GetExtension(source)))
        End If
        If String.Equals(Path.GetFullPath(target), Path.GetFullPath(source)) Then
            Return Fail(X9Result.InvalidParameters, "The output " & target & " would overwrite its source.")
        End If
        Return X9Result.Success
    End Function

    ''' <summary>Balances the file and writes it to the output; 1 or 2 choose the encoding and byte order.</summary>
    Private Function Save(ByVal f As X9File, ByVal source As String, Optional ByVal extension As String = Nothing,
                          Optional ByVal charType As Integer = 0, Optional ByVal byteOrder As Integer = 0) As X9Result
        Dim target As String = ""
        Dim r As X9Result = OutputPath(source, extension, target)
        If r <> X9Result.Success Then Return r
        Return SaveTo(f, target, charType, byteOrder)
    End Function

    Private Function SaveTo(ByVal f As X9File, ByVal target As String, Optional ByVal charType As Integer = 0, Optional ByVal byteOrder As Integer = 0) As X9Result
        For Each p As X9Position In AllItems(f)
            If ProgressStatus = X9ProgressStatus.X9Cancel Then Return Fail(X9Result.Cancelled, "Cancelled before item " & p.ToString() & ".")
            m_Trace.Add("  item " & p.ToString() & " " & ItemKey(p.Item))
        Next
        If charType = 1 OrElse charType = 2 Then f.CharType = charType
        If byteOrder = 1 OrElse byteOrder = 2 Then f.ByteOrder = byteOrder
        Reconcile(f, True)
        m_Output = target
        Return WriteX9(f, target)
    End Function

    ''' <summary>Writes a text result, a line at a time, checking for a cancel before each.</summary>
    Private Function SaveText(ByVal lines As IEnumerable(Of String), ByVal target As String) As X9Result
        Try
            Using w As New StreamWriter(target)
                For Each line As String In lines
                    If ProgressStatus = X9ProgressStatus.X9Cancel Then Return Fail(X9Result.Cancelled, "Cancelled while writing " & target & ".")
                    w.WriteLine(line)
                Next
            End Using
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
            Return Fail(X9Result.WriteFailed, "Cannot write " & target & ": " & ex.Message)
        End Try
        m_Output = target
        Return X9Result.Success
    End Function

    ''' <summary>The pick or list file: PickFile, else the working folder under the source's name.</summary>
    Private Function SaveList(ByVal source As String, ByVal lines As IEnumerable(Of String)) As X9Result
        Dim target As String = If(String.IsNullOrEmpty(PickFile), Path.Combine(If(WorkingDirectory, ""), Path.GetFileName(source) & ".lst"), PickFile)
        Return SaveText(lines, target)
    End Function

    ''' <summary>Reads a position list (cash letter,bundle,item a line) against the file.</summary>
    Private Function ReadPositions(ByVal f As X9File, ByVal listFile As String, ByRef positions As List(Of X9Position)) As X9Result
        Dim lines As List(Of String) = Nothing
        If ReadLines(listFile, lines) <> X9Result.Success Then Return Fail(X9Result.FileNotFound, "The list " & listFile & " was not found.")
        positions = New List(Of X9Position)
        For Each line As String In lines
            Dim parts As String() = line.Split(","c)
            Dim p As X9Position = Nothing
            If parts.Length >= 3 Then p = Locate(f, CInt(Val(parts(0))), CInt(Val(parts(1))), CInt(Val(parts(2))))
            If p Is Nothing Then Return Fail(X9Result.ItemNotFound, "The position " & line & " is not in the file.")
            positions.Add(p)
        Next
        Return X9Result.Success
    End Function

    Private Function Load(ByVal file As String, ByRef f As X9File) As X9Result
        Dim r As X9Result = ReadX9(file, f)
        If r = X9Result.FileNotFound Then Return Fail(r, "The file " & file & " was not found.")
        If r = X9Result.NotX9File Then Return Fail(r, "The file " & file & " is not an X9.37 file.")
        Return r
    End Function

    ''' <summary>Loads the file and finds the item at cash letter, bundle and item.</summary>
    Private Function LoadAt(ByVal file As String, ByVal cl As Integer, ByVal b As Integer, ByVal i As Integer, ByRef f As X9File, ByRef p As X9Position) As X9Result
        Dim r As X9Result = Load(file, f)
        If r <> X9Result.Success Then Return r
        p = Locate(f, cl, b, i)
        If p Is Nothing Then Return Fail(X9Result.ItemNotFound, String.Format("Cash letter {0}, bundle {1}, item {2} is not in the file.", cl, b, i))
        Return X9Result.Success
    End Function

    Private Function CheckField(ByVal recordType As Integer, ByVal field As Integer) As X9Result
        Dim start, width As Integer
        If Not FieldRange(recordType.ToString("00"), field, start, width) Then
            Return Fail(X9Result.InvalidParameters, String.Format("Record {0} field {1} is not in the table.", recordType, field))
        End If
        Return X9Result.Success
    End Function

    ''' <summary>
    ''' Recomputes every 70, 90 and 99 from the records under it. With apply the controls are set
    ''' (and made where missing); without, the first control that differs is returned, "" if none.
    ''' </summary>
    Private Function Reconcile(ByVal f As X9File, ByVal apply As Boolean) As String
        Dim fileItems, fileAmount As Long
        For c As Integer = 0 To f.CashLetters.Count - 1
            Dim cl As X9CashLetter = f.CashLetters(c)
            Dim clItems As Long = 0, clAmount As Long = 0, clImages As Long = 0
            For b As Integer = 0 To cl.Bundles.Count - 1
                Dim bundle As X9Bundle = cl.Bundles(b)
                Dim items As Long = 0, total As Long = 0, micr As Long = 0, images As Long = 0
                For Each it As X9Item In bundle.Items
                    Dim credit As Boolean = Not IsCheck(it.Main.Type)
                    Dim value As Long = AmountValue(it)
                    If Not credit OrElse CreditItemTotalScheme = X9TotalingScheme.TotalBundle Then items += 1
                    If Not credit OrElse CreditAmountTotalScheme = X9TotalingScheme.TotalBundle Then total += value
                    If Not credit OrElse CreditImageTotalScheme = X9TotalingScheme.TotalBundle Then images += it.Records.LongCount(Function(r) r.Type = "52")
                    If it.Main.Type = "25" AndAlso GetValue(it.Main, 11) = "1" Then micr += value
                Next
                If Not Agree(bundle.Control, "70", {items, total, micr, images}, apply) Then Return String.Format("Bundle control 70 of cash letter {0}, bundle {1} is out of balance.", c + 1, b + 1)
                clItems += items : clAmount += total : clImages += images
            Next
            If Not Agree(cl.Control, "90", {cl.Bundles.Count, clItems, clAmount, clImages}, apply) Then Return String.Format("Cash letter control 90 of cash letter {0} is out of balance.", c + 1)
            fileItems += clItems : fileAmount += clAmount
        Next
        If apply AndAlso f.Control Is Nothing Then f.Control = NewRecord("99")
        If Not Agree(f.Control, "99", {f.CashLetters.Count, Flatten(f).Count, fileItems, fileAmount}, apply) Then Return "File control 99 is out of balance."
        Return ""
    End Function

    Private Function Agree(ByRef control As X9Record, ByVal recordType As String, ByVal values As Long(), ByVal apply As Boolean) As Boolean
        If control Is Nothing Then
            If Not apply Then Return False
            control = NewRecord(recordType)
        End If
        Dim same As Boolean = True
        For k As Integer = 0 To values.Length - 1
            Dim expected As New X9Record(control.Text)
            SetValue(expected, k + 2, values(k).ToString())
            If GetValue(expected, k + 2) <> GetValue(control, k + 2) Then same = False
            If apply Then SetValue(control, k + 2, values(k).ToString())
        Next
        Return same OrElse apply
    End Function
#End Region

#Region "Messages, progress, version and licence"
    Public Function GetMessage(ByVal code As Integer, ByRef text As String) As X9Result
        Select Case code
            Case X9Result.Success : text = "The operation completed successfully."
            Case X9Result.FileNotFound : text = "A source or auxiliary file was not found."
            Case X9Result.NotX9File : text = "The file is not an X9.37 file."
            Case X9Result.InvalidParameters : text = "The parameters are not valid."
            Case X9Result.ItemNotFound : text = "The position is not in the file."
            Case X9Result.WriteFailed : text = "The output file could not be written."
            Case X9Result.Cancelled : text = "The operation was cancelled."
            Case X9Result.NotLicensed : text = "No license is installed."
            Case X9Result.VerifyMismatch : text = "The verified form differs from the source."
            Case X9Result.OutOfBalance : text = "The file is out of balance."
            Case X9Result.ERROR_SORT_SOME_DUPS_NO_AMOUNT : text = "Duplicate items were found."
            Case X9Result.NotReadyFields : text = "Items or fields are not ready."
            Case X9Result.NotReadyStructure : text = "The file structure is not ready."
            Case Else
                text = "Unknown result code " & code & "."
                Return X9Result.InvalidParameters
        End Select
        Return X9Result.Success
    End Function

    ''' <summary>The stand-in has no progress window: these only mark an operation's start and end in the caller.</summary>
    Public Function StartProgressDialog(ByVal owner As IntPtr, ByVal instance As Integer, ByVal title As String) As X9Result
        Return X9Result.Success
    End Function

    Public Function StopProgressDialog() As X9Result
        Return X9Result.Success
    End Function

    Private Function VersionOf(ByRef text As String, ByRef major As Integer, ByRef minor As Integer, ByRef build As Integer, ByRef revision As Integer) As X9Result
        Dim v As Version = GetType(X9Lib).Assembly.GetName().Version
        text = "X9Lib stand-in " & v.ToString()
        major = v.Major : minor = v.Minor : build = v.Build : revision = v.Revision
        Return X9Result.Success
    End Function

    Public Function GetVersion(ByRef text As String, ByRef major As Integer, ByRef minor As Integer, ByRef build As Integer, ByRef revision As Integer) As X9Result
        Return VersionOf(text, major, minor, build, revision)
    End Function

    Public Function GetCOMVersion(ByRef text As String, ByRef major As Integer, ByRef minor As Integer, ByRef build As Integer, ByRef revision As Integer) As X9Result
        Return VersionOf(text, major, minor, build, revision)
    End Function

    Public Function GetAmpLibVersion(ByRef text As String, ByRef major As Integer, ByRef minor As Integer, ByRef build As Integer, ByRef revision As Integer) As X9Result
        Return VersionOf(text, major, minor, build, revision)
    End Function

    ''' <summary>No licence is ever installed in the stand-in.</summary>
    Public Function GetLicense(ByRef name As String, ByRef number As Integer, ByRef year As Integer, ByRef month As Integer, ByRef day As Integer) As X9Result
        name = "Free Version"
        number = 0 : year = 0 : month = 0 : day = 0
        m_LastMessage = "The stand-in library never holds a licence."
        Return X9Result.NotLicensed
    End Function

    Public Function GetLicenseEx(ByRef name As String, ByRef licensed As Integer, ByRef ampLib As Integer, ByRef expiration As UInteger, ByRef expirationMode As Integer, ByRef options As Integer) As X9Result
        name = "Free Version"
        licensed = 0 : ampLib = 0 : expiration = 0 : expirationMode = 0 : options = 0
        m_LastMessage = "The stand-in library never holds a licence."
        Return X9Result.NotLicensed
    End Function

    Public Function GetLicenseAvailability(ByVal product As LicProductCode, ByRef available As Integer, ByRef description As String) As X9Result
        available = 0
        description = "No license is available for " & product.ToString() & "."
        m_LastMessage = description
        Return X9Result.NotLicensed
    End Function
#End Region

End Class
