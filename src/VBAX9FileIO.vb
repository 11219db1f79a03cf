' Holds the program's settings as public string fields and moves them between those fields, a
' key=value text file (x9tools.ini in the start directory, or the alternate path in the shared
' globals) and the shared globals object. Loading first resets every field to a default, then
' takes the X9 viewer path from the registry's open command for "X9.37 Image Files", then overlays
' whatever keys the file contains. Each load path ends by copying the log file, the log and trace
' flags and any working directory into the globals. Saving picks the file path the same way,
' refreshes the log and trace fields from the globals and rewrites every key in a fixed order.
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' One instance owns the settings fields. The globals object given to the constructor supplies the
''' paths used to find the file and receives the log and working-directory values after a load.
''' </summary>
Friend Class VBAX9FileIO
    ''' <summary>
    ''' Shared state read for g_AlternateINI and g_originalDir and for logMessage, and written for
    ''' g_LogFile, g_LogEnable, g_TraceEnable, g_ax9workingDir and g_defaultSettings. Every method
    ''' uses it, so it must be set before any of them runs.
    ''' </summary>
    Private VBG As vbax9globals

    ''' <summary>
    ''' Only stores the reference. ByRef has no further effect here because the parameter is never
    ''' reassigned.
    ''' </summary>
    Public Sub New(ByRef ax9globals As vbax9globals)
        VBG = ax9globals
    End Sub

    ''' <summary>
    ''' Every setting is kept as text, exactly as it appears after "=" in the file. Nothing here
    ''' parses or checks numbers, paths or flags.
    ''' </summary>
    Public s_LogFile As String = "log.txt"
    ''' <summary>
    ''' When copied to the globals, only the exact text "No" turns logging off. "no", "False" or an
    ''' empty value all leave it on.
    ''' </summary>
    Public s_LogEnable As String = "Yes"
    ''' <summary>
    ''' Never written to or read from the settings file. The path actually used comes from
    ''' VBG.g_AlternateINI.
    ''' </summary>
    Public s_AlternateINI As String = ""
    Public s_TraceEnable As String = "No"
    Public s_FileName As String = ""
    Public s_AuxFileName As String = ""
    Public s_WorkingDirectory As String = ""
    Public s_DestinationFile As String = ""
    Public s_ReportFile As String = ""
    Public s_PickFile As String = ""
    Public s_CashLetter As String = ""
    Public s_Bundle As String = ""
    Public s_Item As String = ""
    Public s_Record As String = ""
    Public s_Field As String = ""
    Public s_Occurrence As String = ""
    Public s_SetInputData As String = ""
    Public s_ReturnCodeData As String = ""
    Public s_DestinationRouting As String = ""
    Public s_CreatorRouting As String = ""
    Public s_CreatorDate As String = ""
    Public s_FileSetIndex As String = ""
    Public s_SortStartItem As String = ""
    Public s_RouteSortOrder As String = ""
    Public s_AccountSortOrder As String = ""
    Public s_CheckSortOrder As String = ""
    Public s_AmountSortOrder As String = ""
    Public s_Sequence As String = ""
    Public s_nUp As String = ""
    Public s_AccountNumber As String = ""
    Public s_CashLetterID As String = ""
    Public s_SourceRec61Version As String = ""
    Public s_DestRec61Version As String = ""
    Public s_SourceRec68Version As String = ""
    Public s_DestRec68Version As String = ""
    Public s_Cores As String = ""
    Public s_FederalFormat As String = ""
    Public s_Encoding As String = ""
    Public s_ByteOrder As String = ""
    Public s_TIFFByteOrder As String = ""
    Public s_VerifyIRDMode As String = ""
    Public s_ConvertImages As String = ""
    Public s_EnableLogging As String = ""
    Public s_ConvertNonABAtoCredit As String = ""
    ''' <summary>
    ''' This field and the ones after it up to s_EndorseRight have no initializer, so they stay
    ''' Nothing until F_LoadSettings runs. VB's "&amp;" treats Nothing as an empty string, so a save
    ''' made before a load writes these keys with empty values.
    ''' </summary>
    Public s_RepairImages As String
    Public s_RepairMaxImageSize As String
    Public s_RepairThreshold As String
    Public s_BundleLimit As String
    Public s_strX9Viewer As String
    Public s_strXMLViewer As String
    Public s_strTextViewer As String
    Public s_EndorseBankName As String
    Public s_EndorseBankRouting As String
    Public s_EndorseDAN As String
    Public s_EndorseDepositName As String
    Public s_EndorseFontStyle As String
    Public s_EndorseDrawingOptions As String
    Public s_BankEndorse As String
    Public s_EndorseHeight As String
    Public s_EndorseWidth As String
    Public s_EndorseBottom As String
    Public s_EndorseRight As String
    Public s_IncludeMicrOnCreditImage As String = ""
    Public s_UpdateCreditImage As String = ""
    Public s_IncludeCreditItemInTotal As String = ""
    Public s_IncludeCreditAmountInTotal As String = ""
    Public s_IncludeCreditImageInTotal As String = ""
    Public s_CreditRouting As String = ""
    Public s_CreditAccountName As String = ""
    Public s_IncludeRecord26 As String = ""
    Public s_IncludeRecord28 As String = ""
    Public s_CreditFrontImagePath As String = ""
    Public s_CreditRearImagePath As String = ""

    ''' <summary>
    ''' Returns everything after the first "=". "X9Viewer=a=b" gives "a=b". With no "=", iPos stays
    ''' 0 and the result drops only the first character: "abc" gives "bc". For an empty string,
    ''' Substring(1) throws, which the caller catches.
    ''' </summary>
    Private Function F_GetValue(ByVal str As String) As String
        Dim i As Integer
        Dim iPos As Integer

        For i = 0 To str.Length - 1
            If str.Chars(i) = "=" Then
                iPos = i
                ' Pushing i to the length makes Next end the loop, so the first "=" is kept rather
                ' than the last.
                i = str.Length
            End If
        Next
        F_GetValue = str.Substring(iPos + 1)
    End Function

    ''' <summary>
    ''' Returns the text before the first "=", untrimmed: "LogFile=log.txt" gives "LogFile". A line
    ''' with no "=" gives Left(str, 0), an empty key that matches nothing. A leading space, as in "
    ''' LogFile=x", also keeps the key from matching, because the comparisons that follow are exact.
    ''' </summary>
    Private Function F_GetType(ByVal str As String) As String
        Dim i As Integer
        Dim iPos As Integer

        For i = 0 To str.Length - 1
            If str.Chars(i) = "=" Then
                iPos = i
                i = str.Length
            End If
        Next
        F_GetType = Microsoft.VisualBasic.Left(str, iPos)
    End Function

    ''' <summary>
    ''' Picks the same file path as F_LoadSettings, resets a few fields if the file is new, and
    ''' delegates the writing. Failures are shown to the user in a message box and are not returned.
    ''' </summary>
    Public Sub F_SaveSettings()
        Dim iniFile As String
        Dim iLen As Integer
        Dim bCreated As Boolean = False

        ' A non-empty alternate path is used as given, and the current directory is then left
        ' unchanged.
        If Not VBG.g_AlternateINI.Equals("") Then
            iniFile = VBG.g_AlternateINI
        Else
            ' Adds a backslash only when the start directory lacks one, so "C:\App" and "C:\App\"
            ' both give "C:\App\x9tools.ini".
            iLen = Microsoft.VisualBasic.Len(VBG.g_originalDir)
            If VBG.g_originalDir.Chars(iLen - 1).ToString = "\" Then
                iniFile = VBG.g_originalDir & "x9tools.ini"
            Else
                iniFile = VBG.g_originalDir & "\" & "x9tools.ini"
            End If
            ' Only the default-path branch changes the process's current directory. An IOException
            ' shows a message and returns before anything is written.
            Try
                System.IO.Directory.SetCurrentDirectory(VBG.g_originalDir)
            Catch iex As IOException
                MessageBox.Show("Unable to set current directory to: " & VBG.g_originalDir, "X9Tools Save Ini Error")
                Exit Sub
            End Try
        End If
        VBG.logMessage("Saving INI file: " & iniFile)

        Dim f As New FileInfo(iniFile)
        ' Existence is checked before writing, because FileMode.Create in F_SaveSettingsFile would
        ' make the file exist either way.
        If Not f.Exists Then
            bCreated = True
        End If

        If bCreated = True Then
            ' Initialize data values
            s_LogFile = "log.txt"
            ' The Yes/No values set here for log and trace are overwritten from the globals inside
            ' F_SaveSettingsFile. Of these resets, only s_LogFile and s_AlternateINI affect what
            ' is saved, and s_AlternateINI is never written.
            s_LogEnable = "Yes"
            s_TraceEnable = "No"
            s_AlternateINI = ""
        End If
        ' The Boolean result is only turned into a message box, so callers of F_SaveSettings
        ' cannot tell whether the save succeeded.
        If Not F_SaveSettingsFile(iniFile) Then
            MessageBox.Show("There was a problem: file creation failed or general I/O exception.", "X9Tools Save Ini Error")
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the whole file each time. Returns False on FileNotFoundException, IOException or
    ''' UnauthorizedAccessException. Other exceptions are not caught here and reach the caller.
    ''' </summary>
    Public Function F_SaveSettingsFile(ByVal strSaveFilename As String) As Boolean
        Dim strFullName As String
        Dim fs As FileStream
        Dim sw As StreamWriter

        strFullName = strSaveFilename
        VBG.logMessage("Saving INI file: " & strFullName)
        ' The stream is opened with FileMode.Create, which truncates an existing file. Any key not
        ' written below is therefore lost from the file.
        Try
            ' Create output file containing data values for application settings.
            fs = New FileStream(strFullName, FileMode.Create)
            sw = New StreamWriter(fs)

            ' Save data values.
            If VBG.g_LogEnable = True Then
                ' The log and trace flags are rebuilt from the globals, not taken from the fields.
                ' This makes the file record the flags as they are at save time.
                s_LogEnable = "Yes"
            Else
                s_LogEnable = "No"
            End If
            If VBG.g_TraceEnable = True Then
                s_TraceEnable = "Yes"
            Else
                s_TraceEnable = "No"
            End If
            ' The loader matches lines by key, not by position, so this order can change without
            ' breaking a load. A key added here also needs a branch in F_LoadSettingsFile's chain
            ' to be read back.
            sw.WriteLine("LogFile=" & s_LogFile)
            sw.WriteLine("LogEnable=" & s_LogEnable)
            sw.WriteLine("TraceEnable=" & s_TraceEnable)
            sw.WriteLine("FileName=" & s_FileName)
            sw.WriteLine("AuxFileName=" & s_AuxFileName)
            sw.WriteLine("WorkingDirectory=" & s_WorkingDirectory)
            sw.WriteLine("DestinationFile=" & s_DestinationFile)
            sw.WriteLine("ReportFile=" & s_ReportFile)
            sw.WriteLine("PickFile=" & s_PickFile)
            sw.WriteLine("CashLetter=" & s_CashLetter)
            sw.WriteLine("Bundle=" & s_Bundle)
            sw.WriteLine("Item=" & s_Item)
            sw.WriteLine("Record=" & s_Record)
            sw.WriteLine("Field=" & s_Field)
            sw.WriteLine("Occurrence=" & s_Occurrence)
            sw.WriteLine("SetInputData=" & s_SetInputData)
            sw.WriteLine("ReturnCodeData=" & s_ReturnCodeData)
            sw.WriteLine("DestinationRouting=" & s_DestinationRouting)
            sw.WriteLine("CreatorRouting=" & s_CreatorRouting)
            sw.WriteLine("CreatorDate=" & s_CreatorDate)
            sw.WriteLine("FileSetIndex=" & s_FileSetIndex)
            sw.WriteLine("SortStartItem=" & s_SortStartItem)
            sw.WriteLine("RouteSortOrder=" & s_RouteSortOrder)
            sw.WriteLine("AccountSortOrder=" & s_AccountSortOrder)
            sw.WriteLine("CheckSortOrder=" & s_CheckSortOrder)
            sw.WriteLine("AmountSortOrder=" & s_AmountSortOrder)
            sw.WriteLine("Sequence=" & s_Sequence)
            sw.WriteLine("nUp=" & s_nUp)
            sw.WriteLine("AccountNumber=" & s_AccountNumber)
            sw.WriteLine("CashLetterID=" & s_CashLetterID)
            sw.WriteLine("SourceRec61Version=" & s_SourceRec61Version)
            sw.WriteLine("DestRec61Version=" & s_DestRec61Version)
            sw.WriteLine("SourceRec68Version=" & s_SourceRec68Version)
            sw.WriteLine("DestRec68Version=" & s_DestRec68Version)
            sw.WriteLine("Cores=" & s_Cores)
            sw.WriteLine("FederalFormat=" & s_FederalFormat)
            sw.WriteLine("Encoding=" & s_Encoding)
            sw.WriteLine("ByteOrder=" & s_ByteOrder)
            sw.WriteLine("TIFFByteOrder=" & s_TIFFByteOrder)
            sw.WriteLine("VerifyIRDMode=" & s_VerifyIRDMode)
            sw.WriteLine("EnableLogging=" & s_EnableLogging)
            sw.WriteLine("ConvertImages=" & s_ConvertImages)
            sw.WriteLine("ConvertNonABAtoCredit=" & s_ConvertNonABAtoCredit)
            sw.WriteLine("RepairImages=" & s_RepairImages)
            sw.WriteLine("RepairMaxImageSize=" & s_RepairMaxImageSize)
            sw.WriteLine("RepairThreshold=" & s_RepairThreshold)
            sw.WriteLine("BundleLimit=" & s_BundleLimit)
            sw.WriteLine("X9Viewer=" & s_strX9Viewer)
            sw.WriteLine("XMLViewer=" & s_strXMLViewer)
            sw.WriteLine("TextViewer=" & s_strTextViewer)
            sw.WriteLine("EndorseBankName=" & s_EndorseBankName)
            sw.WriteLine("EndorseBankRouting=" & s_EndorseBankRouting)
            sw.WriteLine("EndorseDAN=" & s_EndorseDAN)
            sw.WriteLine("EndorseDepositName=" & s_EndorseDepositName)
            sw.WriteLine("EndorseFontStyle=" & s_EndorseFontStyle)
            sw.WriteLine("EndorseDrawingOptions=" & s_EndorseDrawingOptions)
            sw.WriteLine("BankEndorse=" & s_BankEndorse)
            sw.WriteLine("EndorseHeight=" & s_EndorseHeight)
            sw.WriteLine("EndorseWidth=" & s_EndorseWidth)
            sw.WriteLine("EndorseBottom=" & s_EndorseBottom)
            sw.WriteLine("EndorseRight=" & s_EndorseRight)
            sw.WriteLine("IncludeMicrOnCreditImage=" & s_IncludeMicrOnCreditImage)
            sw.WriteLine("UpdateCreditImage=" & s_UpdateCreditImage)
            sw.WriteLine("IncludeCreditItemInTotal=" & s_IncludeCreditItemInTotal)
            sw.WriteLine("IncludeCreditAmountInTotal=" & s_IncludeCreditAmountInTotal)
            sw.WriteLine("IncludeCreditImageInTotal=" & s_IncludeCreditImageInTotal)
            sw.WriteLine("CreditRouting=" & s_CreditRouting)
            sw.WriteLine("CreditAccountName=" & s_CreditAccountName)
            sw.WriteLine("IncludeRecord26=" & s_IncludeRecord26)
            sw.WriteLine("IncludeRecord28=" & s_IncludeRecord28)
            sw.WriteLine("CreditFrontImagePath=" & s_CreditFrontImagePath)
            sw.WriteLine("CreditRearImagePath=" & s_CreditRearImagePath)

            ' Closing the writer flushes its buffered text. Lines written before this point may
            ' not reach the disk until it runs.
            sw.Close()
            fs.Close()
        Catch ex As FileNotFoundException
            F_SaveSettingsFile = False
            Exit Function
        Catch ex As IOException
            F_SaveSettingsFile = False
            Exit Function
        Catch ex As UnauthorizedAccessException
            F_SaveSettingsFile = False
            Exit Function
        End Try
        ' Reached only when no exception was raised, because every Catch branch leaves through
        ' Exit Function.
        F_SaveSettingsFile = True
    End Function

    ''' <summary>
    ''' Always returns True. A missing or unreadable file simply leaves the defaults below in place.
    ''' </summary>
    Public Function F_LoadSettings() As Boolean

        Dim reg As RegistryKey = Nothing
        Dim strCmd As String = ""
        Dim iniFile As String
        Dim iLen As Integer
        Dim strArg() As String

        s_LogFile = "log.txt"
        s_LogEnable = "Yes"
        ' The load default for tracing is "Yes". Until the file supplies a TraceEnable key,
        ' tracing is on after loading.
        s_TraceEnable = "Yes"
        s_FileName = ""
        s_AuxFileName = ""
        s_WorkingDirectory = ""
        s_DestinationFile = ""
        s_ReportFile = ""
        s_PickFile = ""
        ' The position fields (cash letter, bundle, item, record, field, occurrence) start at "1",
        ' while the sort-order and version fields below start at "0".
        s_CashLetter = "1"
        s_Bundle = "1"
        s_Item = "1"
        s_Record = "1"
        s_Field = "1"
        s_Occurrence = "1"
        s_SetInputData = ""
        s_ReturnCodeData = ""

        s_DestinationRouting = ""
        s_CreatorRouting = ""
        s_CreatorDate = ""
        s_FileSetIndex = "0"
        s_SortStartItem = "0"
        s_RouteSortOrder = "0"
        s_AccountSortOrder = "0"
        s_CheckSortOrder = "0"
        s_AmountSortOrder = "0"
        s_Sequence = ""
        s_nUp = "1"
        s_AccountNumber = "0"
        s_CashLetterID = String.Empty
        s_SourceRec61Version = "0"
        s_DestRec61Version = "0"
        s_SourceRec68Version = "0"
        s_DestRec68Version = "0"
        s_Cores = "2"
        s_FederalFormat = "False"
        s_Encoding = "EBCDIC"
        s_ByteOrder = "Intel"
        s_TIFFByteOrder = "Intel"
        s_VerifyIRDMode = "No"
        s_EnableLogging = "No"
        s_ConvertImages = "No"
        s_ConvertNonABAtoCredit = "No"
        s_RepairImages = "No"
        s_RepairMaxImageSize = "140000"
        s_RepairThreshold = "6"
        s_BundleLimit = "300"
        s_strTextViewer = "notepad.exe"
        s_strXMLViewer = "c:\program files\Internet Explorer\iexplore.exe"
        ' The hard-coded viewer path is assigned here and again at the registry fallback. The
        ' registry result replaces it only when the command contains a quoted path.
        s_strX9Viewer = "c:\Program Files\MelsaRia\x9viewer\x9viewer.exe"
        s_EndorseBankName = ""
        s_EndorseBankRouting = ""
        s_EndorseDAN = ""
        s_EndorseDepositName = ""
        s_EndorseFontStyle = ""
        s_EndorseDrawingOptions = ""
        s_BankEndorse = "0"
        s_EndorseHeight = "0"
        s_EndorseWidth = "0"
        s_EndorseBottom = "0"
        s_EndorseRight = "0"
        s_IncludeMicrOnCreditImage = ""
        s_UpdateCreditImage = ""
        s_IncludeCreditItemInTotal = ""
        s_IncludeCreditAmountInTotal = ""
        s_IncludeCreditImageInTotal = ""
        s_CreditRouting = ""
        s_CreditAccountName = ""
        s_IncludeRecord26 = ""
        s_IncludeRecord28 = ""
        s_CreditFrontImagePath = "C:\Program Files\MelsaRia\X9Tools\bin\front61.tif"
        s_CreditRearImagePath = "C:\Program Files\MelsaRia\X9Tools\bin\back61.tif"

        Try
            ' Opens the HKEY_CLASSES_ROOT open-command key read-only. Any exception is swallowed,
            ' leaving reg as Nothing, which then takes the fallback branch.
            reg = Registry.ClassesRoot.OpenSubKey("X9.37 Image Files\shell\open\command\", False)
        Catch ex As Exception

        End Try
        If reg Is Nothing Then
            s_strX9Viewer = "c:\Program Files\MelsaRia\x9viewer\x9viewer.exe"
        Else
            Try
                ' Reads the key's default (unnamed) value. A failure leaves strCmd empty, and the
                ' split then yields one element, so the viewer default stays.
                strCmd = reg.GetValue("")
            Catch ex As Exception

            End Try
            reg.Close()
            ' Splitting on double quotes puts the first quoted text at index 1.
            ' """C:\v\x9viewer.exe"" ""%1""" splits into "", "C:\v\x9viewer.exe", " ", "%1", "",
            ' so s_strX9Viewer gets the executable path. An unquoted command gives UBound 0 and is
            ' ignored.
            strArg = Microsoft.VisualBasic.Split(strCmd, Chr(34))
            If UBound(strArg) >= 1 Then
                s_strX9Viewer = strArg(1)
            End If
        End If

        ' The defaults are pushed to the globals before the file is read. F_LoadSettingsFile
        ' returns early without touching the globals when the file is missing, so this copy is
        ' then what sets them.
        VBG.g_LogFile = s_LogFile
        If s_LogEnable = "No" Then
            VBG.g_LogEnable = False
        Else
            VBG.g_LogEnable = True
        End If
        If s_TraceEnable = "No" Then
            VBG.g_TraceEnable = False
        Else
            VBG.g_TraceEnable = True
        End If

        ' Same path rule as F_SaveSettings, except the current directory is not changed when
        ' loading.
        If Not VBG.g_AlternateINI.Equals("") Then
            iniFile = VBG.g_AlternateINI
        Else
            iLen = Microsoft.VisualBasic.Len(VBG.g_originalDir)
            If VBG.g_originalDir.Chars(iLen - 1).ToString = "\" Then
                iniFile = VBG.g_originalDir & "x9tools.ini"
            Else
                iniFile = VBG.g_originalDir & "\" & "x9tools.ini"
            End If
        End If
        ' Marks the settings as defaults. F_LoadSettingsFile clears the mark once it reads any
        ' line.
        VBG.g_defaultSettings = 1
        ' The result is ignored. A file key such as X9Viewer, if present, replaces the value found
        ' in the registry.
        F_LoadSettingsFile(iniFile)
        If s_WorkingDirectory <> "" Then
            VBG.g_ax9workingDir = s_WorkingDirectory
        End If
        ' Repeats the copy F_LoadSettingsFile makes at its end. The globals therefore reflect the
        ' file whenever it was read, and the defaults otherwise.
        VBG.g_LogFile = s_LogFile
        If s_LogEnable = "No" Then
            VBG.g_LogEnable = False
        Else
            VBG.g_LogEnable = True
        End If
        If s_TraceEnable = "No" Then
            VBG.g_TraceEnable = False
        Else
            VBG.g_TraceEnable = True
        End If
        Return True
    End Function

    ''' <summary>
    ''' Overlays keys from the file onto the current field values. Fields whose keys are absent keep
    ''' the values they held before the call. Returns False, without changing fields or the log
    ''' globals, when the file is missing or cannot be opened.
    ''' </summary>
    Public Function F_LoadSettingsFile(ByVal strLoadFilename As String) As Boolean
        Dim strValue As String
        Dim strType As String
        Dim strData As String
        Dim strFullName As String
        Dim fs As FileStream = Nothing
        Dim sr As StreamReader = Nothing
        Dim n As Integer

        strFullName = strLoadFilename
        ' Set before the existence check, so even a missing file leaves the defaults mark at 1.
        VBG.g_defaultSettings = 1
        Dim f As New FileInfo(strFullName)
        If Not f.Exists Then
            F_LoadSettingsFile = False
            Exit Function
        End If

        Try
            ' Opens the file for reading only. Each of the caught exceptions returns False before
            ' any line is read.
            fs = New FileStream(strFullName, FileMode.Open, FileAccess.Read)
            sr = New StreamReader(fs)
        Catch ex As FileNotFoundException
            strValue = "File Not Found:" & strFullName
            F_LoadSettingsFile = False
            Exit Function
        Catch ex As NullReferenceException
            F_LoadSettingsFile = False
            Exit Function
        Catch ex As IOException
            F_LoadSettingsFile = False
            Exit Function
        Catch ex As UnauthorizedAccessException
            F_LoadSettingsFile = False
            Exit Function
        End Try
        n = 0
        ' n is only an exit flag. Every exit actually happens through Exit Do, either at the end
        ' of the file or on a read error.
        Do Until n = 1
            Try
                ' A read error stops the loop but keeps the keys read so far. The method still
                ' finishes the global updates and returns True.
                strValue = sr.ReadLine()
            Catch ex As Exception
                strValue = ""
                n = 1
                Exit Do
            End Try
            ' ReadLine gives Nothing only at the end of the file. A blank line is read as a line
            ' with no key, so the keys after it still load.
            If strValue Is Nothing Then
                ' A zero-byte file reaches this point on the first read, so g_defaultSettings
                ' stays 1. A file holding only a blank line clears it instead.
                strValue = ""
                n = 1
                Exit Do
            End If
            Try
                ' Each parse step has its own guard, so a bad line yields empty strings and is
                ' then skipped rather than ending the load.
                strType = F_GetType(strValue)
            Catch ex As Exception
                strType = ""
            End Try
            Try
                strData = F_GetValue(strValue)
            Catch ex As Exception
                strData = ""
            End Try

            ' Cleared for every line read, even one whose key matches nothing below.
            VBG.g_defaultSettings = 0
            ' Keys are compared exactly and case-sensitively. Unknown keys are ignored, and when a
            ' key appears twice, the later line wins. Values are stored untrimmed, so "Cores= 4"
            ' stores " 4".
            If strType = "LogFile" Then
                s_LogFile = strData
            ElseIf strType = "LogEnable" Then
                s_LogEnable = strData
            ElseIf strType = "TraceEnable" Then
                s_TraceEnable = strData
            ElseIf strType = "FileName" Then
                s_FileName = strData
            ElseIf strType = "DestinationFile" Then
                s_DestinationFile = strData
            ElseIf strType = "AuxFileName" Then
                s_AuxFileName = strData
            ElseIf strType = "WorkingDirectory" Then
                s_WorkingDirectory = strData
            ElseIf strType = "ReportFile" Then
                s_ReportFile = strData
            ElseIf strType = "PickFile" Then
                s_PickFile = strData
            ElseIf strType = "CashLetter" Then
                s_CashLetter = strData
            ElseIf strType = "Bundle" Then
                s_Bundle = strData
            ElseIf strType = "Item" Then
                s_Item = strData
            ElseIf strType = "Record" Then
                s_Record = strData
            ElseIf strType = "Field" Then
                s_Field = strData
            ElseIf strType = "Occurrence" Then
                s_Occurrence = strData
            ElseIf strType = "SetInputData" Then
                s_SetInputData = strData
            ElseIf strType = "ReturnCodeData" Then
                s_ReturnCodeData = strData
            ElseIf strType = "DestinationRouting" Then
                s_DestinationRouting = strData
            ElseIf strType = "CreatorRouting" Then
                s_CreatorRouting = strData
            ElseIf strType = "CreatorDate" Then
                s_CreatorDate = strData
            ElseIf strType = "FileSetIndex" Then
                s_FileSetIndex = strData
            ElseIf strType = "SortStartItem" Then
                s_SortStartItem = strData
            ElseIf strType = "RouteSortOrder" Then
                s_RouteSortOrder = strData
            ElseIf strType = "AccountSortOrder" Then
                s_AccountSortOrder = strData
            ElseIf strType = "CheckSortOrder" Then
                s_CheckSortOrder = strData
            ElseIf strType = "AmountSortOrder" Then
                s_AmountSortOrder = strData
            ElseIf strType = "Sequence" Then
                s_Sequence = strData
            ElseIf strType = "nUp" Then
                s_nUp = strData
            ElseIf strType = "AccountNumber" Then
                s_AccountNumber = strData
            ElseIf strType = "CashLetterID" Then
                s_CashLetterID = strData
            ElseIf strType = "SourceRec61Version" Then
                s_SourceRec61Version = strData
            ElseIf strType = "DestRec61Version" Then
                s_DestRec61Version = strData
            ElseIf strType = "SourceRec68Version" Then
                s_SourceRec68Version = strData
            ElseIf strType = "DestRec68Version" Then
                s_DestRec68Version = strData
            ElseIf strType = "Cores" Then
                s_Cores = strData
            ElseIf strType = "FederalFormat" Then
                s_FederalFormat = strData
            ElseIf strType = "Encoding" Then
                s_Encoding = strData
            ElseIf strType = "ByteOrder" Then
                s_ByteOrder = strData
            ElseIf strType = "TIFFByteOrder" Then
                s_TIFFByteOrder = strData
            ElseIf strType = "VerifyIRDMode" Then
                s_VerifyIRDMode = strData
            ElseIf strType = "EnableLogging" Then
                s_EnableLogging = strData
            ElseIf strType = "ConvertImages" Then
                s_ConvertImages = strData
            ElseIf strType = "ConvertNonABAtoCredit" Then
                s_ConvertNonABAtoCredit = strData
            ElseIf strType = "RepairImages" Then
                s_RepairImages = strData
            ElseIf strType = "RepairMaxImageSize" Then
                s_RepairMaxImageSize = strData
            ElseIf strType = "RepairThreshold" Then
                s_RepairThreshold = strData
            ElseIf strType = "BundleLimit" Then
                s_BundleLimit = strData
            ElseIf strType = "X9Viewer" Then
                s_strX9Viewer = strData
            ElseIf strType = "XMLViewer" Then
                s_strXMLViewer = strData
            ElseIf strType = "TextViewer" Then
                s_strTextViewer = strData
            ElseIf strType = "EndorseBankName" Then
                s_EndorseBankName = strData
            ElseIf strType = "EndorseBankRouting" Then
                s_EndorseBankRouting = strData
            ElseIf strType = "EndorseDAN" Then
                s_EndorseDAN = strData
            ElseIf strType = "EndorseDepositName" Then
                s_EndorseDepositName = strData
            ElseIf strType = "EndorseFontStyle" Then
                s_EndorseFontStyle = strData
            ElseIf strType = "EndorseDrawingOptions" Then
                s_EndorseDrawingOptions = strData
            ElseIf strType = "BankEndorse" Then
                s_BankEndorse = strData
            ElseIf strType = "EndorseHeight" Then
                s_EndorseHeight = strData
            ElseIf strType = "EndorseWidth" Then
                s_EndorseWidth = strData
            ElseIf strType = "EndorseBottom" Then
                s_EndorseBottom = strData
            ElseIf strType = "EndorseRight" Then
                s_EndorseRight = strData
            ElseIf strType = "IncludeMicrOnCreditImage" Then
                s_IncludeMicrOnCreditImage = strData
            ElseIf strType = "UpdateCreditImage" Then
                s_UpdateCreditImage = strData
            ElseIf strType = "IncludeCreditItemInTotal" Then
                s_IncludeCreditItemInTotal = strData
            ElseIf strType = "IncludeCreditAmountInTotal" Then
                s_IncludeCreditAmountInTotal = strData
            ElseIf strType = "IncludeCreditImageInTotal" Then
                s_IncludeCreditImageInTotal = strData
            ElseIf strType = "CreditRouting" Then
                s_CreditRouting = strData
            ElseIf strType = "CreditAccountName" Then
                s_CreditAccountName = strData
            ElseIf strType = "IncludeRecord26" Then
                s_IncludeRecord26 = strData
            ElseIf strType = "IncludeRecord28" Then
                s_IncludeRecord28 = strData
            ElseIf strType = "CreditFrontImagePath" Then
                s_CreditFrontImagePath = strData
            ElseIf strType = "CreditRearImagePath" Then
                s_CreditRearImagePath = strData
            End If
        Loop

        ' Applies the same global updates as F_LoadSettings, so a caller that loads a chosen file
        ' directly still updates the log settings and the working directory.
        If Not s_WorkingDirectory = "" Then
            ' An empty WorkingDirectory value leaves the existing global working directory
            ' unchanged rather than clearing it.
            VBG.g_ax9workingDir = s_WorkingDirectory
        End If
        VBG.g_LogFile = s_LogFile
        If s_LogEnable = "No" Then
            VBG.g_LogEnable = False
        Else
            VBG.g_LogEnable = True
        End If
        If s_TraceEnable = "No" Then
            VBG.g_TraceEnable = False
        Else
            VBG.g_TraceEnable = True
        End If

        ' The reader is closed before the underlying stream. fs.Close is then called on a stream
        ' the reader has already closed.
        sr.Close()
        fs.Close()
        ' True means the file was opened and read to its end or to the first read error. It does
        ' not mean that any key was recognised.
        F_LoadSettingsFile = True
    End Function
End Class
