Option Explicit On 

Imports Microsoft.Win32.Registry
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Const values are substituted at compile time wherever they are used. Because this one is
    ''' Private, only this assembly depends on it.
    ''' </summary>
    Private Const APP_NAME As String = "X9 Tools"

    ''' <summary>
    ''' These are Public so code outside the form can test an operation code. ACT_NONE is 0, which
    ''' is also the value of any Integer field never assigned, so an unset operation field reads as
    ''' ACT_NONE. Keep the four values distinct.
    ''' </summary>
    Public Const ACT_NONE As Integer = 0
    ''' <summary>
    ''' Public Const values are copied into the calling code when it is compiled, so another
    ''' assembly that compares against ACT_TEST, ACT_CONVERT or ACT_GENERAL keeps the old number
    ''' until it is rebuilt after any change to these values.
    ''' </summary>
    Public Const ACT_TEST As Integer = 1
    Public Const ACT_CONVERT As Integer = 2
    Public Const ACT_GENERAL As Integer = 3

    ''' <summary>
    ''' Each WithEvents field lets methods that declare Handles on it receive its events; assigning
    ''' a different control to the field moves those handlers to the new control, and assigning
    ''' Nothing detaches them. Until a control is assigned, the field is Nothing and any member
    ''' access on it throws NullReferenceException.
    ''' </summary>
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    ''' <summary>
    ''' A GroupBox only draws a captioned frame around the controls placed in it and has no value of
    ''' its own to read.
    ''' </summary>
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents B_ConvertFromMal As System.Windows.Forms.Button
    Friend WithEvents B_ConvertToMal As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents MergeBundle As System.Windows.Forms.Button
    Friend WithEvents Merge As System.Windows.Forms.Button
    Friend WithEvents MergeCL As System.Windows.Forms.Button
    Friend WithEvents MergeList As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A TabPage is shown only while it is in a TabControl's TabPages collection; controls on a
    ''' page that is not selected still exist and keep their values.
    ''' </summary>
    Friend WithEvents TP_Annotate As System.Windows.Forms.TabPage
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents T_EndorseDepositName As System.Windows.Forms.TextBox
    Friend WithEvents T_EndorseDAN As System.Windows.Forms.TextBox
    Friend WithEvents T_EndorseBankName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Routing and account digits kept as text keep their leading zeros, which a numeric conversion
    ''' drops: "012345678" converted to Integer becomes 12345678.
    ''' </summary>
    Friend WithEvents T_EndorseBankRouting As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents B_Endorse937 As System.Windows.Forms.Button
    ''' <summary>
    ''' These endorsement position and size boxes hold free text. Code that reads them as numbers
    ''' must handle empty or non-numeric input, since converting either to Integer throws.
    ''' </summary>
    Friend WithEvents T_EndorseRight As System.Windows.Forms.TextBox
    Friend WithEvents T_EndorseBottom As System.Windows.Forms.TextBox
    Friend WithEvents T_EndorseWidth As System.Windows.Forms.TextBox
    Friend WithEvents T_EndorseHeight As System.Windows.Forms.TextBox
    Friend WithEvents T_EndorseDrawingOptions As System.Windows.Forms.TextBox
    Friend WithEvents T_EndorseFontStyle As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' With AutoCheck on, which is the default, radio buttons clear each other only among siblings
    ''' of the same parent control, so RB_BOFD, RB_Bank and RB_Deposit form one exclusive choice
    ''' only while they share a container.
    ''' </summary>
    Friend WithEvents RB_BOFD As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Bank As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Deposit As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents B_SortMicrFields As System.Windows.Forms.Button
    ''' <summary>
    ''' A ComboBox with nothing chosen has SelectedIndex -1 and SelectedItem Nothing, so code that
    ''' reads these four boxes must test for that before using the choice.
    ''' </summary>
    Friend WithEvents CB_Amount As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Check As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Account As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Route As System.Windows.Forms.ComboBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents B_SortDetectDups As System.Windows.Forms.Button
    Friend WithEvents B_SortDupsNoAmount As System.Windows.Forms.Button
    ''' <summary>
    ''' These two form a second radio-button pair; one of them can be checked together with one of
    ''' RB_BOFD, RB_Bank or RB_Deposit only if the two groups sit in different parent containers.
    ''' </summary>
    Friend WithEvents RB_VerticalBoxEndorse As System.Windows.Forms.RadioButton
    Friend WithEvents RB_HorizontalBoxEndorse As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A ToolStripMenuItem raises Click when chosen; its Checked state flips on a click only when
    ''' CheckOnClick is set.
    ''' </summary>
    Friend WithEvents MenuViewDestinationWithPickList As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The start item is typed as text. An empty box fails numeric conversion rather than reading
    ''' as 0.
    ''' </summary>
    Friend WithEvents T_SortStartItem As System.Windows.Forms.TextBox
    Friend WithEvents LicenseAvailabilityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label53 As System.Windows.Forms.Label
    ''' <summary>
    ''' Record version numbers are kept as text, and comparing two strings with = goes character by
    ''' character, so "1" and "01" are unequal even though both convert to the same Integer.
    ''' </summary>
    Friend WithEvents T_DestRec68Version As System.Windows.Forms.TextBox
    Friend WithEvents T_SourceRec68Version As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents LicenseMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Checked reads True for the Checked state and, when ThreeState is enabled, also for
    ''' Indeterminate, so CheckState is the property to test wherever the third state must be told
    ''' apart.
    ''' </summary>
    Friend WithEvents B_IncludeCreditAmount As System.Windows.Forms.CheckBox
    Friend WithEvents B_IncludeCreditImage As System.Windows.Forms.CheckBox
    Friend WithEvents B_IncludeCreditItem As System.Windows.Forms.CheckBox
    Friend WithEvents B_Include26 As System.Windows.Forms.CheckBox
    Friend WithEvents B_UpdateCreditImage As System.Windows.Forms.CheckBox
    Friend WithEvents B_IncludeMicrOnCredit As System.Windows.Forms.CheckBox
    Friend WithEvents B_Include28 As System.Windows.Forms.CheckBox
    Friend WithEvents T_CreditRouting As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents T_CreditAccountName As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents btnCreditRearImage As System.Windows.Forms.Button
    Friend WithEvents btnCreditImage As System.Windows.Forms.Button
    ''' <summary>
    ''' Image paths are plain text; a relative path given to file APIs resolves against the
    ''' process's current directory, not against T_SourceDir, unless code combines the two.
    ''' </summary>
    Friend WithEvents T_CreditRearImage As System.Windows.Forms.TextBox
    Friend WithEvents T_CreditFrontImage As System.Windows.Forms.TextBox
    Friend WithEvents btnConvertWithCredit As System.Windows.Forms.Button
    ''' <summary>
    ''' Declared with no type, so this field is Object and every use of it is late bound. It
    ''' compiles only while Option Strict is off for the project.
    ''' </summary>
    Dim LicAvailability
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Fields from here to End Region belong to the Windows Forms designer, which rewrites this
    ''' section when the form is edited. Hand changes made here may be lost.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents WorkingDirectory As System.Windows.Forms.Button
    Friend WithEvents FileName As System.Windows.Forms.Button
    Friend WithEvents AuxFileName As System.Windows.Forms.Button
    Friend WithEvents Prepend937 As System.Windows.Forms.Button
    Friend WithEvents PrependCSV As System.Windows.Forms.Button
    Friend WithEvents ConvertToCSVSit As System.Windows.Forms.Button
    Friend WithEvents ConvertToCSVBlob As System.Windows.Forms.Button
    Friend WithEvents ConvertFromCSV As System.Windows.Forms.Button
    Friend WithEvents ConvertToNSFSit As System.Windows.Forms.Button
    Friend WithEvents ConvertToNSFBlob As System.Windows.Forms.Button
    Friend WithEvents ConvertFromNSF As System.Windows.Forms.Button
    Friend WithEvents ConvertFrom937 As System.Windows.Forms.Button
    Friend WithEvents ConvertTo180 As System.Windows.Forms.Button
    Friend WithEvents SelectItem937 As System.Windows.Forms.Button
    Friend WithEvents SelectItemCSV As System.Windows.Forms.Button
    Friend WithEvents SelectList937 As System.Windows.Forms.Button
    Friend WithEvents SelectListCSV As System.Windows.Forms.Button
    Friend WithEvents FindPick937 As System.Windows.Forms.Button
    Friend WithEvents WriteReturn As System.Windows.Forms.Button
    Friend WithEvents WriteReturnItem As System.Windows.Forms.Button
    Friend WithEvents WriteReturnFindList As System.Windows.Forms.Button
    Friend WithEvents Balance As System.Windows.Forms.Button
    Friend WithEvents TestBalance As System.Windows.Forms.Button
    Friend WithEvents CutterSort As System.Windows.Forms.Button
    Friend WithEvents Sort As System.Windows.Forms.Button
    ''' <summary>
    ''' Inside Form1 the name Split refers to this Button field and hides the Split function of the
    ''' Visual Basic runtime, so string splitting in this class needs Strings.Split or the
    ''' String.Split method.
    ''' </summary>
    Friend WithEvents Split As System.Windows.Forms.Button
    Friend WithEvents SplitCashLetter As System.Windows.Forms.Button
    Friend WithEvents GetField As System.Windows.Forms.Button
    Friend WithEvents SetField As System.Windows.Forms.Button
    Friend WithEvents SetAllFields As System.Windows.Forms.Button
    Friend WithEvents ItemCopy As System.Windows.Forms.Button
    Friend WithEvents ItemDelete As System.Windows.Forms.Button
    Friend WithEvents ListCopy As System.Windows.Forms.Button
    Friend WithEvents ListDelete As System.Windows.Forms.Button
    Friend WithEvents TestAddDup As System.Windows.Forms.Button
    Friend WithEvents TestDup As System.Windows.Forms.Button
    Friend WithEvents TestPrintReady As System.Windows.Forms.Button
    Friend WithEvents TestExchangeReady As System.Windows.Forms.Button
    Friend WithEvents GetFileType As System.Windows.Forms.Button
    Friend WithEvents GetVersion As System.Windows.Forms.Button
    Friend WithEvents T_SourceDir As System.Windows.Forms.TextBox
    Friend WithEvents T_FileName As System.Windows.Forms.TextBox
    Friend WithEvents T_AuxFileName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' With the default DropDown style a user can type text that matches no list item, leaving Text
    ''' set while SelectedIndex stays -1, so reading Text and reading the selection can disagree.
    ''' </summary>
    Friend WithEvents C_ByteOrder As System.Windows.Forms.ComboBox
    Friend WithEvents C_TIFFByteOrder As System.Windows.Forms.ComboBox
    Friend WithEvents B_ConvertImages As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Converting these entries with CInt rounds a fractional value to the nearest even integer at
    ''' a tie, so "2.5" becomes 2 and "3.5" becomes 4, while Integer.Parse rejects both with
    ''' FormatException.
    ''' </summary>
    Friend WithEvents T_CashLetter As System.Windows.Forms.TextBox
    Friend WithEvents T_Bundle As System.Windows.Forms.TextBox
    Friend WithEvents T_Item As System.Windows.Forms.TextBox
    Friend WithEvents T_Field As System.Windows.Forms.TextBox
    Friend WithEvents T_Occurrence As System.Windows.Forms.TextBox
    Friend WithEvents T_ReturnCodeData As System.Windows.Forms.TextBox
    Friend WithEvents T_DestinationRouting As System.Windows.Forms.TextBox
    Friend WithEvents T_CreatorRouting As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A date typed here is text; converting it with CDate or Date.Parse follows the current
    ''' culture, so a day-month entry can be read as month-day on a machine with different regional
    ''' settings.
    ''' </summary>
    Friend WithEvents T_CreatorDate As System.Windows.Forms.TextBox
    Friend WithEvents T_FileSetIndex As System.Windows.Forms.TextBox
    Friend WithEvents T_Sequence As System.Windows.Forms.TextBox
    Friend WithEvents T_nUp As System.Windows.Forms.TextBox
    Friend WithEvents C_FederalFormat As System.Windows.Forms.ComboBox
    Friend WithEvents C_Encoding As System.Windows.Forms.ComboBox
    Friend WithEvents T_Record As System.Windows.Forms.TextBox
    Friend WithEvents T_SourceRec61Version As System.Windows.Forms.TextBox
    Friend WithEvents T_DestRec61Version As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents B_ConvertNonABAtoCredit As System.Windows.Forms.CheckBox
    Friend WithEvents B_VerifyIRDMode As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' A count typed here as 0 or as a negative number converts without error, so range checks are
    ''' needed in addition to the conversion check.
    ''' </summary>
    Friend WithEvents T_Cores As System.Windows.Forms.TextBox
    Friend WithEvents Verify937NsfBlob As System.Windows.Forms.Button
    ''' <summary>
    ''' TextChanged fires on every edit to these path boxes, including text assigned from code, so
    ''' any handler attached to them also runs for programmatic updates.
    ''' </summary>
    Friend WithEvents T_PickFile As System.Windows.Forms.TextBox
    Friend WithEvents T_ReportFile As System.Windows.Forms.TextBox
    Friend WithEvents T_DestinationFile As System.Windows.Forms.TextBox
    Friend WithEvents T_NewDestFileName As System.Windows.Forms.TextBox
    Friend WithEvents DestinationFile As System.Windows.Forms.Button
    Friend WithEvents B_RepairImages As System.Windows.Forms.CheckBox
    Friend WithEvents T_AccountNumber As System.Windows.Forms.TextBox
    Friend WithEvents LimitBundle As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' Size, threshold and limit values arrive here as text. Empty or non-numeric entries fail
    ''' Integer conversion, so they must be checked before use.
    ''' </summary>
    Friend WithEvents T_MaxImageSize As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents T_RepairThresh As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents T_BundleLimit As System.Windows.Forms.TextBox
    Friend WithEvents ReportFile As System.Windows.Forms.Button
    Friend WithEvents PickFile As System.Windows.Forms.Button
    ''' <summary>
    ''' MaxLength limits only typed or pasted input; text assigned from code can be longer, so a
    ''' value with a fixed width needs its own length check.
    ''' </summary>
    Friend WithEvents T_CashLetterID As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents T_SetInputData As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Like every button field here, this control's Click event reaches a method only through a
    ''' Handles clause on this field or an AddHandler call, and a Handles clause follows the field
    ''' if the control assigned to it is replaced.
    ''' </summary>
    Friend WithEvents SortBofD As System.Windows.Forms.Button


#End Region

End Class
