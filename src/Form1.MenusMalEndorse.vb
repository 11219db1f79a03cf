' Handles the main form's menu commands and the conversion and endorsement buttons, mostly by
' reading text boxes and handing the values to ax9obj or to an external viewer. Viewers are
' launched through Shell with quoted command lines, and the program paths come from fields on VBG.
' Presets move between the form, FIO and g_PresetsList, and the title bar follows the loaded file.
' Shared globals link the handlers: g_nActiveOperation decides whether Cancel and Exit act,
' g_nActiveOperationResult is set by the MAL conversions and checked by View Log, and
' g_nActiveHelpEnable gates right-click help on the buttons.
#Region "IMPORTS"
Imports System.IO
Imports X9Tools.AllMyPapers.Licensing
Imports MelsaRia
#End Region

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "MENU TOOLSTRIP"
#Region "HELP MENU"
#Region "ABOUT BOX"
    ''' <summary>
    ''' Fills four labels in the About dialog with the tool version, the library and COM versions,
    ''' the license name and the AMPLib state. strVerString is passed into each version call and
    ''' then rebuilt from the four integers, so only those integers reach the labels.
    ''' </summary>
    Private Sub MenuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpAbout.Click
        Dim strVerString As String = ""
        Dim iMajor As Int32, iMinor As Int32, iRelease As Int32, iInternal As Int32
        Dim strLicenseName As String = ""
        Dim iLicenseNumber As Int32, iLicenseYear As Int32, iLicenseMonth As Int32, iLicenseDay As Int32, iLicenseExpirationFlag As UInt32, lRetCode As Int32, iLicenseExpirationMode As Int32, iLicenseOptions As Int32

        Dim MyDlg As New AboutDialog
        strVerString = "X9 Tools " & g_strVersionNumber
        MyDlg.AboutX9ToolsVersion.Text = strVerString
        lRetCode = ax9obj.GetVersion(strVerString, iMajor, iMinor, iRelease, iInternal)
        strVerString = "AX9Lib Version " & Format(iMajor, "g") & "." & Format(iMinor, "g") & "." & Format(iRelease, "g") & "." & Format(iInternal, "g")
        MyDlg.AboutAx9LibVersion.Text = strVerString
        lRetCode = ax9obj.GetCOMVersion(strVerString, iMajor, iMinor, iRelease, iInternal)
        strVerString = "AX9Lib COM Version " & Format(iMajor, "g") & "." & Format(iMinor, "g") & "." & Format(iRelease, "g") & "." & Format(iInternal, "g")
        MyDlg.AboutCOMVersion.Text = strVerString
        ' The number and date values returned here are never displayed, and lRetCode is
        ' overwritten unchecked.
        lRetCode = ax9obj.GetLicense(strLicenseName, iLicenseNumber, iLicenseYear, iLicenseMonth, iLicenseDay)
        ' Both global flags are cleared first, so if GetLicenseEx throws, AMPLib is treated as
        ' unavailable below.
        g_nAMPLibLicenseFlag = 0
        g_nActiveLicenseFlag = 0
        Try
            ' Only an exception switches the label to "Free Version"; a non-zero return code still
            ' shows whatever name the call left.
            lRetCode = ax9obj.GetLicenseEx(strLicenseName, g_nActiveLicenseFlag, g_nAMPLibLicenseFlag, iLicenseExpirationFlag, iLicenseExpirationMode, iLicenseOptions)
        Catch
            strLicenseName = "Free Version"
        End Try
        strVerString = "License: " & strLicenseName
        MyDlg.AboutAx9LibLicense.Text = strVerString
        ' The AMPLib version is queried only when GetLicenseEx reported a positive AMPLib flag.
        If g_nAMPLibLicenseFlag > 0 Then
            lRetCode = ax9obj.GetAmpLibVersion(strVerString, iMajor, iMinor, iRelease, iInternal)
            strVerString = "AMPLib Version " & Format(iMajor, "g") & "." & Format(iMinor, "g") & "." & Format(iRelease, "g") & "." & Format(iInternal, "g")
        Else
            strVerString = "AMPLib Functions Are Not Available"
        End If
        MyDlg.AboutAMPLibLicense.Text = strVerString
        ' Show opens the dialog modelessly, so this handler returns while the dialog stays open.
        MyDlg.Show()
    End Sub
#End Region

#Region "CONTENTS"
    Private Sub MenuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpContents.Click
        ' Contents, Index and Search all open the same file at g_strHelpPath and differ only in
        ' the HelpNavigator they pass.
        Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.TableOfContents)
    End Sub
#End Region

#Region "INDEX"
    Private Sub MenuHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpIndex.Click
        Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.Index)
    End Sub
#End Region

#Region "SEARCH"
    Private Sub MenuHelpSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpSearch.Click
        ' Find is passed an empty search parameter, so the help viewer opens its search page with
        ' nothing filled in.
        Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.Find, "")
    End Sub
#End Region
#End Region
#End Region
#Region "MID TOOL STRIP"
    ''' <summary>
    ''' These three menu items reuse the same selection routines as the rest of the form, so the
    ''' menu and those routines stay in step.
    ''' </summary>
    Private Sub MenuSourceFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSourceFile.Click
        SelectSourceFilename()
    End Sub
    Private Sub MenuDestinationFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDestinationFile.Click
        SelectDestinationFilename()
    End Sub
    Private Sub MenuWorkingDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuWorkingDirectory.Click
        SelectWorkingDirectory()
    End Sub
#End Region
#Region "VIEW MENU"

#Region "VIEW LOG"
    ''' <summary>
    ''' Opens the log of the most recent conversion in the text viewer. It needs both a selected
    ''' source file and a non-zero g_nActiveOperationResult, which the MAL conversion buttons set
    ''' once their call returns.
    ''' </summary>
    Private Sub MenuViewLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuViewLog.Click
        Dim strCheck As String = ""
        Dim strFilename As String = ""
        Dim strCmdline As String = ""
        Dim strRootname As String = ""
        Dim strDir As String = ""

        strCheck = T_FileName.Text
        If strCheck.Length = 0 Then
            MessageBox.Show("A source file has not been selected.", "View Log")
            Return
        End If
        If g_nActiveOperationResult = 0 Then
            MessageBox.Show("There is no recent log file to view.", "View Log")
            Return
        End If
        strDir = T_SourceDir.Text
        If strDir.Length = 0 Then
            ' When no source directory is set, it is derived from the source path and written back
            ' to T_SourceDir, so later commands see the same folder. For example, C:\data\in.x9
            ' gives C:\data\Images.
            strDir = Path.GetDirectoryName(strCheck) & "\Images"
            T_SourceDir.Text() = strDir
        Else
            strDir = T_SourceDir.Text
        End If
        strRootname = Path.GetFileNameWithoutExtension(strCheck)
        ' The first guess drops the extension: C:\data\Images\in.log.
        strFilename = strDir & "\" & strRootname & ".log"

        ' If that log is missing, the full file name is tried next, giving
        ' C:\data\Images\in.x9.log. That second path is passed to the viewer without checking that
        ' it exists.
        If File.Exists(strFilename) = False Then
            strRootname = Path.GetFileName(strCheck)
            strFilename = strDir & "\" & strRootname & ".log"
        End If
        ' Both the program and the file are wrapped in double quotes so that paths with spaces
        ' stay single arguments. The mix of & and + is plain string concatenation here because
        ' every operand is a string.
        strCmdline = Chr(34) & VBG.g_strTextViewer & Chr(34) & " " + Chr(34) & strFilename & Chr(34)
        Try
            ' Wait is False, so Shell returns at once and the timeout of -1 has no effect. Shell
            ' throws when the program cannot be started, which is what the Catch reports.
            Shell(strCmdline, AppWinStyle.NormalFocus, False, -1)
        Catch ex As Exception
            MessageBox.Show("The log viewer application was not available.", "View Log")
        End Try
    End Sub
#End Region

#Region "VIEW SOURCE"
    ''' <summary>
    ''' Picks a viewer by the source file's extension, which must match exactly. ".tiff" or ".Csv",
    ''' for example, do not match a branch and go to the X9 viewer.
    ''' </summary>
    Private Sub MenuViewSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuViewSource.Click
        Dim strCmdLine As String
        Dim strExt As String = ""
        If T_FileName.Text.Length > 0 Then
            strExt = Path.GetExtension(T_FileName.Text)
            ' ".tif" and ".TIF" take this branch; extensions not matched below fall through to the
            ' X9 viewer.
            If strExt = ".tif" Or strExt = ".TIF" Then
                ' The TIFF is first shown through the Windows image viewer DLL at a fixed System32
                ' path. Here the file name is appended without quotes, unlike the other branches.
                strCmdLine = "rundll32.exe C:\WINDOWS\System32\shimgvw.dll,ImageView_Fullscreen " & T_FileName.Text
                Try
                    Shell(strCmdLine, AppWinStyle.NormalFocus, False, -1)
                Catch ex As Exception
                    ' Paint is tried only when launching rundll32 throws; if rundll32 starts but
                    ' cannot show the image, this fallback is not reached.
                    strCmdLine = Chr(34) & "MSPAINT.EXE" & Chr(34) & " " + Chr(34) & T_FileName.Text & Chr(34)
                    Try
                        Shell(strCmdLine, AppWinStyle.NormalFocus, False, -1)
                    Catch ex2 As Exception
                        MessageBox.Show("There was a problem viewing the source TIFF file.", "View TIFF Source")
                    End Try
                End Try
            ElseIf strExt = ".nsf" Or strExt = ".NSF" Then
                ' NSF and CSV sources are both opened in the configured text viewer; the two
                ' branches differ only in their error text.
                strCmdLine = Chr(34) & VBG.g_strTextViewer & Chr(34) & " " + Chr(34) & T_FileName.Text & Chr(34)
                Try
                    Shell(strCmdLine, AppWinStyle.NormalFocus, False, -1)
                Catch ex As Exception
                    MessageBox.Show("There was a problem accessing the source NSF file with the text viewer application.", "View NSF Source")
                End Try
            ElseIf strExt = ".CSV" Or strExt = ".csv" Then
                strCmdLine = Chr(34) & VBG.g_strTextViewer & Chr(34) & " " + Chr(34) & T_FileName.Text & Chr(34)
                Try
                    Shell(strCmdLine, AppWinStyle.NormalFocus, False, -1)
                Catch ex As Exception
                    MessageBox.Show("There was a problem accessing the source CSV file with the text viewer application.", "View CSV Source")
                End Try
            Else
                ' Every other extension is opened in the X9 viewer with the "-V 937" option placed
                ' before the quoted file name.
                strCmdLine = Chr(34) & VBG.g_strX9Viewer & Chr(34) & " -V 937" & " " + Chr(34) & T_FileName.Text & Chr(34)
                Try
                    Shell(strCmdLine, AppWinStyle.NormalFocus, False, -1)
                Catch ex As Exception
                    MessageBox.Show("The X9 Viewer application was not available.", "View X9.37 Source")
                End Try
            End If
        Else
            MessageBox.Show("A source file has not been selected.", "View X9.37 Source")
        End If
    End Sub
#End Region

#Region "VIEW DESTINATION"
    ''' <summary>
    ''' Opens the destination file in the X9 viewer with the same "-V 937" option used for sources.
    ''' </summary>
    Private Sub MenuViewDestination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuViewDestination.Click
        Dim strCmdLine As String

        If T_NewDestFileName.Text.Length > 0 Then
            strCmdLine = Chr(34) & VBG.g_strX9Viewer & Chr(34) & " -V 937" & " " + Chr(34) & T_NewDestFileName.Text & Chr(34)
            Try
                Shell(strCmdLine, AppWinStyle.NormalFocus, False, -1)
            Catch ex As Exception
                MessageBox.Show("The X9 Viewer application was not available.", "View X9.37 Destination")
            End Try
        Else
            MessageBox.Show("A destination file has not been selected.", "View X9.37 Destination")
        End If
    End Sub
#End Region

#Region "VIEW DESTINATION WITH PICK LIST"
    ''' <summary>
    ''' With a pick file set, the command becomes "viewer" -V 937 -P "pick.lst" "dest.x9". Without
    ''' one it is the same as plain View Destination.
    ''' </summary>
    Private Sub MenuViewDestinationWithPickList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuViewDestinationWithPickList.Click
        Dim strCmdLine As String
        If T_NewDestFileName.Text.Length > 0 Then
            If T_PickFile.Text.Length > 0 Then
                strCmdLine = Chr(34) & VBG.g_strX9Viewer & Chr(34) & " -V 937 -P " + Chr(34) & T_PickFile.Text & Chr(34) & " " + Chr(34) & T_NewDestFileName.Text & Chr(34)
            Else
                strCmdLine = Chr(34) & VBG.g_strX9Viewer & Chr(34) & " -V 937" & " " + Chr(34) & T_NewDestFileName.Text & Chr(34)
            End If
            Try
                Shell(strCmdLine, AppWinStyle.NormalFocus, False, -1)
            Catch ex As Exception
                MessageBox.Show("The X9 Viewer application was not available.", "View X9.37 Destination with Pick File")
            End Try
        Else
            MessageBox.Show("A destination file has not been selected.", "View X9.37 Destination with Pick File")
        End If
    End Sub
#End Region

#Region "VIEW PICK LIST"
    ''' <summary>
    ''' Opens a pick list in the text viewer. The dialog starts in VBG.g_ax9workingDir, and because
    ''' CheckFileExists is False, a typed name for a file that does not exist is still handed to the
    ''' viewer.
    ''' </summary>
    Private Sub MenuViewPickList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuViewPickList.Click
        Dim pickFileDlg As New OpenFileDialog
        Dim strPickFilename As String = ""
        Dim strCmdLine As String

        pickFileDlg.Title = "Select Pick List for Viewing"
        pickFileDlg.Filter = "List Files|*.lst|All Files|*.*"
        pickFileDlg.DefaultExt = "lst"
        pickFileDlg.InitialDirectory = VBG.g_ax9workingDir
        pickFileDlg.CheckFileExists = False
        If pickFileDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            strPickFilename = pickFileDlg.FileName
            strCmdLine = Chr(34) & VBG.g_strTextViewer & Chr(34) & " " + Chr(34) & strPickFilename & Chr(34)
            Try
                Shell(strCmdLine, AppWinStyle.NormalFocus, False, -1)
            Catch ex As Exception
                MessageBox.Show("The text viewer application was not available.", "View Pick List")
            End Try
        End If
    End Sub
#End Region

#Region "VIEW XML REPORT"
    ''' <summary>
    ''' Works like View Pick List, but filters for XML and launches VBG.g_strXMLViewer.
    ''' </summary>
    Private Sub MenuViewXMLReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuViewXMLReport.Click
        Dim xmlFileDlg As New OpenFileDialog
        Dim strXmlFilename As String = ""
        Dim strCmdLine As String

        xmlFileDlg.Title = "Select XML Report for Viewing"
        xmlFileDlg.Filter = "XML Files|*.xml|All Files|*.*"
        xmlFileDlg.DefaultExt = "xml"
        xmlFileDlg.InitialDirectory = VBG.g_ax9workingDir
        xmlFileDlg.CheckFileExists = False
        If xmlFileDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            strXmlFilename = xmlFileDlg.FileName
            strCmdLine = Chr(34) & VBG.g_strXMLViewer & Chr(34) & " " + Chr(34) & strXmlFilename & Chr(34)
            Try
                Shell(strCmdLine, AppWinStyle.NormalFocus, False, -1)
            Catch ex As Exception
                MessageBox.Show("The XML viewer application was not available.", "View XML Report")
            End Try
        End If
    End Sub
#End Region
#End Region
#Region "FILE MENU"

#Region "VIEW FILE SETUP"
    ''' <summary>
    ''' After OK, the logging and trace switches are read back from VBG into ax9obj, and
    ''' g_nSaveINIFlag is set to 1. Cancel leaves both ax9obj and the flag unchanged.
    ''' </summary>
    Private Sub MenuViewFileSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuViewFileSetup.Click
        Dim viewfilesetupDlg As New ViewFileSetupDialog
        viewfilesetupDlg.Init(VBG)
        If viewfilesetupDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ax9obj.EnableLogging = VBG.g_LogEnable
            ax9obj.EnableVerboseLogging = VBG.g_TraceEnable
            g_nSaveINIFlag = 1
        End If
    End Sub
#End Region

#Region "CANCEL CURRENT OPERATION"
    ''' <summary>
    ''' Cancellation is only requested: a Yes answer sets ax9obj.ProgressStatus to X9Cancel.
    ''' g_nActiveOperation is not changed, and nothing waits for the operation to stop.
    ''' </summary>
    Private Sub MenuCancelCurrentOp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCancelCurrentOp.Click
        Dim dlgResult As DialogResult = System.Windows.Forms.DialogResult.No

        ' If g_nActiveOperation holds a value other than the three named ones, no question is
        ' asked and dlgResult stays No, so nothing is cancelled.
        If g_nActiveOperation <> ACT_NONE Then
            If g_nActiveOperation = ACT_TEST Then
                dlgResult = MessageBox.Show("Do you want to cancel the test operation currently in progress?", "X9 Tools Cancel Operation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ElseIf g_nActiveOperation = ACT_CONVERT Then
                dlgResult = MessageBox.Show("Do you want to cancel the conversion operation currently in progress?", "X9 Tools Cancel Operation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ElseIf g_nActiveOperation = ACT_GENERAL Then
                dlgResult = MessageBox.Show("Do you want to cancel the operation currently in progress?", "X9 Tools Cancel Operation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If
            If dlgResult = System.Windows.Forms.DialogResult.Yes Then
                ax9obj.ProgressStatus = X9Lib.X9ProgressStatus.X9Cancel
            End If
        Else
            MessageBox.Show("There is no operation currently in progress. Press OK to continue.", "X9 Tools Cancel Operation", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub
#End Region

    ' Setting Menu

#Region "CLEAR LIST PRESETS"
    ''' <summary>
    ''' Empties the presets list and resets the title bar with an empty preset name.
    ''' </summary>
    Private Sub MenuClearListPresets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuClearListPresets.Click

        Me.Cursor = Cursors.WaitCursor
        g_PresetsList.RemoveAll()
        Me.Cursor = Cursors.Default
        CreateAppTitleBar("")

    End Sub
#End Region

#Region "LOAD PRESETS"
    ''' <summary>
    ''' Loads a presets file and pushes it into the controls. On failure the name is removed from
    ''' g_PresetsList, which drops a bad entry, and the GUI is left as it was.
    ''' </summary>
    Private Sub LoadPresets(ByVal strFilename As String)
        Dim strTitle As String = ""

        If Not FIO.F_LoadSettingsFile(strFilename) Then
            MessageBox.Show("There was a problem loading the presets file: " & strFilename, "X9 Tools Load Presets Error")
            g_PresetsList.Remove(strFilename)
            Exit Sub
        End If
        ' The name is added only after FIO has accepted the file, and before the settings are
        ' copied into the controls.
        g_PresetsList.Add(strFilename)

        F_LoadSettingsToGUI()

        ' The title uses the base name plus a trailing space, so C:\p\Daily.XPR gives "Daily ".
        strTitle = Path.GetFileNameWithoutExtension(strFilename) & " "
        CreateAppTitleBar(strTitle)

        Me.Invalidate()
    End Sub
#End Region

    ''' <summary>
    ''' Raised by g_PresetsList when one of its entries is chosen. It takes the same load path as
    ''' the menu but does not update g_strPresetsFilename or g_strPresetsDirectory.
    ''' </summary>
    Private Sub g_PresetsList_LoadPresetsFile(ByVal file_name As String) Handles g_PresetsList.LoadPresetsFile
        LoadPresets(file_name)
    End Sub

#Region "LOAD PRESETS MENU"
    ''' <summary>
    ''' Preloads the shared dialog with the last file name and directory. Cancelling clears
    ''' g_strPresetsFilename, so the next load or save dialog opens with no name filled in.
    ''' </summary>
    Private Sub MenuLoadPresets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuLoadPresets.Click
        Dim strFilename As String = ""

        g_LoadPresetDialog.FileName = g_strPresetsFilename
        g_LoadPresetDialog.InitialDirectory = g_strPresetsDirectory
        g_LoadPresetDialog.Title = "Load Presets File"
        g_LoadPresetDialog.Filter = "XPR Files|*.XPR|All Files|*.*"

        If g_LoadPresetDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            strFilename = g_LoadPresetDialog.FileName
        Else
            g_strPresetsFilename = ""
            Exit Sub
        End If

        ' This records the dialog's InitialDirectory property, which is the value set above, not
        ' the folder taken from the chosen file name.
        g_strPresetsDirectory = g_LoadPresetDialog.InitialDirectory
        g_strPresetsFilename = strFilename

        LoadPresets(strFilename)
    End Sub
#End Region

#Region "SAVE PRESETS MENU"
    ''' <summary>
    ''' Saves the current control values to a presets file. F_SaveGUISettings runs before
    ''' F_SaveSettingsFile, so the file holds what is on screen at the moment OK is pressed.
    ''' </summary>
    Private Sub MenuSavePresetsClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSavePresets.Click
        Dim strFilename As String = ""
        Dim strTitle As String = ""

        g_SavePresetDialog.FileName = g_strPresetsFilename
        g_SavePresetDialog.InitialDirectory = g_strPresetsDirectory
        g_SavePresetDialog.CheckFileExists = False
        g_SavePresetDialog.OverwritePrompt = True
        g_SavePresetDialog.Title = "Save Presets File"
        g_SavePresetDialog.Filter = "XPR Files|*.XPR|All Files|*.*"

        If g_SavePresetDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            strFilename = g_SavePresetDialog.FileName
        Else
            g_strPresetsFilename = ""
            Exit Sub
        End If

        g_strPresetsDirectory = g_SavePresetDialog.InitialDirectory
        g_strPresetsFilename = strFilename

        F_SaveGUISettings()

        ' If the save fails, the title and list are left unchanged, but g_strPresetsFilename
        ' already holds the new name.
        If Not FIO.F_SaveSettingsFile(strFilename) Then
            MessageBox.Show("There was a problem saving the presets file: " & strFilename, "X9 Tools Save Presets Error")
            Exit Sub
        End If

        strTitle = Path.GetFileNameWithoutExtension(strFilename) & " "
        CreateAppTitleBar(strTitle)

        ' The name is added to g_PresetsList only after a successful write.
        g_PresetsList.Add(strFilename)

    End Sub
#End Region

#Region "EXIT MENU"
    ''' <summary>
    ''' Exit is refused while g_nActiveOperation is not ACT_NONE; the user is told to cancel first.
    ''' </summary>
    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        If g_nActiveOperation <> ACT_NONE Then
            If g_nActiveOperation = ACT_TEST Then
                MessageBox.Show("There is a Test Ready Exchange operation in progress. Use Cancel Current Operation under the File menu and then try again.", "X9 Tools Exit", MessageBoxButtons.OK, MessageBoxIcon.Question)
            ElseIf g_nActiveOperation = ACT_CONVERT Then
                MessageBox.Show("There is a conversion operation in progress. Use Cancel Current Operation under the File menu and then try again.", "X9 Tools Exit", MessageBoxButtons.OK, MessageBoxIcon.Question)
            ElseIf g_nActiveOperation = ACT_GENERAL Then
                MessageBox.Show("There is an operation in progress. Use Cancel Current Operation under the File menu and then try again.", "X9 Tools Exit", MessageBoxButtons.OK, MessageBoxIcon.Question)
            End If
        Else
            ' After Dispose, End stops the program at once. No further Visual Basic code runs,
            ' including other forms' closing handlers.
            Me.Dispose(True)
            End
        End If
    End Sub
#End Region

#End Region
#Region "CONVERSION BUTTONS and ENDORSE"

#Region "TO MAL BUTTON"
    ''' <summary>
    ''' Converts the selected file with ax9obj.ConvertToMal while a wait cursor is shown.
    ''' g_nActiveOperationResult goes to 0 before the call and to 1 after it returns, whatever the
    ''' result, so View Log becomes available after a failed conversion too.
    ''' </summary>
    Private Sub B_ConvertToMal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_ConvertToMal.Click
        Dim lRetCode As Int32 = 0
        Dim strMessageSource As String = ""
        Dim strRetMessage As String = ""
        Dim strCheck As String = ""

        strCheck = T_FileName.Text
        If strCheck.Length > 0 Then
            g_nActiveOperationResult = 0
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            lRetCode = ax9obj.ConvertToMal(strCheck)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            If lRetCode = X9Lib.X9Result.X9_NO_ERROR Then
                MessageBox.Show("Completed successfully.", "Convert To Mal")
            Else
                ' A failure shows the numeric code followed by the library's text for it, for
                ' example "Returned with error = 5 - " and then that message.
                strMessageSource = String.Format("Returned with error = {0} - ", lRetCode)
                ax9obj.GetMessage(lRetCode, strRetMessage)
                MessageBox.Show(strMessageSource & strRetMessage, "Convert To Mal")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Convert To Mal")
        End If
    End Sub
#End Region

#Region "FROM MAL BUTTON"
    ''' <summary>
    ''' Same flow as Convert To Mal but calls ConvertFromMal. It sets g_nActiveOperationResult in
    ''' the same way.
    ''' </summary>
    Private Sub B_ConvertFromMal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_ConvertFromMal.Click
        Dim lRetCode As Int32 = 0
        Dim strMessageSource As String = ""
        Dim strRetMessage As String = ""
        Dim strCheck As String = ""

        strCheck = T_FileName.Text
        If strCheck.Length > 0 Then
            g_nActiveOperationResult = 0
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            lRetCode = ax9obj.ConvertFromMal(strCheck)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            If lRetCode = X9Lib.X9Result.X9_NO_ERROR Then
                MessageBox.Show("Completed successfully.", "Convert From Mal")
            Else
                strMessageSource = String.Format("Returned with error = {0} - ", lRetCode)
                ax9obj.GetMessage(lRetCode, strRetMessage)
                MessageBox.Show(strMessageSource & strRetMessage, "Convert From Mal")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Convert From Mal")
        End If
    End Sub
#End Region

#Region "MOUSE CLICK EVENTS"
    ''' <summary>
    ''' A right click opens help at the keyword that matches the button, but only while
    ''' g_nActiveHelpEnable is set.
    ''' </summary>
    Private Sub B_ConvertToMal_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_ConvertToMal.MouseDown
        If g_nActiveHelpEnable Then
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Convert To Mal")
            End If
        End If
    End Sub
    Private Sub B_ConvertFromMal_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_ConvertFromMal.MouseDown
        If g_nActiveHelpEnable Then
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Convert From Mal")
            End If
        End If
    End Sub
#End Region

#Region "B_Endorse937_Click"
    ''' <summary>
    ''' Endorses the selected file using the text fields and the chosen radio button. The For loop
    ''' runs exactly once, and its Exit For gives a silent early exit when no file is selected.
    ''' </summary>
    Private Sub B_Endorse937_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Endorse937.Click
        Dim strX9ValueString As String
        Dim lX9RtnValue As Long, lNumTimesToEndorse As Int32
        Dim dEndorseHeightValue As Double = 0.0#, dEndorseWidthValue As Double = 0.0#, dEndorseBottomValue As Double = 0.0#, dEndorseRightValue As Double = 0.0#, dTempStore As Double = 0.0#
        Dim strErrorDesc As String
        Dim strRetMessage As String
        Dim iEndorseTypeIndex As Integer

        Dim CheckFileName As String = ""
        Dim BankRouting As String = ""
        Dim BankName As String = ""
        Dim DAN As String = ""
        Dim DepositName As String = ""
        Dim fontStyle As String = ""
        Dim drawingOptions As String = ""

        ' ProgressStatus is reset to X9Continue before work starts, so an X9Cancel left by an
        ' earlier Cancel Current Operation does not carry into this run.
        ax9obj.ProgressStatus = X9Lib.X9ProgressStatus.X9Continue
        strErrorDesc = ""
        CheckFileName = ""
        BankRouting = ""
        BankName = ""
        DAN = ""
        DepositName = ""
        fontStyle = ""
        drawingOptions = ""
        iEndorseTypeIndex = 0
        For lNumTimesToEndorse = 0 To 0 Step 1
            ' get check image file name
            CheckFileName = T_FileName.Text
            If CheckFileName = "" Then
                Exit For
            End If

            BankRouting = T_EndorseBankRouting.Text
            BankName = T_EndorseBankName.Text
            DAN = T_EndorseDAN.Text
            DepositName = T_EndorseDepositName.Text
            fontStyle = T_EndorseFontStyle.Text
            drawingOptions = T_EndorseDrawingOptions.Text

            ' The radio buttons map to indexes 0 to 4 in the order Deposit, Bank, BOFD, horizontal
            ' box and vertical box. If none is checked, the index is 0, the same as Deposit.
            If RB_Deposit.Checked = True Then
                iEndorseTypeIndex = 0
            ElseIf RB_Bank.Checked = True Then
                iEndorseTypeIndex = 1
            ElseIf RB_BOFD.Checked = True Then
                iEndorseTypeIndex = 2
            ElseIf RB_HorizontalBoxEndorse.Checked = True Then
                iEndorseTypeIndex = 3
            ElseIf RB_VerticalBoxEndorse.Checked = True Then
                iEndorseTypeIndex = 4
            Else
                iEndorseTypeIndex = 0
            End If
            ' Options and then dimensions are sent to ax9obj before Endorse937, because Endorse937
            ' takes only the file and text values. Both setters' return codes are overwritten
            ' unchecked.
            lX9RtnValue = ax9obj.SetEndorseOptions(iEndorseTypeIndex, fontStyle, drawingOptions)
            ' Each of the four sizes follows the same rule: empty or unparsable text becomes 0.0.
            ' Double.Parse uses the current culture, so whether "1.5" or "1,5" parses depends on
            ' the machine's settings.
            strX9ValueString = T_EndorseHeight.Text
            If strX9ValueString.Length > 0 Then
                Try
                    dTempStore = Double.Parse(strX9ValueString)
                Catch ex As Exception
                    dTempStore = 0.0#
                End Try
            Else
                dTempStore = 0.0#
            End If
            dEndorseHeightValue = dTempStore
            strX9ValueString = T_EndorseWidth.Text
            If strX9ValueString.Length > 0 Then
                Try
                    dTempStore = Double.Parse(strX9ValueString)
                Catch ex As Exception
                    dTempStore = 0.0#
                End Try
            Else
                dTempStore = 0.0#
            End If
            dEndorseWidthValue = dTempStore
            strX9ValueString = T_EndorseRight.Text
            If strX9ValueString.Length > 0 Then
                Try
                    dTempStore = Double.Parse(strX9ValueString)
                Catch ex As Exception
                    dTempStore = 0.0#
                End Try
            Else
                dTempStore = 0.0#
            End If
            dEndorseRightValue = dTempStore
            strX9ValueString = T_EndorseBottom.Text
            If strX9ValueString.Length > 0 Then
                Try
                    dTempStore = Double.Parse(strX9ValueString)
                Catch ex As Exception
                    dTempStore = 0.0#
                End Try
            Else
                dTempStore = 0.0#
            End If
            dEndorseBottomValue = dTempStore
            ' The order of the arguments is width, height, right, bottom, which differs from the
            ' order the fields are read in (height, width, right, bottom).
            lX9RtnValue = ax9obj.SetEndorseDimensions(dEndorseWidthValue, dEndorseHeightValue, dEndorseRightValue, dEndorseBottomValue)
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            lX9RtnValue = ax9obj.Endorse937(CheckFileName, BankRouting, BankName, DAN, DepositName)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' Zero counts as success; any other code is shown with its text from GetMessage.
            If lX9RtnValue = 0 Then
                MessageBox.Show("Endorse937 successfully completed", APP_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                strErrorDesc = String.Format("Returned with error = {0} - ", lX9RtnValue)
                strRetMessage = ""
                ax9obj.GetMessage(lX9RtnValue, strRetMessage)
                MessageBox.Show(strErrorDesc & strRetMessage, "Endorse 9.37")
            End If
        Next
    End Sub
    ''' <summary>
    ''' A right click opens help at "Endorse 9.37" when help is enabled.
    ''' </summary>
    Private Sub B_Endorse937_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_Endorse937.MouseDown
        If g_nActiveHelpEnable Then
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Endorse 9.37")
            End If
        End If
    End Sub
#End Region

#End Region
#Region "RADIO BUTTONS"
#Region "RB DEPOSIT"
    ''' <summary>
    ''' The endorsement type is read from the radio buttons only when Endorse is clicked, so none of
    ''' these change handlers has to do anything.
    ''' </summary>
    Private Sub RB_Deposit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Deposit.CheckedChanged
    End Sub
#End Region
#Region "RB BANK"
    Private Sub RB_Bank_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Bank.CheckedChanged
    End Sub
#End Region
#Region "RB BOFD"
    Private Sub RB_BOFD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_BOFD.CheckedChanged
    End Sub
#End Region

#Region "RB HORIZONTAL BOX ENDORSE"
    Private Sub RB_HorizontalBoxEndorse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_HorizontalBoxEndorse.CheckedChanged

    End Sub
#End Region

#Region "RB VERTICAL BOX ENDORSE "
    Private Sub RB_VerticalBoxEndorse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_VerticalBoxEndorse.CheckedChanged
    End Sub
#End Region
#End Region

#Region "AMP"
    ''' <summary>
    ''' Empty handler: a change in T_Record triggers nothing here.
    ''' </summary>
    Private Sub T_Record_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_Record.TextChanged

    End Sub

#End Region

#Region "License availability"
    ''' <summary>
    ''' Asks ax9obj about license availability for the X9VIEWID product code, with lic starting at
    ''' Available. Only the returned description is shown; the result code is not checked.
    ''' </summary>
    Private Sub LicenseAvailabilityToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LicenseAvailabilityToolStripMenuItem.Click

        Try
            Dim lic As Int32 = AllMyPapers.Licensing.LicAvailability.Available
            Dim licDescription As String = ""

            Dim result As X9Lib.X9Result = ax9obj.GetLicenseAvailability(X9Lib.LicProductCode.X9VIEWID, lic, licDescription)

            MessageBox.Show(licDescription, "License Availability")
        Catch exc As Exception
            ' Any exception shows just its message, in a box with no title.
            MessageBox.Show(exc.Message)
        End Try

    End Sub

#End Region

#Region "License documents"
    ''' <summary>
    ''' Shows X9TOOLS_LICENSE.rtf from the application's startup folder in a modal RtfForm. A
    ''' missing or unreadable file is reported together with the exception text.
    ''' </summary>
    Private Sub LicenseMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LicenseMenuItem.Click
        Try

            Dim w As New RtfForm
            w.Text = "X9 Tools License"
            w.rtbText.LoadFile(Path.Combine(Application.StartupPath, "X9TOOLS_LICENSE.rtf"))
            w.ShowDialog()
        Catch exc As Exception
            MessageBox.Show("Unable to view license. " & exc.Message)
        End Try
    End Sub
#End Region


#Region "Credit image paths"
    ''' <summary>
    ''' The front and rear buttons share SelectCreditImage and differ only in the side passed and
    ''' the box they fill. An empty result leaves the current path unchanged.
    ''' </summary>
    Private Sub btnCreditImage_Click(sender As System.Object, e As System.EventArgs) Handles btnCreditImage.Click

        Dim file As String = SelectCreditImage("front")
        If file <> String.Empty Then
            T_CreditFrontImage.Text = file
        End If
    End Sub

    ''' <summary>
    ''' Same as the front button, but passes "rear" and fills T_CreditRearImage.
    ''' </summary>
    Private Sub btnCreditRearImage_Click(sender As System.Object, e As System.EventArgs) Handles btnCreditRearImage.Click

        Dim file As String = SelectCreditImage("rear")
        If file <> String.Empty Then
            T_CreditRearImage.Text = file
        End If
    End Sub
#End Region

End Class
