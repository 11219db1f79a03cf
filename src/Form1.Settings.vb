' Moves settings both ways between the form's controls, the string fields on FIO and the ax9obj
' object, and keeps ax9obj in step as the user edits. F_SaveSettings first copies the boxes,
' combos and check states into FIO as text, then calls FIO.F_SaveSettings. Flags are stored as
' "Yes"/"No", and combo and radio choices as integer strings. F_LoadSettingsToGUI does the
' reverse: it fills the controls from FIO, pushes the restored values into ax9obj and ends with
' F_CreditSettingsToLib. The TextChanged handlers copy each edited box into the matching ax9obj
' property, most of them also resetting g_nActiveOperationResult to 0, and the browse buttons fill
' those boxes through a file dialog.
#Region "Imports"

Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports MelsaRia
Imports MelsaRia.X9Lib

#End Region

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies the current control values into FIO's string fields and does nothing else;
    ''' F_SaveSettings calls it just before FIO.F_SaveSettings so that FIO holds what is on screen.
    ''' Every value, numeric ones included, is stored as text, so no box is validated here.
    ''' </summary>
    Public Sub F_SaveGUISettings()
        FIO.s_FileName = Me.T_FileName.Text
        FIO.s_DestinationFile = Me.T_NewDestFileName.Text
        FIO.s_AuxFileName = Me.T_AuxFileName.Text
        FIO.s_WorkingDirectory = Me.T_SourceDir.Text
        FIO.s_ReportFile = Me.T_ReportFile.Text
        FIO.s_PickFile = Me.T_PickFile.Text
        FIO.s_CashLetter = Me.T_CashLetter.Text
        FIO.s_Bundle = Me.T_Bundle.Text
        FIO.s_Item = Me.T_Item.Text
        FIO.s_Record = Me.T_Record.Text
        FIO.s_Field = Me.T_Field.Text
        FIO.s_Occurrence = Me.T_Occurrence.Text
        FIO.s_SetInputData = Me.T_SetInputData.Text
        FIO.s_ReturnCodeData = Me.T_ReturnCodeData.Text
        FIO.s_DestinationRouting = Me.T_DestinationRouting.Text
        FIO.s_CreatorRouting = Me.T_CreatorRouting.Text
        FIO.s_CreatorDate = Me.T_CreatorDate.Text
        FIO.s_FileSetIndex = Me.T_FileSetIndex.Text
        FIO.s_SortStartItem = Me.T_SortStartItem.Text
        FIO.s_Sequence = Me.T_Sequence.Text
        FIO.s_nUp = Me.T_nUp.Text
        FIO.s_AccountNumber = Me.T_AccountNumber.Text
        FIO.s_CashLetterID = Me.T_CashLetterID.Text

        FIO.s_SourceRec61Version = Me.T_SourceRec61Version.Text
        FIO.s_DestRec61Version = Me.T_DestRec61Version.Text
        FIO.s_SourceRec68Version = Me.T_SourceRec68Version.Text
        FIO.s_DestRec68Version = Me.T_DestRec68Version.Text
        FIO.s_Cores = Me.T_Cores.Text
        ' The format, encoding and byte-order combos are saved by their displayed Text rather than
        ' by index, and the loader restores them the same way.
        FIO.s_FederalFormat = Me.C_FederalFormat.Text
        FIO.s_Encoding = Me.C_Encoding.Text
        FIO.s_ByteOrder = Me.C_ByteOrder.Text
        FIO.s_TIFFByteOrder = Me.C_TIFFByteOrder.Text
        FIO.s_RepairMaxImageSize = Me.T_MaxImageSize.Text
        FIO.s_RepairThreshold = Me.T_RepairThresh.Text
        FIO.s_BundleLimit = Me.T_BundleLimit.Text

        ' The viewer paths come from the VBG globals, not from any control, so they pass through
        ' save and load unchanged.
        FIO.s_strTextViewer = VBG.g_strTextViewer
        FIO.s_strX9Viewer = VBG.g_strX9Viewer
        FIO.s_strXMLViewer = VBG.g_strXMLViewer

        FIO.s_EndorseBankName = Me.T_EndorseBankName.Text
        FIO.s_EndorseBankRouting = Me.T_EndorseBankRouting.Text
        FIO.s_EndorseDAN = Me.T_EndorseDAN.Text
        FIO.s_EndorseDepositName = Me.T_EndorseDepositName.Text
        FIO.s_EndorseFontStyle = Me.T_EndorseFontStyle.Text
        FIO.s_EndorseDrawingOptions = Me.T_EndorseDrawingOptions.Text
        FIO.s_EndorseHeight = Me.T_EndorseHeight.Text
        FIO.s_EndorseWidth = Me.T_EndorseWidth.Text
        FIO.s_EndorseBottom = Me.T_EndorseBottom.Text
        FIO.s_EndorseRight = Me.T_EndorseRight.Text
        Dim nBankEndorse As Integer

        ' save sort order and bank endorse parameters 

        nBankEndorse = CB_Route.SelectedIndex - 1
        ' Each sort combo stores its SelectedIndex minus one, so the first entry saves as "-1" and
        ' the second as "0"; the loader adds the one back. With nothing selected (index -1) the
        ' saved text is "-2". nBankEndorse is only a scratch integer in this part.
        FIO.s_RouteSortOrder = String.Format("{0}", nBankEndorse)
        nBankEndorse = CB_Account.SelectedIndex - 1
        FIO.s_AccountSortOrder = String.Format("{0}", nBankEndorse)
        nBankEndorse = CB_Check.SelectedIndex - 1
        FIO.s_CheckSortOrder = String.Format("{0}", nBankEndorse)
        nBankEndorse = CB_Amount.SelectedIndex - 1
        FIO.s_AmountSortOrder = String.Format("{0}", nBankEndorse)

        ' The endorsement radios map to 0 through 4 in the order tested. If none is checked the
        ' value falls back to 0, the same as the deposit radio, and the loader also uses 0 for any
        ' unknown number.
        If RB_Deposit.Checked = True Then
            nBankEndorse = 0
        ElseIf RB_Bank.Checked = True Then
            nBankEndorse = 1
        ElseIf RB_BOFD.Checked = True Then
            nBankEndorse = 2
        ElseIf RB_HorizontalBoxEndorse.Checked = True Then
            nBankEndorse = 3
        ElseIf RB_VerticalBoxEndorse.Checked = True Then
            nBankEndorse = 4
        Else
            nBankEndorse = 0
        End If

        FIO.s_BankEndorse = String.Format("{0}", nBankEndorse)

        ' save verify IRD mode 
        If B_VerifyIRDMode.Checked = True Then
            ' Flags are saved as exactly "Yes" or "No", which are the forms the loader recognises.
            FIO.s_VerifyIRDMode = "Yes"
        Else
            FIO.s_VerifyIRDMode = "No"
        End If
        If B_ConvertImages.Checked = True Then
            FIO.s_ConvertImages = "Yes"
        Else
            FIO.s_ConvertImages = "No"
        End If
        If B_RepairImages.Checked = True Then
            FIO.s_RepairImages = "Yes"
        Else
            FIO.s_RepairImages = "No"
        End If
        If B_ConvertNonABAtoCredit.Checked = True Then
            FIO.s_ConvertNonABAtoCredit = "Yes"
        Else
            FIO.s_ConvertNonABAtoCredit = "No"
        End If
        If B_Include28.Checked = True Then
            FIO.s_IncludeRecord28 = "Yes"
        Else
            FIO.s_IncludeRecord28 = "No"
        End If
        If B_Include26.Checked = True Then
            FIO.s_IncludeRecord26 = "Yes"
        Else
            FIO.s_IncludeRecord26 = "No"
        End If
        If B_IncludeCreditAmount.Checked = True Then
            FIO.s_IncludeCreditAmountInTotal = "Yes"
        Else
            FIO.s_IncludeCreditAmountInTotal = "No"
        End If
        If B_IncludeCreditItem.Checked = True Then
            FIO.s_IncludeCreditItemInTotal = "Yes"
        Else
            FIO.s_IncludeCreditItemInTotal = "No"
        End If
        If B_IncludeCreditImage.Checked = True Then
            FIO.s_IncludeCreditImageInTotal = "Yes"
        Else
            FIO.s_IncludeCreditImageInTotal = "No"
        End If
        If B_IncludeMicrOnCredit.Checked = True Then
            FIO.s_IncludeMicrOnCreditImage = "Yes"
        Else
            FIO.s_IncludeMicrOnCreditImage = "No"
        End If
        If B_UpdateCreditImage.Checked = True Then
            FIO.s_UpdateCreditImage = "Yes"
        Else
            FIO.s_UpdateCreditImage = "No"
        End If
        FIO.s_CreditRouting = Me.T_CreditRouting.Text
        FIO.s_CreditAccountName = Me.T_CreditAccountName.Text
        FIO.s_CreditFrontImagePath = Me.T_CreditFrontImage.Text
        FIO.s_CreditRearImagePath = Me.T_CreditRearImage.Text
    End Sub

    ' Save most recently used X9 file and working directory
    Public Sub F_SaveSettings()

        ' The order matters: FIO has to be refreshed from the controls before FIO.F_SaveSettings
        ' runs, or it would hold the values from the last load or save.
        F_SaveGUISettings()
        FIO.F_SaveSettings()
    End Sub    'F_SaveSettings

    ' load user settings from the last run
    Public Function F_LoadSettingsToGUI() As Boolean
        ' Expects FIO to already hold the saved values. Assigning a box's Text raises its
        ' TextChanged handler only when the text actually changes, so the explicit ax9obj
        ' assignments further down are what make ax9obj match the restored boxes. Always returns
        ' True, because every parse failure falls back to a default instead of failing.
        Dim nTemp As Integer = 0

        ' display saved user settings on the X9 Tools gui
        Me.T_FileName.Text = FIO.s_FileName
        Me.T_AuxFileName.Text = FIO.s_AuxFileName
        Me.T_NewDestFileName.Text = FIO.s_DestinationFile
        Me.T_ReportFile.Text = FIO.s_ReportFile
        Me.T_PickFile.Text = FIO.s_PickFile
        Me.T_SourceDir.Text = FIO.s_WorkingDirectory
        Me.T_CashLetter.Text = FIO.s_CashLetter
        Me.T_Bundle.Text = FIO.s_Bundle
        Me.T_Item.Text = FIO.s_Item
        Me.T_Record.Text = FIO.s_Record
        Me.T_Field.Text = FIO.s_Field
        Me.T_Occurrence.Text = FIO.s_Occurrence
        Me.T_SetInputData.Text = FIO.s_SetInputData
        Me.T_ReturnCodeData.Text = FIO.s_ReturnCodeData
        Me.T_DestinationRouting.Text = FIO.s_DestinationRouting
        Me.T_CreatorRouting.Text = FIO.s_CreatorRouting
        Me.T_CreatorDate.Text = FIO.s_CreatorDate
        Me.T_FileSetIndex.Text = FIO.s_FileSetIndex
        Me.T_SortStartItem.Text = FIO.s_SortStartItem
        Me.T_Sequence.Text = FIO.s_Sequence
        Me.T_nUp.Text = FIO.s_nUp
        Me.T_AccountNumber.Text = FIO.s_AccountNumber
        Me.T_CashLetterID.Text = FIO.s_CashLetterID
        Me.T_SourceRec61Version.Text = FIO.s_SourceRec61Version
        Me.T_DestRec61Version.Text = FIO.s_DestRec61Version
        Me.T_SourceRec68Version.Text = FIO.s_SourceRec68Version
        Me.T_DestRec68Version.Text = FIO.s_DestRec68Version
        Me.T_Cores.Text = FIO.s_Cores
        Me.C_FederalFormat.Text = FIO.s_FederalFormat
        Me.C_Encoding.Text = FIO.s_Encoding
        Me.C_ByteOrder.Text = FIO.s_ByteOrder
        Me.C_TIFFByteOrder.Text = FIO.s_TIFFByteOrder

        Me.T_MaxImageSize.Text = FIO.s_RepairMaxImageSize
        Me.T_RepairThresh.Text = FIO.s_RepairThreshold
        Me.T_BundleLimit.Text = FIO.s_BundleLimit
        VBG.g_strX9Viewer = FIO.s_strX9Viewer
        VBG.g_strXMLViewer = FIO.s_strXMLViewer
        VBG.g_strTextViewer = FIO.s_strTextViewer

        Me.T_EndorseBankName.Text = FIO.s_EndorseBankName
        Me.T_EndorseBankRouting.Text = FIO.s_EndorseBankRouting
        Me.T_EndorseDAN.Text = FIO.s_EndorseDAN
        Me.T_EndorseDepositName.Text = FIO.s_EndorseDepositName
        Me.T_EndorseFontStyle.Text = FIO.s_EndorseFontStyle
        Me.T_EndorseDrawingOptions.Text = FIO.s_EndorseDrawingOptions
        Me.T_EndorseHeight.Text = FIO.s_EndorseHeight
        Me.T_EndorseWidth.Text = FIO.s_EndorseWidth
        Me.T_EndorseBottom.Text = FIO.s_EndorseBottom
        Me.T_EndorseRight.Text = FIO.s_EndorseRight
        Me.T_CreditRouting.Text = FIO.s_CreditRouting
        Me.T_CreditAccountName.Text = FIO.s_CreditAccountName
        Me.T_CreditFrontImage.Text = FIO.s_CreditFrontImagePath
        Me.T_CreditRearImage.Text = FIO.s_CreditRearImagePath
        ' These seven credit flags are compared after upper-casing against "YES" or "TRUE", so
        ' "yes", "True" and "true" all check the box; anything else, including an empty string,
        ' clears it.
        If (FIO.s_IncludeRecord26.ToUpper = "YES") Or (FIO.s_IncludeRecord26.ToUpper = "TRUE") Then
            B_Include26.Checked = True
        Else
            B_Include26.Checked = False
        End If
        If (FIO.s_IncludeRecord28.ToUpper = "YES") Or (FIO.s_IncludeRecord28.ToUpper = "TRUE") Then
            B_Include28.Checked = True
        Else
            B_Include28.Checked = False
        End If
        If (FIO.s_UpdateCreditImage.ToUpper = "YES") Or (FIO.s_UpdateCreditImage.ToUpper = "TRUE") Then
            B_UpdateCreditImage.Checked = True
        Else
            B_UpdateCreditImage.Checked = False
        End If
        If (FIO.s_IncludeMicrOnCreditImage.ToUpper = "YES") Or (FIO.s_IncludeMicrOnCreditImage.ToUpper = "TRUE") Then
            B_IncludeMicrOnCredit.Checked = True
        Else
            B_IncludeMicrOnCredit.Checked = False
        End If
        If (FIO.s_IncludeCreditAmountInTotal.ToUpper = "YES") Or (FIO.s_IncludeCreditAmountInTotal.ToUpper = "TRUE") Then
            B_IncludeCreditAmount.Checked = True
        Else
            B_IncludeCreditAmount.Checked = False
        End If
        If (FIO.s_IncludeCreditItemInTotal.ToUpper = "YES") Or (FIO.s_IncludeCreditItemInTotal.ToUpper = "TRUE") Then
            B_IncludeCreditItem.Checked = True
        Else
            B_IncludeCreditItem.Checked = False
        End If
        If (FIO.s_IncludeCreditImageInTotal.ToUpper = "YES") Or (FIO.s_IncludeCreditImageInTotal.ToUpper = "TRUE") Then
            B_IncludeCreditImage.Checked = True
        Else
            B_IncludeCreditImage.Checked = False
        End If
        ' A saved sort order becomes a combo index again by adding one: "-1" selects the first
        ' entry and "0" the second. Text that is not an integer gives 0 and so selects the second
        ' entry.
        Try
            nTemp = Integer.Parse(FIO.s_RouteSortOrder)
        Catch ex As System.FormatException
            nTemp = 0
        End Try
        Me.CB_Route.SelectedIndex = nTemp + 1

        Try
            nTemp = Integer.Parse(FIO.s_AccountSortOrder)
        Catch ex As System.FormatException
            nTemp = 0
        End Try
        Me.CB_Account.SelectedIndex = nTemp + 1

        Try
            nTemp = Integer.Parse(FIO.s_CheckSortOrder)
        Catch ex As System.FormatException
            nTemp = 0
        End Try
        Me.CB_Check.SelectedIndex = nTemp + 1

        Try
            nTemp = Integer.Parse(FIO.s_AmountSortOrder)
        Catch ex As System.FormatException
            nTemp = 0
        End Try
        Me.CB_Amount.SelectedIndex = nTemp + 1


        ' Unparseable text gives 0, which selects the deposit radio below.
        Try
            nTemp = Integer.Parse(FIO.s_BankEndorse)
        Catch ex As System.FormatException
            nTemp = 0
        End Try

        ' All five radios are cleared first so that exactly one ends up checked, whatever state
        ' the form was in before.
        RB_Deposit.Checked = False
        RB_Bank.Checked = False
        RB_BOFD.Checked = False
        RB_HorizontalBoxEndorse.Checked = False
        RB_VerticalBoxEndorse.Checked = False
        If nTemp = 0 Then
            RB_Deposit.Checked = True
        ElseIf nTemp = 1 Then
            RB_Bank.Checked = True
        ElseIf nTemp = 2 Then
            RB_BOFD.Checked = True
        ElseIf nTemp = 3 Then
            RB_HorizontalBoxEndorse.Checked = True
        ElseIf nTemp = 4 Then
            RB_VerticalBoxEndorse.Checked = True

        Else
            RB_Deposit.Checked = True
        End If
        ' Unlike the credit flags above, these four are compared case-sensitively with "Yes", so a
        ' stored "yes" or "True" leaves the box unchecked.
        If FIO.s_VerifyIRDMode = "Yes" Then
            B_VerifyIRDMode.Checked = True
        Else
            B_VerifyIRDMode.Checked = False
        End If
        If FIO.s_ConvertImages = "Yes" Then
            B_ConvertImages.Checked = True
        Else
            B_ConvertImages.Checked = False
        End If
        If FIO.s_RepairImages = "Yes" Then
            B_RepairImages.Checked = True
        Else
            B_RepairImages.Checked = False
        End If
        If FIO.s_ConvertNonABAtoCredit = "Yes" Then
            B_ConvertNonABAtoCredit.Checked = True
        Else
            B_ConvertNonABAtoCredit.Checked = False
        End If

        ' The version boxes were just filled from FIO, so these read the restored values. An empty,
        ' non-numeric or out-of-range box gives 0.
        Try
            ax9obj.VersionSourceRecord61 = Integer.Parse(Me.T_SourceRec61Version.Text)
        Catch ex As System.Exception
            ax9obj.VersionSourceRecord61 = 0
        End Try
        Try
            ax9obj.VersionDestRecord61 = Int32.Parse(Me.T_DestRec61Version.Text)
        Catch ex As System.Exception
            ax9obj.VersionDestRecord61 = 0
        End Try
        Try
            ax9obj.VersionSourceRecord68 = Int32.Parse(Me.T_SourceRec68Version.Text)
        Catch ex As System.Exception
            ax9obj.VersionSourceRecord68 = 0
        End Try
        Try
            ax9obj.VersionDestRecord68 = Int32.Parse(Me.T_DestRec68Version.Text)
        Catch ex As System.Exception
            ax9obj.VersionDestRecord68 = 0
        End Try

        ' An empty box or one out of the Integer range makes Convert.ToInt32 throw, so the defaults
        ' apply: 300 items, threshold 6, size 140000. The same defaults are used in the TextChanged
        ' handlers, so keep them in step.
        Try
            ax9obj.MaxBundleItems = System.Convert.ToInt32(Me.T_BundleLimit.Text)
        Catch ex As System.Exception
            ax9obj.MaxBundleItems = 300
        End Try
        Try
            ax9obj.RepairThreshold = System.Convert.ToInt32(Me.T_RepairThresh.Text)
        Catch ex As System.Exception
            ax9obj.RepairThreshold = 6
        End Try
        Try
            ax9obj.MaxImageSize = System.Convert.ToInt32(Me.T_MaxImageSize.Text)
        Catch ex As System.Exception
            ax9obj.MaxImageSize = 140000
        End Try

        ' The paths and identifiers go into ax9obj straight from the boxes just filled, which
        ' matches what their TextChanged handlers set.
        ax9obj.WorkingDirectory = Me.T_SourceDir.Text
        ax9obj.DestinationFile = Me.T_NewDestFileName.Text
        ax9obj.PickFile = Me.T_PickFile.Text
        ax9obj.ReportFile = Me.T_ReportFile.Text
        ax9obj.AuxillaryFile = Me.T_AuxFileName.Text
        ax9obj.AccountNumber = Me.T_AccountNumber.Text
        ax9obj.CashLetterID = Me.T_CashLetterID.Text
        ax9obj.CreatorRouting = Me.T_CreatorRouting.Text
        ax9obj.DestinationRouting = Me.T_DestinationRouting.Text
        ax9obj.CreatorDate = Me.T_CreatorDate.Text

        ' The logging switches come from the VBG globals, not from a control on this form.
        ax9obj.EnableLogging = VBG.g_LogEnable
        ax9obj.EnableVerboseLogging = VBG.g_TraceEnable
        ' F_CreditSettingsToLib reads the credit check boxes and text boxes, so it has to run
        ' after those controls are restored above.
        F_CreditSettingsToLib()

        Return True
    End Function    ' load user settings from the last run

    ''' <summary>
    ''' Hands the credit boxes to ax9obj: at load, and before each conversion that adds a credit.
    ''' </summary>
    Private Sub F_CreditSettingsToLib()
        ' Check box states are passed as Booleans, and the credit routing and account name as raw
        ' text, with no parsing.
        ax9obj.Add26ForCredit = B_Include26.Checked
        ax9obj.Add28ForCredit = B_Include28.Checked
        ax9obj.DepositorName = T_CreditAccountName.Text
        ax9obj.DepositorRouting = T_CreditRouting.Text
        ax9obj.IncludeMicrOnCreditImage = B_IncludeMicrOnCredit.Checked
        ax9obj.UpdateCreditImage = B_UpdateCreditImage.Checked

        ' A checked box sets the scheme to TotalBundle, an unchecked one back to None.
        If B_IncludeCreditAmount.Checked = True Then
            ax9obj.CreditAmountTotalScheme = X9TotalingScheme.TotalBundle
        Else
            ax9obj.CreditAmountTotalScheme = X9TotalingScheme.None
        End If

        If B_IncludeCreditItem.Checked = True Then
            ax9obj.CreditItemTotalScheme = X9TotalingScheme.TotalBundle
        Else
            ax9obj.CreditItemTotalScheme = X9TotalingScheme.None
        End If

        If B_IncludeCreditImage.Checked = True Then
            ax9obj.CreditImageTotalScheme = X9TotalingScheme.TotalBundle
        Else
            ax9obj.CreditImageTotalScheme = X9TotalingScheme.None
        End If

    End Sub


    Private Sub T_ReportFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_ReportFile.TextChanged
        ' Each edit resets g_nActiveOperationResult to 0 before the new path reaches ax9obj. The
        ' browse button below also ends up here, because setting the box's Text raises this
        ' handler.
        g_nActiveOperationResult = 0
        ax9obj.ReportFile = Me.T_ReportFile.Text
    End Sub


    Private Sub T_PickFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_PickFile.TextChanged
        g_nActiveOperationResult = 0
        ax9obj.PickFile = Me.T_PickFile.Text
    End Sub

    Private Sub T_NewDestFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_NewDestFileName.TextChanged

        g_nActiveOperationResult = 0
        ax9obj.DestinationFile = Me.T_NewDestFileName.Text
    End Sub    ' text changed

    Private Sub T_AuxFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_AuxFileName.TextChanged
        g_nActiveOperationResult = 0
        ax9obj.AuxillaryFile = T_AuxFileName.Text
    End Sub


    ''' <summary>
    ''' Lets the user pick the report file. CheckFileExists is off, so a name that does not exist
    ''' yet is accepted. A chosen name goes into T_ReportFile, whose TextChanged handler passes it
    ''' to ax9obj, and Cancel leaves the box as it was.
    ''' </summary>
    Private Sub ReportFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportFile.Click
        Dim fileDialog As New OpenFileDialog
        Dim dialogDir As String = ""
        Try

            ' Path.GetDirectoryName throws on some malformed paths, and the catch turns that into
            ' an empty folder so the dialog opens at its default location. For a root-only path it
            ' returns Nothing, which also leaves the default.
            dialogDir = Path.GetDirectoryName(Me.T_ReportFile.Text)

        Catch ex As Exception
            dialogDir = ""
        End Try

        fileDialog.Title = "Open"

        fileDialog.Filter = "All Files|*.*"


        fileDialog.InitialDirectory = dialogDir
        fileDialog.CheckFileExists = False
        g_nActiveOperationResult = 0

        If (fileDialog.ShowDialog() = DialogResult.OK) Then
            Me.T_ReportFile.Text = fileDialog.FileName
        End If

    End Sub

    ''' <summary>
    ''' Uses the same browse logic as ReportFile_Click, aimed at T_PickFile and, through its
    ''' TextChanged handler, at ax9obj.PickFile.
    ''' </summary>
    Private Sub PickFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PickFile.Click
        Dim fileDialog As New OpenFileDialog
        Dim dialogDir As String = ""
        Try

            dialogDir = Path.GetDirectoryName(Me.T_PickFile.Text)

        Catch ex As Exception
            dialogDir = ""
        End Try

        fileDialog.Title = "Open"

        fileDialog.Filter = "All Files|*.*"


        fileDialog.InitialDirectory = dialogDir
        fileDialog.CheckFileExists = False
        g_nActiveOperationResult = 0

        If (fileDialog.ShowDialog() = DialogResult.OK) Then
            Me.T_PickFile.Text = fileDialog.FileName
        End If

    End Sub
    ' sets the bundle limit option 
    ' bundle limit set by application or defaults to 300 items in the bundle
    Private Sub T_BundleLimit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_BundleLimit.TextChanged
        ' Runs on each keystroke, so partial input is applied as it is typed. For example, typing
        ' 250 into an empty box sets 2, then 25, then 250, and the empty box before that sets 300.
        Dim s As String
        Dim inValue As Integer
        s = Me.T_BundleLimit.Text
        g_nActiveOperationResult = 0

        Try
            inValue = System.Convert.ToInt32(s)
        Catch ex As System.Exception
            inValue = 300  ' default bundle limit
        End Try
        ax9obj.MaxBundleItems = inValue
    End Sub


    ''' <summary>
    ''' Non-numeric or out-of-range text, including an empty box, sets threshold 6.
    ''' </summary>
    Private Sub T_RepairThresh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_RepairThresh.TextChanged
        ' As with the bundle limit, partial input is applied as typed: clearing the box and typing
        ' 12 sets 6, then 1, then 12.
        Dim s As String
        Dim inValue As Integer
        s = Me.T_RepairThresh.Text
        g_nActiveOperationResult = 0

        Try
            inValue = System.Convert.ToInt32(s)
        Catch ex As System.Exception
            inValue = 6  ' default repair threshold
        End Try
        ax9obj.RepairThreshold = inValue
    End Sub

    ''' <summary>
    ''' Non-numeric or out-of-range text, including an empty box, sets 140000.
    ''' </summary>
    Private Sub T_MaxImageSize_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_MaxImageSize.TextChanged
        Dim s As String

        Dim inValue As Integer
        s = Me.T_MaxImageSize.Text
        g_nActiveOperationResult = 0

        Try

            ' Convert.ToInt32 accepts a leading sign and surrounding spaces, so " -5 " is passed
            ' on as -5, while a lone "-" throws and gives 140000.
            inValue = System.Convert.ToInt32(s)
        Catch ex As System.Exception

            inValue = 140000 ' default repair value
        End Try
        ax9obj.MaxImageSize = inValue
    End Sub

    Private Sub T_CashLetterID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_CashLetterID.TextChanged
        g_nActiveOperationResult = 0
        ax9obj.CashLetterID = Me.T_CashLetterID.Text
    End Sub

    Private Sub T_CreatorRouting_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_CreatorRouting.TextChanged
        g_nActiveOperationResult = 0
        ax9obj.CreatorRouting = Me.T_CreatorRouting.Text
    End Sub

    Private Sub T_Sequence_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_Sequence.TextChanged
        g_nActiveOperationResult = 0
        ' The sequence text is passed on as a string, with no numeric parsing.
        ax9obj.SequenceNumber = Me.T_Sequence.Text
    End Sub

    Private Sub T_CreatorDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_CreatorDate.TextChanged
        g_nActiveOperationResult = 0
        ax9obj.CreatorDate = Me.T_CreatorDate.Text
    End Sub

    Private Sub T_DestinationRouting_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_DestinationRouting.TextChanged
        ' Copies the routing text into ax9obj as typed.
        ax9obj.DestinationRouting = Me.T_DestinationRouting.Text
    End Sub

    ''' <summary>
    ''' Looks for the program folder first at the fixed path, then at the same folder under the root
    ''' of the drive the application started from. If neither exists, it shows a message and stops.
    ''' </summary>
    Private Sub MenuLicenseManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        g_nActiveOperationResult = 0

        Dim sProgramDirectory As String = "C:\Program Files\MelsaRia\License Manager"
        Dim command As String

        If Not Directory.Exists(sProgramDirectory) Then
            ' GetPathRoot returns the drive root with its trailing backslash, for example "D:\",
            ' so the appended relative path needs no separator.
            sProgramDirectory = System.IO.Path.GetPathRoot(Application.StartupPath.ToString)
            sProgramDirectory += "Program Files\MelsaRia\License Manager"
            If Not Directory.Exists(sProgramDirectory) Then
                MessageBox.Show("The License Manager application was not found.", "Run License Manager")
                Return
            End If
        End If

        ' The executable name is appended to the folder with a trailing space and no arguments.
        command = sProgramDirectory & "\licmgr.exe" & " "

        Try
            ' Shell starts the program and returns without waiting, so the restart notice appears
            ' while the other program is still open. A missing executable raises an exception, and
            ' the catch shows the not-available message instead.
            Shell(command, AppWinStyle.NormalFocus)
            MessageBox.Show("If a feature license was added with the License Manager, please restart X9 Tools for full product usage.", "Activate License", _
                           MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Catch ex As Exception
            MessageBox.Show("The License Manager application was not available.", "Run License Manager")
        End Try

    End Sub

End Class
