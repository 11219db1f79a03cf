' Handles start-up and shutdown of the main form. The constructor runs MainLogic, which prepares
' the per-user application-data folder and the preset dialogs. It then either runs a command-line
' job through CLM or loads settings for interactive use, fills the controls, shows a splash screen
' and builds the recent-presets list. On shutdown, FormClosing and Dispose refuse to close while
' g_nActiveOperation is not ACT_NONE. Otherwise Dispose saves settings once and releases
' components.
#Region "Imports"

Imports Microsoft.Win32
Imports System.IO
Imports MelsaRia.X9Lib.X9Lib
Imports X9Tools.MelsaRia.Tools.Extensions

'*******************************************************************************

#End Region
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " VBx9tools.Net - X9Tools.Net Main Form Code "
    Private ax9obj As New Global.MelsaRia.X9Lib.X9Lib
    ''' <summary>
    ''' Field initializers run in declaration order, so VBG exists before FIO and CLM are built. FIO
    ''' and CLM share this same globals object.
    ''' </summary>
    Private VBG As New vbax9globals
    Private FIO As New VBAX9FileIO(VBG)

    Private g_strVersionNumber As String = StringEx.TrimVersion(Application.ProductVersion)
    Private g_strHelpPath As String = Application.StartupPath & "\X9ToolsHelp.chm"
    Private CLM As New CommandLineMode(ax9obj, VBG, FIO)

    ''' <summary>
    ''' Compared against ACT_NONE, ACT_TEST, ACT_CONVERT and ACT_GENERAL by the closing code. Any
    ''' value other than ACT_NONE blocks shutdown.
    ''' </summary>
    Private g_nActiveOperation As Integer = 0
    Private g_nActiveOperationResult As Integer = 0

    ''' <summary>
    ''' Set to 1 in MainLogic and cleared after the save in Dispose, so a repeated Dispose call does
    ''' not save settings again.
    ''' </summary>
    Private g_nSaveINIFlag As Integer = 0
    '   License Flags
    Private g_nAMPLibLicenseFlag As Integer = 0
    Private g_nActiveLicenseFlag As Integer = 0
    Private g_nActiveHelpEnable As Integer = 1
    ''' <summary>
    ''' Replaced in MainLogic by the per-user application-data folder.
    ''' </summary>
    Private g_strPresetsDirectory As String = "c:\Program Files\melsaria\X9Tools\bin"
    Private g_strPresetsFilename As String = ""

    Private g_ofdSelectSourceDialog As New OpenFileDialog
    Private g_sfdSelectDestinationDialog As New SaveFileDialog
    Private g_SavePresetDialog As New SaveFileDialog
    Private g_LoadPresetDialog As New OpenFileDialog
#End Region
    Sub New()
        MyBase.New()
        Try
            ' Exceptions are logged and swallowed, so the form object still exists even if
            ' start-up stopped partway, possibly before InitializeComponent ran.
            MainLogic()
        Catch ex As Exception
            VBG.logMessage("Error in main logic. " & ex.Message)
        End Try

    End Sub
    Public Sub MainLogic()
        Dim nAppPath As String
        Dim nIndex As Integer
        Dim nArgs As Array

        Dim splash As New SplashDialog
        nArgs = Environment.GetCommandLineArgs
        nAppPath = nArgs(0)
        ' Finds the last backslash of the program path. For "C:\app\x9tools.exe" the index is 6,
        ' and the fallback below keeps "C:\app\".
        nIndex = nAppPath.LastIndexOf("\")

        ' Stays 0 while the start-up mode is being decided.
        VBG.g_GUIMode = 0
        g_nSaveINIFlag = 1

        VBG.g_originalDir = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        VBG.g_originalDir = VBG.g_originalDir & "\MelsaRia\X9Tools"
        If (VBG.g_originalDir = "") Then
            If (nIndex > 0) Then
                VBG.g_originalDir = nAppPath.Substring(0, nIndex + 1)
            Else
                VBG.g_originalDir = ""
            End If
        End If
        ' The folder is created only when there are no arguments, so command-line runs do not
        ' create it.
        If (nArgs.Length = 1 And Not Directory.Exists(VBG.g_originalDir)) Then
            Directory.CreateDirectory(VBG.g_originalDir)
        End If

        ' Both preset dialogs open in the per-user folder chosen above.
        g_LoadPresetDialog.InitialDirectory = VBG.g_originalDir
        g_SavePresetDialog.InitialDirectory = VBG.g_originalDir

        g_strPresetsDirectory = VBG.g_originalDir
        g_strPresetsFilename = ""

        VBG.g_ax9workingDir = ""
        VBG.g_AlternateINI = ""

        InitializeComponent() ' Initialize class
        ''
        ''   Check to see if command line is used to run program
        ''
        If (System.Environment.GetCommandLineArgs().Length > 1) Then
            ' The first user argument is checked against the four help spellings before any
            ' command-line processing.
            nAppPath = Environment.GetCommandLineArgs().GetValue(1)
            If ((nAppPath = "?") Or (nAppPath = "/?") Or (nAppPath = "-?") Or (nAppPath = "help")) Then

                MessageBox.Show("Syntax:" & vbCrLf &
                                "(<> denotes required parameters, [] denotes optional parameters)" & vbCrLf & vbCrLf &
                                "x9tools <""help"" or ""?"" or ""/?"" or ""-?"">" & vbCrLf &
                                " or " & vbCrLf &
                                "x9tools <function name> [source file [destination file]]" & vbCrLf & vbCrLf &
                                "Examples:" & vbCrLf &
                                "x9tools help" & vbCrLf &
                                "x9tools GetVersion" & vbCrLf &
                                "x9tools GetFileType c:\dir1\file1.937" & vbCrLf &
                                "x9tools ConvertFromNsf c:\dir1\file1.nsf c:\dir1\file2.937" & vbCrLf & vbCrLf &
                                "X9Tools V7.2.1" & vbCrLf &
                                "Copyright (c) 2006 - 2019 MelsaRia" & vbCrLf &
                                "www.melsaria.example", "X9Tools V 7.2.1.* Command Line Help")
                ' Exits with code 0 after the help box, so no command is run and no window
                ' appears.
                Environment.Exit(0)
            End If
            CLM.F_RunCommandLineMode()


            ' Only a nonzero g_GUIMode after F_RunCommandLineMode lets start-up go on to the GUI
            ' steps below. A zero value ends the process with code 5000.
            If (VBG.g_GUIMode = 0) Then
                VBG.logMessage("Error with command line")
                Environment.Exit(5000)
            End If
        Else    ''   GUI Mode
            Dim tmpStr As String
            ' A settings load failure ends the process with code 5000 before any window is shown.
            If (Not FIO.F_LoadSettings()) Then
                VBG.logMessage("Error loading x9tools.ini")
                Environment.Exit(5000)
            End If
            Dim tmpDate As Date
            Dim tmpTime As Date

            tmpDate = Today()
            tmpTime = TimeOfDay()
            ' Writes a bracketed date and time stamp that opens this session's log entries.
            tmpStr = "[" & tmpDate.ToShortDateString & " " & tmpTime.ToLongTimeString & "]  "
            VBG.logMessage(tmpStr)

            tmpStr = "No command line options - entering GUI operation."
            VBG.logMessage(tmpStr)
        End If

        ' Set to 1 on every path that reaches here, which allows Dispose to save settings later.
        VBG.g_GUIMode = 1       '  Gui mode

        ' Must follow InitializeComponent, because it writes loaded settings into the controls.
        F_LoadSettingsToGUI()   '   Load Initial Settings

        splash.Show()
        ' Blocks the calling thread for about 2 seconds while the splash is visible.
        WaitUpTo30Seconds(2)
        splash.Hide()
        splash.Dispose()
        CreateAppTitleBar("")

        ' Built last, after settings and the title bar, on the same per-user folder as the preset
        ' dialogs.
        g_PresetsList = New PresetsList("X9Tools", VBG.g_originalDir, MenuRecentListPresets, 9)

    End Sub

#Region "System Wait"

    ''' <summary>
    ''' Busy-waits on DateAndTime.Timer, which counts seconds since midnight. Requests above 30 are
    ''' clamped, so 45 becomes 30. Near midnight the Timer wraps to zero and the target might never
    ''' be reached, so after 11:59:29 PM the wait is skipped entirely.
    ''' </summary>
    Public Sub WaitUpTo30Seconds(ByVal nSecondCount As Integer)
        Dim t As Double
        Dim nCount As Integer

        nCount = nSecondCount
        If (nCount > 30) Then
            nCount = 30
        End If
        ' Don't try this after 11:59 p.m.
        If TimeOfDay < #11:59:29 PM# Then
            ' Set t to current time in seconds + nCount.
            t = DateAndTime.Timer + nCount
            ' Wait until the current time is greater than t.
            Do
            Loop Until DateAndTime.Timer >= t
        End If
    End Sub

#End Region

#Region " Close Main Form "
    ''' <summary>
    ''' Dispose cannot refuse a close, so the close box is refused here while an operation is
    ''' active, with File > Exit's message.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling keeps the form open, and MenuExit_Click then gives the user the Exit message.
        If (g_nActiveOperation <> ACT_NONE) Then
            e.Cancel = True
            MenuExit_Click(sender, e)
        End If
    End Sub
    ''
    ''   X9Tools Close button or forced system close now shuts down the program
    ''
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        '
        '   Check for case where user cancels before operation completes. 
        '   If Operation not done then Cancel Operation, otherwise Exit is allowed
        '
        If (g_nActiveOperation <> ACT_NONE) Then
            ' While an operation is active, settings are not saved and the base Dispose does not
            ' run. Disposal only goes ahead once g_nActiveOperation is ACT_NONE.
            If (g_nActiveOperation = ACT_TEST) Then
                ' Each active operation type gets its own message. Any other nonzero value shows
                ' nothing but still skips saving and disposal.
                MessageBox.Show("There is a test operation in progress. Use Cancel Current Operation under the File menu and then try again.", "X9Tools Exit", MessageBoxButtons.OK, MessageBoxIcon.Question)
            ElseIf (g_nActiveOperation = ACT_CONVERT) Then
                MessageBox.Show("There is a conversion operation in progress. Use Cancel Current Operation under the File menu and then try again.", "X9Tools Exit", MessageBoxButtons.OK, MessageBoxIcon.Question)
            ElseIf (g_nActiveOperation = ACT_GENERAL) Then
                MessageBox.Show("There is an operation in progress. Use Cancel Current Operation under the File menu and then try again.", "X9Tools Exit", MessageBoxButtons.OK, MessageBoxIcon.Question)
            End If
        Else
            '
            '   Save application settings
            '   
            If (VBG.g_GUIMode > 0) Then
                ' GUI settings are saved before the general settings, and only in GUI mode.
                If (g_nSaveINIFlag > 0) Then
                    F_SaveGUISettings()
                    F_SaveSettings()
                    g_nSaveINIFlag = 0
                End If
            End If

            ' Component disposal happens only on an explicit dispose, not during finalization.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End If
    End Sub
#End Region


End Class
