Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.WorkingDirectory = New System.Windows.Forms.Button()
        Me.FileName = New System.Windows.Forms.Button()
        Me.AuxFileName = New System.Windows.Forms.Button()
        Me.Prepend937 = New System.Windows.Forms.Button()
        Me.PrependCSV = New System.Windows.Forms.Button()
        Me.ConvertToCSVSit = New System.Windows.Forms.Button()
        Me.ConvertToCSVBlob = New System.Windows.Forms.Button()
        Me.ConvertFromCSV = New System.Windows.Forms.Button()
        Me.ConvertToNSFSit = New System.Windows.Forms.Button()
        Me.ConvertToNSFBlob = New System.Windows.Forms.Button()
        Me.ConvertFromNSF = New System.Windows.Forms.Button()
        Me.ConvertFrom937 = New System.Windows.Forms.Button()
        Me.ConvertTo180 = New System.Windows.Forms.Button()
        Me.SelectItem937 = New System.Windows.Forms.Button()
        Me.SelectItemCSV = New System.Windows.Forms.Button()
        Me.SelectList937 = New System.Windows.Forms.Button()
        Me.SelectListCSV = New System.Windows.Forms.Button()
        Me.FindPick937 = New System.Windows.Forms.Button()
        Me.WriteReturn = New System.Windows.Forms.Button()
        Me.WriteReturnItem = New System.Windows.Forms.Button()
        Me.WriteReturnFindList = New System.Windows.Forms.Button()
        Me.GetFileType = New System.Windows.Forms.Button()
        Me.Balance = New System.Windows.Forms.Button()
        Me.TestBalance = New System.Windows.Forms.Button()
        Me.CutterSort = New System.Windows.Forms.Button()
        Me.Sort = New System.Windows.Forms.Button()
        Me.Split = New System.Windows.Forms.Button()
        Me.SplitCashLetter = New System.Windows.Forms.Button()
        Me.GetField = New System.Windows.Forms.Button()
        Me.SetField = New System.Windows.Forms.Button()
        Me.SetAllFields = New System.Windows.Forms.Button()
        Me.ItemCopy = New System.Windows.Forms.Button()
        Me.ItemDelete = New System.Windows.Forms.Button()
        Me.ListCopy = New System.Windows.Forms.Button()
        Me.ListDelete = New System.Windows.Forms.Button()
        Me.TestAddDup = New System.Windows.Forms.Button()
        Me.TestDup = New System.Windows.Forms.Button()
        Me.TestPrintReady = New System.Windows.Forms.Button()
        Me.TestExchangeReady = New System.Windows.Forms.Button()
        Me.GetVersion = New System.Windows.Forms.Button()
        Me.T_SourceDir = New System.Windows.Forms.TextBox()
        Me.T_FileName = New System.Windows.Forms.TextBox()
        Me.T_AuxFileName = New System.Windows.Forms.TextBox()
        Me.T_CashLetter = New System.Windows.Forms.TextBox()
        Me.T_Bundle = New System.Windows.Forms.TextBox()
        Me.T_Item = New System.Windows.Forms.TextBox()
        Me.T_Record = New System.Windows.Forms.TextBox()
        Me.T_Field = New System.Windows.Forms.TextBox()
        Me.T_Occurrence = New System.Windows.Forms.TextBox()
        Me.T_ReturnCodeData = New System.Windows.Forms.TextBox()
        Me.T_DestinationRouting = New System.Windows.Forms.TextBox()
        Me.T_CreatorRouting = New System.Windows.Forms.TextBox()
        Me.T_CreatorDate = New System.Windows.Forms.TextBox()
        Me.T_FileSetIndex = New System.Windows.Forms.TextBox()
        Me.T_Sequence = New System.Windows.Forms.TextBox()
        Me.T_nUp = New System.Windows.Forms.TextBox()
        Me.T_SourceRec61Version = New System.Windows.Forms.TextBox()
        Me.T_DestRec61Version = New System.Windows.Forms.TextBox()
        Me.B_ConvertImages = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.C_FederalFormat = New System.Windows.Forms.ComboBox()
        Me.C_Encoding = New System.Windows.Forms.ComboBox()
        Me.C_ByteOrder = New System.Windows.Forms.ComboBox()
        Me.C_TIFFByteOrder = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.B_ConvertNonABAtoCredit = New System.Windows.Forms.CheckBox()
        Me.B_VerifyIRDMode = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.T_Cores = New System.Windows.Forms.TextBox()
        Me.Verify937NsfBlob = New System.Windows.Forms.Button()
        Me.T_PickFile = New System.Windows.Forms.TextBox()
        Me.T_ReportFile = New System.Windows.Forms.TextBox()
        Me.T_NewDestFileName = New System.Windows.Forms.TextBox()
        Me.DestinationFile = New System.Windows.Forms.Button()
        Me.B_RepairImages = New System.Windows.Forms.CheckBox()
        Me.T_AccountNumber = New System.Windows.Forms.TextBox()
        Me.LimitBundle = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.T_MaxImageSize = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.T_RepairThresh = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.T_BundleLimit = New System.Windows.Forms.TextBox()
        Me.ReportFile = New System.Windows.Forms.Button()
        Me.PickFile = New System.Windows.Forms.Button()
        Me.T_CashLetterID = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.T_SetInputData = New System.Windows.Forms.TextBox()
        Me.SortBofD = New System.Windows.Forms.Button()
        Me.NotCorrectableList = New System.Windows.Forms.Button()
        Me.ConvertToSOP = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSourceFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuDestinationFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuWorkingDirectory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuCancelCurrentOp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.LicenseAvailabilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.PresetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLoadPresets = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSavePresets = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuClearListPresets = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRecentListPresets = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuViewLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuViewSource = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuViewDestination = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuViewDestinationWithPickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuViewPickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuViewXMLReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuViewFileSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.LicenseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TP_Test = New System.Windows.Forms.TabPage()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TP_Edit = New System.Windows.Forms.TabPage()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Append937 = New System.Windows.Forms.Button()
        Me.AppendCSV = New System.Windows.Forms.Button()
        Me.TP_Convert = New System.Windows.Forms.TabPage()
        Me.btnConvertWithCredit = New System.Windows.Forms.Button()
        Me.btnCreditRearImage = New System.Windows.Forms.Button()
        Me.btnCreditImage = New System.Windows.Forms.Button()
        Me.T_CreditRearImage = New System.Windows.Forms.TextBox()
        Me.T_CreditFrontImage = New System.Windows.Forms.TextBox()
        Me.T_CreditRouting = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.T_CreditAccountName = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.B_Include28 = New System.Windows.Forms.CheckBox()
        Me.B_Include26 = New System.Windows.Forms.CheckBox()
        Me.B_UpdateCreditImage = New System.Windows.Forms.CheckBox()
        Me.B_IncludeMicrOnCredit = New System.Windows.Forms.CheckBox()
        Me.B_IncludeCreditAmount = New System.Windows.Forms.CheckBox()
        Me.B_IncludeCreditImage = New System.Windows.Forms.CheckBox()
        Me.B_IncludeCreditItem = New System.Windows.Forms.CheckBox()
        Me.T_DestRec68Version = New System.Windows.Forms.TextBox()
        Me.T_SourceRec68Version = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.B_ConvertFromMal = New System.Windows.Forms.Button()
        Me.B_ConvertToMal = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TP_Select = New System.Windows.Forms.TabPage()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TP_Sort = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.T_SortStartItem = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.B_SortDupsNoAmount = New System.Windows.Forms.Button()
        Me.B_SortDetectDups = New System.Windows.Forms.Button()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.B_SortMicrFields = New System.Windows.Forms.Button()
        Me.CB_Amount = New System.Windows.Forms.ComboBox()
        Me.CB_Check = New System.Windows.Forms.ComboBox()
        Me.CB_Account = New System.Windows.Forms.ComboBox()
        Me.CB_Route = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.MergeBundle = New System.Windows.Forms.Button()
        Me.MergeCL = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Merge = New System.Windows.Forms.Button()
        Me.MergeList = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TP_Annotate = New System.Windows.Forms.TabPage()
        Me.RB_VerticalBoxEndorse = New System.Windows.Forms.RadioButton()
        Me.RB_HorizontalBoxEndorse = New System.Windows.Forms.RadioButton()
        Me.RB_BOFD = New System.Windows.Forms.RadioButton()
        Me.RB_Bank = New System.Windows.Forms.RadioButton()
        Me.RB_Deposit = New System.Windows.Forms.RadioButton()
        Me.T_EndorseDepositName = New System.Windows.Forms.TextBox()
        Me.T_EndorseDAN = New System.Windows.Forms.TextBox()
        Me.T_EndorseBankName = New System.Windows.Forms.TextBox()
        Me.T_EndorseBankRouting = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.B_Endorse937 = New System.Windows.Forms.Button()
        Me.T_EndorseRight = New System.Windows.Forms.TextBox()
        Me.T_EndorseBottom = New System.Windows.Forms.TextBox()
        Me.T_EndorseWidth = New System.Windows.Forms.TextBox()
        Me.T_EndorseHeight = New System.Windows.Forms.TextBox()
        Me.T_EndorseDrawingOptions = New System.Windows.Forms.TextBox()
        Me.T_EndorseFontStyle = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TP_Test.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TP_Edit.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TP_Convert.SuspendLayout()
        Me.TP_Select.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TP_Sort.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TP_Annotate.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'WorkingDirectory
        '
        Me.WorkingDirectory.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.WorkingDirectory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WorkingDirectory.Location = New System.Drawing.Point(10, 92)
        Me.WorkingDirectory.Name = "WorkingDirectory"
        Me.WorkingDirectory.Size = New System.Drawing.Size(157, 28)
        Me.WorkingDirectory.TabIndex = 4
        Me.WorkingDirectory.Text = "Working Directory:"
        Me.WorkingDirectory.UseVisualStyleBackColor = False
        '
        'FileName
        '
        Me.FileName.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.FileName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileName.Location = New System.Drawing.Point(10, 37)
        Me.FileName.Name = "FileName"
        Me.FileName.Size = New System.Drawing.Size(157, 28)
        Me.FileName.TabIndex = 0
        Me.FileName.Text = "Source File:"
        Me.FileName.UseVisualStyleBackColor = False
        '
        'AuxFileName
        '
        Me.AuxFileName.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.AuxFileName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AuxFileName.Location = New System.Drawing.Point(10, 120)
        Me.AuxFileName.Name = "AuxFileName"
        Me.AuxFileName.Size = New System.Drawing.Size(157, 28)
        Me.AuxFileName.TabIndex = 6
        Me.AuxFileName.Text = "Auxiliary File:"
        Me.AuxFileName.UseVisualStyleBackColor = False
        '
        'Prepend937
        '
        Me.Prepend937.BackColor = System.Drawing.SystemColors.Control
        Me.Prepend937.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Prepend937.Location = New System.Drawing.Point(17, 120)
        Me.Prepend937.Name = "Prepend937"
        Me.Prepend937.Size = New System.Drawing.Size(163, 28)
        Me.Prepend937.TabIndex = 2
        Me.Prepend937.Text = "Prepend 9.37"
        Me.Prepend937.UseVisualStyleBackColor = False
        '
        'PrependCSV
        '
        Me.PrependCSV.BackColor = System.Drawing.SystemColors.Control
        Me.PrependCSV.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrependCSV.Location = New System.Drawing.Point(17, 148)
        Me.PrependCSV.Name = "PrependCSV"
        Me.PrependCSV.Size = New System.Drawing.Size(163, 27)
        Me.PrependCSV.TabIndex = 3
        Me.PrependCSV.Text = "Prepend CSV"
        Me.PrependCSV.UseVisualStyleBackColor = False
        '
        'ConvertToCSVSit
        '
        Me.ConvertToCSVSit.BackColor = System.Drawing.SystemColors.Control
        Me.ConvertToCSVSit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConvertToCSVSit.Location = New System.Drawing.Point(182, 46)
        Me.ConvertToCSVSit.Name = "ConvertToCSVSit"
        Me.ConvertToCSVSit.Size = New System.Drawing.Size(164, 28)
        Me.ConvertToCSVSit.TabIndex = 0
        Me.ConvertToCSVSit.Text = "Convert To CSV/Sit"
        Me.ConvertToCSVSit.UseVisualStyleBackColor = False
        '
        'ConvertToCSVBlob
        '
        Me.ConvertToCSVBlob.BackColor = System.Drawing.SystemColors.Control
        Me.ConvertToCSVBlob.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConvertToCSVBlob.Location = New System.Drawing.Point(182, 74)
        Me.ConvertToCSVBlob.Name = "ConvertToCSVBlob"
        Me.ConvertToCSVBlob.Size = New System.Drawing.Size(164, 28)
        Me.ConvertToCSVBlob.TabIndex = 1
        Me.ConvertToCSVBlob.Text = "Convert To CSV/Blob"
        Me.ConvertToCSVBlob.UseVisualStyleBackColor = False
        '
        'ConvertFromCSV
        '
        Me.ConvertFromCSV.BackColor = System.Drawing.SystemColors.Control
        Me.ConvertFromCSV.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConvertFromCSV.Location = New System.Drawing.Point(182, 102)
        Me.ConvertFromCSV.Name = "ConvertFromCSV"
        Me.ConvertFromCSV.Size = New System.Drawing.Size(164, 27)
        Me.ConvertFromCSV.TabIndex = 2
        Me.ConvertFromCSV.Text = "Convert From CSV"
        Me.ConvertFromCSV.UseVisualStyleBackColor = False
        '
        'ConvertToNSFSit
        '
        Me.ConvertToNSFSit.BackColor = System.Drawing.SystemColors.Control
        Me.ConvertToNSFSit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConvertToNSFSit.Location = New System.Drawing.Point(10, 46)
        Me.ConvertToNSFSit.Name = "ConvertToNSFSit"
        Me.ConvertToNSFSit.Size = New System.Drawing.Size(163, 28)
        Me.ConvertToNSFSit.TabIndex = 14
        Me.ConvertToNSFSit.Text = "Convert To NSF/Sit"
        Me.ConvertToNSFSit.UseVisualStyleBackColor = False
        '
        'ConvertToNSFBlob
        '
        Me.ConvertToNSFBlob.BackColor = System.Drawing.SystemColors.Control
        Me.ConvertToNSFBlob.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConvertToNSFBlob.Location = New System.Drawing.Point(10, 74)
        Me.ConvertToNSFBlob.Name = "ConvertToNSFBlob"
        Me.ConvertToNSFBlob.Size = New System.Drawing.Size(163, 28)
        Me.ConvertToNSFBlob.TabIndex = 15
        Me.ConvertToNSFBlob.Text = "Convert To NSF/Blob"
        Me.ConvertToNSFBlob.UseVisualStyleBackColor = False
        '
        'ConvertFromNSF
        '
        Me.ConvertFromNSF.BackColor = System.Drawing.SystemColors.Control
        Me.ConvertFromNSF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConvertFromNSF.Location = New System.Drawing.Point(10, 102)
        Me.ConvertFromNSF.Name = "ConvertFromNSF"
        Me.ConvertFromNSF.Size = New System.Drawing.Size(163, 27)
        Me.ConvertFromNSF.TabIndex = 16
        Me.ConvertFromNSF.Text = "Convert From NSF"
        Me.ConvertFromNSF.UseVisualStyleBackColor = False
        '
        'ConvertFrom937
        '
        Me.ConvertFrom937.BackColor = System.Drawing.SystemColors.Control
        Me.ConvertFrom937.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConvertFrom937.Location = New System.Drawing.Point(10, 129)
        Me.ConvertFrom937.Name = "ConvertFrom937"
        Me.ConvertFrom937.Size = New System.Drawing.Size(163, 28)
        Me.ConvertFrom937.TabIndex = 17
        Me.ConvertFrom937.Text = "Convert From 9.37"
        Me.ConvertFrom937.UseVisualStyleBackColor = False
        '
        'ConvertTo180
        '
        Me.ConvertTo180.BackColor = System.Drawing.SystemColors.Control
        Me.ConvertTo180.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConvertTo180.Location = New System.Drawing.Point(10, 157)
        Me.ConvertTo180.Name = "ConvertTo180"
        Me.ConvertTo180.Size = New System.Drawing.Size(163, 28)
        Me.ConvertTo180.TabIndex = 18
        Me.ConvertTo180.Text = "Convert To 180"
        Me.ConvertTo180.UseVisualStyleBackColor = False
        '
        'SelectItem937
        '
        Me.SelectItem937.BackColor = System.Drawing.SystemColors.Control
        Me.SelectItem937.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectItem937.Location = New System.Drawing.Point(288, 102)
        Me.SelectItem937.Name = "SelectItem937"
        Me.SelectItem937.Size = New System.Drawing.Size(163, 27)
        Me.SelectItem937.TabIndex = 19
        Me.SelectItem937.Text = "Select Item 9.37"
        Me.SelectItem937.UseVisualStyleBackColor = False
        '
        'SelectItemCSV
        '
        Me.SelectItemCSV.BackColor = System.Drawing.SystemColors.Control
        Me.SelectItemCSV.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectItemCSV.Location = New System.Drawing.Point(288, 129)
        Me.SelectItemCSV.Name = "SelectItemCSV"
        Me.SelectItemCSV.Size = New System.Drawing.Size(163, 28)
        Me.SelectItemCSV.TabIndex = 20
        Me.SelectItemCSV.Text = "Select Item CSV"
        Me.SelectItemCSV.UseVisualStyleBackColor = False
        '
        'SelectList937
        '
        Me.SelectList937.BackColor = System.Drawing.SystemColors.Control
        Me.SelectList937.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectList937.Location = New System.Drawing.Point(288, 157)
        Me.SelectList937.Name = "SelectList937"
        Me.SelectList937.Size = New System.Drawing.Size(163, 28)
        Me.SelectList937.TabIndex = 21
        Me.SelectList937.Text = "Select List 9.37"
        Me.SelectList937.UseVisualStyleBackColor = False
        '
        'SelectListCSV
        '
        Me.SelectListCSV.BackColor = System.Drawing.SystemColors.Control
        Me.SelectListCSV.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectListCSV.Location = New System.Drawing.Point(288, 185)
        Me.SelectListCSV.Name = "SelectListCSV"
        Me.SelectListCSV.Size = New System.Drawing.Size(163, 27)
        Me.SelectListCSV.TabIndex = 22
        Me.SelectListCSV.Text = "Select List CSV"
        Me.SelectListCSV.UseVisualStyleBackColor = False
        '
        'FindPick937
        '
        Me.FindPick937.BackColor = System.Drawing.SystemColors.Control
        Me.FindPick937.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FindPick937.Location = New System.Drawing.Point(19, 28)
        Me.FindPick937.Name = "FindPick937"
        Me.FindPick937.Size = New System.Drawing.Size(163, 27)
        Me.FindPick937.TabIndex = 33
        Me.FindPick937.Text = "Find Pick 9.37"
        Me.FindPick937.UseVisualStyleBackColor = False
        '
        'WriteReturn
        '
        Me.WriteReturn.BackColor = System.Drawing.SystemColors.Control
        Me.WriteReturn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WriteReturn.Location = New System.Drawing.Point(359, 46)
        Me.WriteReturn.Name = "WriteReturn"
        Me.WriteReturn.Size = New System.Drawing.Size(182, 28)
        Me.WriteReturn.TabIndex = 34
        Me.WriteReturn.Text = "Write Return"
        Me.WriteReturn.UseVisualStyleBackColor = False
        '
        'WriteReturnItem
        '
        Me.WriteReturnItem.BackColor = System.Drawing.SystemColors.Control
        Me.WriteReturnItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WriteReturnItem.Location = New System.Drawing.Point(359, 74)
        Me.WriteReturnItem.Name = "WriteReturnItem"
        Me.WriteReturnItem.Size = New System.Drawing.Size(182, 28)
        Me.WriteReturnItem.TabIndex = 35
        Me.WriteReturnItem.Text = "Write Return Item"
        Me.WriteReturnItem.UseVisualStyleBackColor = False
        '
        'WriteReturnFindList
        '
        Me.WriteReturnFindList.BackColor = System.Drawing.SystemColors.Control
        Me.WriteReturnFindList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WriteReturnFindList.Location = New System.Drawing.Point(359, 102)
        Me.WriteReturnFindList.Name = "WriteReturnFindList"
        Me.WriteReturnFindList.Size = New System.Drawing.Size(182, 27)
        Me.WriteReturnFindList.TabIndex = 36
        Me.WriteReturnFindList.Text = "Write Return Find List"
        Me.WriteReturnFindList.UseVisualStyleBackColor = False
        '
        'GetFileType
        '
        Me.GetFileType.BackColor = System.Drawing.SystemColors.Control
        Me.GetFileType.Location = New System.Drawing.Point(182, 157)
        Me.GetFileType.Name = "GetFileType"
        Me.GetFileType.Size = New System.Drawing.Size(164, 28)
        Me.GetFileType.TabIndex = 37
        Me.GetFileType.Text = "Get File Type"
        Me.GetFileType.UseVisualStyleBackColor = False
        '
        'Balance
        '
        Me.Balance.BackColor = System.Drawing.SystemColors.Control
        Me.Balance.Location = New System.Drawing.Point(196, 212)
        Me.Balance.Name = "Balance"
        Me.Balance.Size = New System.Drawing.Size(163, 28)
        Me.Balance.TabIndex = 15
        Me.Balance.Text = "Balance"
        Me.Balance.UseVisualStyleBackColor = False
        '
        'TestBalance
        '
        Me.TestBalance.BackColor = System.Drawing.SystemColors.Control
        Me.TestBalance.Location = New System.Drawing.Point(374, 129)
        Me.TestBalance.Name = "TestBalance"
        Me.TestBalance.Size = New System.Drawing.Size(164, 28)
        Me.TestBalance.TabIndex = 24
        Me.TestBalance.Text = "Test Balance"
        Me.TestBalance.UseVisualStyleBackColor = False
        '
        'CutterSort
        '
        Me.CutterSort.BackColor = System.Drawing.SystemColors.Control
        Me.CutterSort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CutterSort.Location = New System.Drawing.Point(10, 18)
        Me.CutterSort.Name = "CutterSort"
        Me.CutterSort.Size = New System.Drawing.Size(163, 28)
        Me.CutterSort.TabIndex = 25
        Me.CutterSort.Text = "Cutter Sort"
        Me.CutterSort.UseVisualStyleBackColor = False
        '
        'Sort
        '
        Me.Sort.BackColor = System.Drawing.SystemColors.Control
        Me.Sort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sort.Location = New System.Drawing.Point(10, 18)
        Me.Sort.Name = "Sort"
        Me.Sort.Size = New System.Drawing.Size(163, 28)
        Me.Sort.TabIndex = 26
        Me.Sort.Text = "Sort Payor"
        Me.Sort.UseVisualStyleBackColor = False
        '
        'Split
        '
        Me.Split.BackColor = System.Drawing.SystemColors.Control
        Me.Split.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Split.Location = New System.Drawing.Point(196, 138)
        Me.Split.Name = "Split"
        Me.Split.Size = New System.Drawing.Size(163, 28)
        Me.Split.TabIndex = 13
        Me.Split.Text = "Split"
        Me.Split.UseVisualStyleBackColor = False
        '
        'SplitCashLetter
        '
        Me.SplitCashLetter.BackColor = System.Drawing.SystemColors.Control
        Me.SplitCashLetter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SplitCashLetter.Location = New System.Drawing.Point(196, 166)
        Me.SplitCashLetter.Name = "SplitCashLetter"
        Me.SplitCashLetter.Size = New System.Drawing.Size(163, 28)
        Me.SplitCashLetter.TabIndex = 14
        Me.SplitCashLetter.Text = "Split Cash Letter"
        Me.SplitCashLetter.UseVisualStyleBackColor = False
        '
        'GetField
        '
        Me.GetField.BackColor = System.Drawing.SystemColors.Control
        Me.GetField.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetField.Location = New System.Drawing.Point(378, 162)
        Me.GetField.Name = "GetField"
        Me.GetField.Size = New System.Drawing.Size(163, 27)
        Me.GetField.TabIndex = 12
        Me.GetField.Text = "Get Field"
        Me.GetField.UseVisualStyleBackColor = False
        '
        'SetField
        '
        Me.SetField.BackColor = System.Drawing.SystemColors.Control
        Me.SetField.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetField.Location = New System.Drawing.Point(10, 18)
        Me.SetField.Name = "SetField"
        Me.SetField.Size = New System.Drawing.Size(163, 28)
        Me.SetField.TabIndex = 0
        Me.SetField.Text = "Set Field"
        Me.SetField.UseVisualStyleBackColor = False
        '
        'SetAllFields
        '
        Me.SetAllFields.BackColor = System.Drawing.SystemColors.Control
        Me.SetAllFields.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetAllFields.Location = New System.Drawing.Point(10, 46)
        Me.SetAllFields.Name = "SetAllFields"
        Me.SetAllFields.Size = New System.Drawing.Size(163, 28)
        Me.SetAllFields.TabIndex = 1
        Me.SetAllFields.Text = "Set All Fields"
        Me.SetAllFields.UseVisualStyleBackColor = False
        '
        'ItemCopy
        '
        Me.ItemCopy.BackColor = System.Drawing.SystemColors.Control
        Me.ItemCopy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemCopy.Location = New System.Drawing.Point(17, 194)
        Me.ItemCopy.Name = "ItemCopy"
        Me.ItemCopy.Size = New System.Drawing.Size(163, 28)
        Me.ItemCopy.TabIndex = 4
        Me.ItemCopy.Text = "Item Copy"
        Me.ItemCopy.UseVisualStyleBackColor = False
        '
        'ItemDelete
        '
        Me.ItemDelete.BackColor = System.Drawing.SystemColors.Control
        Me.ItemDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemDelete.Location = New System.Drawing.Point(17, 222)
        Me.ItemDelete.Name = "ItemDelete"
        Me.ItemDelete.Size = New System.Drawing.Size(163, 27)
        Me.ItemDelete.TabIndex = 5
        Me.ItemDelete.Text = "Item Delete"
        Me.ItemDelete.UseVisualStyleBackColor = False
        '
        'ListCopy
        '
        Me.ListCopy.BackColor = System.Drawing.SystemColors.Control
        Me.ListCopy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListCopy.Location = New System.Drawing.Point(196, 65)
        Me.ListCopy.Name = "ListCopy"
        Me.ListCopy.Size = New System.Drawing.Size(163, 27)
        Me.ListCopy.TabIndex = 10
        Me.ListCopy.Text = "List Copy"
        Me.ListCopy.UseVisualStyleBackColor = False
        '
        'ListDelete
        '
        Me.ListDelete.BackColor = System.Drawing.SystemColors.Control
        Me.ListDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDelete.Location = New System.Drawing.Point(196, 92)
        Me.ListDelete.Name = "ListDelete"
        Me.ListDelete.Size = New System.Drawing.Size(163, 28)
        Me.ListDelete.TabIndex = 11
        Me.ListDelete.Text = "List Delete"
        Me.ListDelete.UseVisualStyleBackColor = False
        '
        'TestAddDup
        '
        Me.TestAddDup.BackColor = System.Drawing.SystemColors.Control
        Me.TestAddDup.Location = New System.Drawing.Point(192, 92)
        Me.TestAddDup.Name = "TestAddDup"
        Me.TestAddDup.Size = New System.Drawing.Size(163, 28)
        Me.TestAddDup.TabIndex = 49
        Me.TestAddDup.Text = "Test Add Dup"
        Me.TestAddDup.UseVisualStyleBackColor = False
        '
        'TestDup
        '
        Me.TestDup.BackColor = System.Drawing.SystemColors.Control
        Me.TestDup.Location = New System.Drawing.Point(192, 120)
        Me.TestDup.Name = "TestDup"
        Me.TestDup.Size = New System.Drawing.Size(163, 28)
        Me.TestDup.TabIndex = 50
        Me.TestDup.Text = "Test Dup"
        Me.TestDup.UseVisualStyleBackColor = False
        '
        'TestPrintReady
        '
        Me.TestPrintReady.BackColor = System.Drawing.SystemColors.Control
        Me.TestPrintReady.Location = New System.Drawing.Point(192, 148)
        Me.TestPrintReady.Name = "TestPrintReady"
        Me.TestPrintReady.Size = New System.Drawing.Size(163, 27)
        Me.TestPrintReady.TabIndex = 51
        Me.TestPrintReady.Text = "Test Print Ready"
        Me.TestPrintReady.UseVisualStyleBackColor = False
        '
        'TestExchangeReady
        '
        Me.TestExchangeReady.BackColor = System.Drawing.SystemColors.Control
        Me.TestExchangeReady.Location = New System.Drawing.Point(192, 175)
        Me.TestExchangeReady.Name = "TestExchangeReady"
        Me.TestExchangeReady.Size = New System.Drawing.Size(163, 28)
        Me.TestExchangeReady.TabIndex = 52
        Me.TestExchangeReady.Text = "Test Exchange Ready"
        Me.TestExchangeReady.UseVisualStyleBackColor = False
        '
        'GetVersion
        '
        Me.GetVersion.BackColor = System.Drawing.SystemColors.Control
        Me.GetVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetVersion.Location = New System.Drawing.Point(192, 227)
        Me.GetVersion.Name = "GetVersion"
        Me.GetVersion.Size = New System.Drawing.Size(163, 28)
        Me.GetVersion.TabIndex = 53
        Me.GetVersion.Text = "Get Version"
        Me.GetVersion.UseVisualStyleBackColor = False
        '
        'T_SourceDir
        '
        Me.T_SourceDir.Location = New System.Drawing.Point(173, 92)
        Me.T_SourceDir.Name = "T_SourceDir"
        Me.T_SourceDir.Size = New System.Drawing.Size(509, 22)
        Me.T_SourceDir.TabIndex = 5
        '
        'T_FileName
        '
        Me.T_FileName.Location = New System.Drawing.Point(173, 37)
        Me.T_FileName.Name = "T_FileName"
        Me.T_FileName.Size = New System.Drawing.Size(509, 22)
        Me.T_FileName.TabIndex = 1
        '
        'T_AuxFileName
        '
        Me.T_AuxFileName.Location = New System.Drawing.Point(173, 120)
        Me.T_AuxFileName.Name = "T_AuxFileName"
        Me.T_AuxFileName.Size = New System.Drawing.Size(509, 22)
        Me.T_AuxFileName.TabIndex = 7
        '
        'T_CashLetter
        '
        Me.T_CashLetter.Location = New System.Drawing.Point(106, 18)
        Me.T_CashLetter.Name = "T_CashLetter"
        Me.T_CashLetter.Size = New System.Drawing.Size(163, 22)
        Me.T_CashLetter.TabIndex = 0
        Me.T_CashLetter.Text = "1"
        '
        'T_Bundle
        '
        Me.T_Bundle.Location = New System.Drawing.Point(106, 46)
        Me.T_Bundle.Name = "T_Bundle"
        Me.T_Bundle.Size = New System.Drawing.Size(163, 22)
        Me.T_Bundle.TabIndex = 1
        Me.T_Bundle.Text = "0"
        '
        'T_Item
        '
        Me.T_Item.Location = New System.Drawing.Point(106, 74)
        Me.T_Item.Name = "T_Item"
        Me.T_Item.Size = New System.Drawing.Size(163, 22)
        Me.T_Item.TabIndex = 2
        Me.T_Item.Text = "0"
        '
        'T_Record
        '
        Me.T_Record.Location = New System.Drawing.Point(106, 102)
        Me.T_Record.Name = "T_Record"
        Me.T_Record.Size = New System.Drawing.Size(163, 22)
        Me.T_Record.TabIndex = 3
        Me.T_Record.Text = "0"
        '
        'T_Field
        '
        Me.T_Field.Location = New System.Drawing.Point(106, 129)
        Me.T_Field.Name = "T_Field"
        Me.T_Field.Size = New System.Drawing.Size(163, 22)
        Me.T_Field.TabIndex = 4
        Me.T_Field.Text = "0"
        '
        'T_Occurrence
        '
        Me.T_Occurrence.Location = New System.Drawing.Point(106, 157)
        Me.T_Occurrence.Name = "T_Occurrence"
        Me.T_Occurrence.Size = New System.Drawing.Size(163, 22)
        Me.T_Occurrence.TabIndex = 5
        Me.T_Occurrence.Text = "0"
        '
        'T_ReturnCodeData
        '
        Me.T_ReturnCodeData.Location = New System.Drawing.Point(739, 231)
        Me.T_ReturnCodeData.Name = "T_ReturnCodeData"
        Me.T_ReturnCodeData.Size = New System.Drawing.Size(231, 22)
        Me.T_ReturnCodeData.TabIndex = 12
        '
        'T_DestinationRouting
        '
        Me.T_DestinationRouting.Location = New System.Drawing.Point(768, 55)
        Me.T_DestinationRouting.Name = "T_DestinationRouting"
        Me.T_DestinationRouting.Size = New System.Drawing.Size(163, 24)
        Me.T_DestinationRouting.TabIndex = 68
        '
        'T_CreatorRouting
        '
        Me.T_CreatorRouting.Location = New System.Drawing.Point(768, 83)
        Me.T_CreatorRouting.Name = "T_CreatorRouting"
        Me.T_CreatorRouting.Size = New System.Drawing.Size(163, 24)
        Me.T_CreatorRouting.TabIndex = 69
        '
        'T_CreatorDate
        '
        Me.T_CreatorDate.Location = New System.Drawing.Point(768, 138)
        Me.T_CreatorDate.Name = "T_CreatorDate"
        Me.T_CreatorDate.Size = New System.Drawing.Size(163, 24)
        Me.T_CreatorDate.TabIndex = 70
        '
        'T_FileSetIndex
        '
        Me.T_FileSetIndex.Location = New System.Drawing.Point(307, 37)
        Me.T_FileSetIndex.Name = "T_FileSetIndex"
        Me.T_FileSetIndex.Size = New System.Drawing.Size(77, 24)
        Me.T_FileSetIndex.TabIndex = 78
        Me.T_FileSetIndex.Text = "0"
        '
        'T_Sequence
        '
        Me.T_Sequence.Location = New System.Drawing.Point(768, 111)
        Me.T_Sequence.Name = "T_Sequence"
        Me.T_Sequence.Size = New System.Drawing.Size(163, 24)
        Me.T_Sequence.TabIndex = 71
        '
        'T_nUp
        '
        Me.T_nUp.Location = New System.Drawing.Point(307, 18)
        Me.T_nUp.Name = "T_nUp"
        Me.T_nUp.Size = New System.Drawing.Size(77, 24)
        Me.T_nUp.TabIndex = 82
        Me.T_nUp.Text = "0"
        '
        'T_SourceRec61Version
        '
        Me.T_SourceRec61Version.Location = New System.Drawing.Point(768, 278)
        Me.T_SourceRec61Version.Name = "T_SourceRec61Version"
        Me.T_SourceRec61Version.Size = New System.Drawing.Size(163, 24)
        Me.T_SourceRec61Version.TabIndex = 79
        Me.T_SourceRec61Version.Text = "0"
        '
        'T_DestRec61Version
        '
        Me.T_DestRec61Version.Location = New System.Drawing.Point(768, 305)
        Me.T_DestRec61Version.Name = "T_DestRec61Version"
        Me.T_DestRec61Version.Size = New System.Drawing.Size(163, 24)
        Me.T_DestRec61Version.TabIndex = 80
        Me.T_DestRec61Version.Text = "0"
        '
        'B_ConvertImages
        '
        Me.B_ConvertImages.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_ConvertImages.Location = New System.Drawing.Point(10, 354)
        Me.B_ConvertImages.Name = "B_ConvertImages"
        Me.B_ConvertImages.Size = New System.Drawing.Size(153, 28)
        Me.B_ConvertImages.TabIndex = 86
        Me.B_ConvertImages.Text = "Convert Images"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(96, 28)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "Cash Letter:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(96, 28)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Bundle:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(96, 28)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "Item:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(96, 27)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "Record:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(96, 28)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "Field:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 157)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(96, 28)
        Me.Label6.TabIndex = 69
        Me.Label6.Text = "Occurrence:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(182, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(116, 28)
        Me.Label7.TabIndex = 70
        Me.Label7.Text = "Set Input Data:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(605, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(163, 28)
        Me.Label8.TabIndex = 71
        Me.Label8.Text = "Destination Routing:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(614, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(154, 28)
        Me.Label9.TabIndex = 72
        Me.Label9.Text = "Creator Routing:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(666, 133)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(102, 37)
        Me.Label10.TabIndex = 73
        Me.Label10.Text = "Creator Date (yyyymmdd):"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(192, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(115, 28)
        Me.Label11.TabIndex = 74
        Me.Label11.Text = "File Set Index:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(670, 111)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(98, 27)
        Me.Label12.TabIndex = 75
        Me.Label12.Text = "Sequence:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(250, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(57, 28)
        Me.Label13.TabIndex = 76
        Me.Label13.Text = "nUp:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'C_FederalFormat
        '
        Me.C_FederalFormat.Items.AddRange(New Object() {"False", "True"})
        Me.C_FederalFormat.Location = New System.Drawing.Point(145, 316)
        Me.C_FederalFormat.Name = "C_FederalFormat"
        Me.C_FederalFormat.Size = New System.Drawing.Size(144, 25)
        Me.C_FederalFormat.TabIndex = 74
        Me.C_FederalFormat.Text = "False"
        '
        'C_Encoding
        '
        Me.C_Encoding.Items.AddRange(New Object() {"EBCDIC", "ASCII"})
        Me.C_Encoding.Location = New System.Drawing.Point(145, 233)
        Me.C_Encoding.Name = "C_Encoding"
        Me.C_Encoding.Size = New System.Drawing.Size(144, 25)
        Me.C_Encoding.TabIndex = 75
        Me.C_Encoding.Text = "EBCDIC"
        '
        'C_ByteOrder
        '
        Me.C_ByteOrder.Items.AddRange(New Object() {"Intel", "Motorola"})
        Me.C_ByteOrder.Location = New System.Drawing.Point(145, 261)
        Me.C_ByteOrder.Name = "C_ByteOrder"
        Me.C_ByteOrder.Size = New System.Drawing.Size(144, 25)
        Me.C_ByteOrder.TabIndex = 76
        Me.C_ByteOrder.Text = "Intel"
        '
        'C_TIFFByteOrder
        '
        Me.C_TIFFByteOrder.Items.AddRange(New Object() {"Intel", "Motorola"})
        Me.C_TIFFByteOrder.Location = New System.Drawing.Point(145, 288)
        Me.C_TIFFByteOrder.Name = "C_TIFFByteOrder"
        Me.C_TIFFByteOrder.Size = New System.Drawing.Size(144, 25)
        Me.C_TIFFByteOrder.TabIndex = 77
        Me.C_TIFFByteOrder.Text = "Intel"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(11, 316)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(125, 28)
        Me.Label14.TabIndex = 81
        Me.Label14.Text = "Federal Format:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(11, 233)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(125, 28)
        Me.Label15.TabIndex = 82
        Me.Label15.Text = "Encoding:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(11, 261)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(125, 27)
        Me.Label16.TabIndex = 83
        Me.Label16.Text = "Byte Order:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(11, 288)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(125, 28)
        Me.Label17.TabIndex = 84
        Me.Label17.Text = "TIFF Byte Order:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(586, 278)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(182, 27)
        Me.Label18.TabIndex = 85
        Me.Label18.Text = "Source Rec. 61 Version:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(586, 305)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(182, 28)
        Me.Label19.TabIndex = 86
        Me.Label19.Text = "Dest. Rec. 61 Version:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(624, 166)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(144, 28)
        Me.Label20.TabIndex = 88
        Me.Label20.Text = "Account Number:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'B_ConvertNonABAtoCredit
        '
        Me.B_ConvertNonABAtoCredit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_ConvertNonABAtoCredit.Location = New System.Drawing.Point(10, 409)
        Me.B_ConvertNonABAtoCredit.Name = "B_ConvertNonABAtoCredit"
        Me.B_ConvertNonABAtoCredit.Size = New System.Drawing.Size(221, 28)
        Me.B_ConvertNonABAtoCredit.TabIndex = 89
        Me.B_ConvertNonABAtoCredit.Text = "Convert Non-ABA to Credit"
        '
        'B_VerifyIRDMode
        '
        Me.B_VerifyIRDMode.Location = New System.Drawing.Point(37, 62)
        Me.B_VerifyIRDMode.Name = "B_VerifyIRDMode"
        Me.B_VerifyIRDMode.Size = New System.Drawing.Size(156, 28)
        Me.B_VerifyIRDMode.TabIndex = 88
        Me.B_VerifyIRDMode.Text = "Verify IRD Mode"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(67, 92)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(48, 28)
        Me.Label21.TabIndex = 94
        Me.Label21.Text = "Cores:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T_Cores
        '
        Me.T_Cores.Location = New System.Drawing.Point(115, 92)
        Me.T_Cores.Name = "T_Cores"
        Me.T_Cores.Size = New System.Drawing.Size(58, 24)
        Me.T_Cores.TabIndex = 81
        Me.T_Cores.Text = "1"
        '
        'Verify937NsfBlob
        '
        Me.Verify937NsfBlob.BackColor = System.Drawing.SystemColors.Control
        Me.Verify937NsfBlob.Location = New System.Drawing.Point(19, 25)
        Me.Verify937NsfBlob.Name = "Verify937NsfBlob"
        Me.Verify937NsfBlob.Size = New System.Drawing.Size(163, 28)
        Me.Verify937NsfBlob.TabIndex = 38
        Me.Verify937NsfBlob.Text = "Verify 937 Nsf/Blob"
        Me.Verify937NsfBlob.UseVisualStyleBackColor = False
        '
        'T_PickFile
        '
        Me.T_PickFile.Location = New System.Drawing.Point(173, 175)
        Me.T_PickFile.Name = "T_PickFile"
        Me.T_PickFile.Size = New System.Drawing.Size(509, 22)
        Me.T_PickFile.TabIndex = 11
        '
        'T_ReportFile
        '
        Me.T_ReportFile.Location = New System.Drawing.Point(173, 148)
        Me.T_ReportFile.Name = "T_ReportFile"
        Me.T_ReportFile.Size = New System.Drawing.Size(509, 22)
        Me.T_ReportFile.TabIndex = 9
        '
        'T_NewDestFileName
        '
        Me.T_NewDestFileName.Location = New System.Drawing.Point(173, 65)
        Me.T_NewDestFileName.Name = "T_NewDestFileName"
        Me.T_NewDestFileName.Size = New System.Drawing.Size(509, 22)
        Me.T_NewDestFileName.TabIndex = 3
        '
        'DestinationFile
        '
        Me.DestinationFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.DestinationFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DestinationFile.Location = New System.Drawing.Point(10, 65)
        Me.DestinationFile.Name = "DestinationFile"
        Me.DestinationFile.Size = New System.Drawing.Size(157, 27)
        Me.DestinationFile.TabIndex = 2
        Me.DestinationFile.Text = "Destination File:"
        Me.DestinationFile.UseVisualStyleBackColor = False
        '
        'B_RepairImages
        '
        Me.B_RepairImages.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_RepairImages.Location = New System.Drawing.Point(10, 382)
        Me.B_RepairImages.Name = "B_RepairImages"
        Me.B_RepairImages.Size = New System.Drawing.Size(134, 27)
        Me.B_RepairImages.TabIndex = 87
        Me.B_RepairImages.Text = "Repair Images"
        '
        'T_AccountNumber
        '
        Me.T_AccountNumber.Location = New System.Drawing.Point(768, 166)
        Me.T_AccountNumber.Name = "T_AccountNumber"
        Me.T_AccountNumber.Size = New System.Drawing.Size(163, 24)
        Me.T_AccountNumber.TabIndex = 72
        '
        'LimitBundle
        '
        Me.LimitBundle.BackColor = System.Drawing.SystemColors.Control
        Me.LimitBundle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitBundle.Location = New System.Drawing.Point(10, 18)
        Me.LimitBundle.Name = "LimitBundle"
        Me.LimitBundle.Size = New System.Drawing.Size(163, 28)
        Me.LimitBundle.TabIndex = 0
        Me.LimitBundle.Text = "Limit Bundles"
        Me.LimitBundle.UseVisualStyleBackColor = False
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(595, 250)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(173, 28)
        Me.Label27.TabIndex = 117
        Me.Label27.Text = "Repair Max Image Size:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T_MaxImageSize
        '
        Me.T_MaxImageSize.Location = New System.Drawing.Point(768, 250)
        Me.T_MaxImageSize.Name = "T_MaxImageSize"
        Me.T_MaxImageSize.Size = New System.Drawing.Size(163, 24)
        Me.T_MaxImageSize.TabIndex = 85
        Me.T_MaxImageSize.Text = "0"
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(595, 222)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(173, 28)
        Me.Label26.TabIndex = 115
        Me.Label26.Text = "Repair Threshold:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T_RepairThresh
        '
        Me.T_RepairThresh.Location = New System.Drawing.Point(768, 222)
        Me.T_RepairThresh.Name = "T_RepairThresh"
        Me.T_RepairThresh.Size = New System.Drawing.Size(163, 24)
        Me.T_RepairThresh.TabIndex = 84
        Me.T_RepairThresh.Text = "0"
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(182, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(116, 28)
        Me.Label25.TabIndex = 113
        Me.Label25.Text = "Bundle Limit:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T_BundleLimit
        '
        Me.T_BundleLimit.Location = New System.Drawing.Point(307, 18)
        Me.T_BundleLimit.Name = "T_BundleLimit"
        Me.T_BundleLimit.Size = New System.Drawing.Size(67, 24)
        Me.T_BundleLimit.TabIndex = 1
        Me.T_BundleLimit.Text = "0"
        '
        'ReportFile
        '
        Me.ReportFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.ReportFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportFile.Location = New System.Drawing.Point(10, 148)
        Me.ReportFile.Name = "ReportFile"
        Me.ReportFile.Size = New System.Drawing.Size(157, 27)
        Me.ReportFile.TabIndex = 8
        Me.ReportFile.Text = "Report File:"
        Me.ReportFile.UseVisualStyleBackColor = False
        '
        'PickFile
        '
        Me.PickFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.PickFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PickFile.Location = New System.Drawing.Point(10, 175)
        Me.PickFile.Name = "PickFile"
        Me.PickFile.Size = New System.Drawing.Size(157, 28)
        Me.PickFile.TabIndex = 10
        Me.PickFile.Text = "Pick File:"
        Me.PickFile.UseVisualStyleBackColor = False
        '
        'T_CashLetterID
        '
        Me.T_CashLetterID.Location = New System.Drawing.Point(768, 194)
        Me.T_CashLetterID.Name = "T_CashLetterID"
        Me.T_CashLetterID.Size = New System.Drawing.Size(163, 24)
        Me.T_CashLetterID.TabIndex = 73
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(653, 194)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(115, 28)
        Me.Label22.TabIndex = 121
        Me.Label22.Text = "Cash Letter ID:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(547, 231)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(192, 27)
        Me.Label23.TabIndex = 122
        Me.Label23.Text = "Return Code / Data:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T_SetInputData
        '
        Me.T_SetInputData.Location = New System.Drawing.Point(307, 37)
        Me.T_SetInputData.Name = "T_SetInputData"
        Me.T_SetInputData.Size = New System.Drawing.Size(250, 24)
        Me.T_SetInputData.TabIndex = 2
        '
        'SortBofD
        '
        Me.SortBofD.BackColor = System.Drawing.SystemColors.Control
        Me.SortBofD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SortBofD.Location = New System.Drawing.Point(10, 46)
        Me.SortBofD.Name = "SortBofD"
        Me.SortBofD.Size = New System.Drawing.Size(163, 28)
        Me.SortBofD.TabIndex = 27
        Me.SortBofD.Text = "Sort BofD"
        Me.SortBofD.UseVisualStyleBackColor = False
        '
        'NotCorrectableList
        '
        Me.NotCorrectableList.BackColor = System.Drawing.SystemColors.Control
        Me.NotCorrectableList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NotCorrectableList.Location = New System.Drawing.Point(19, 65)
        Me.NotCorrectableList.Name = "NotCorrectableList"
        Me.NotCorrectableList.Size = New System.Drawing.Size(163, 27)
        Me.NotCorrectableList.TabIndex = 47
        Me.NotCorrectableList.Text = "Not Correctable List"
        Me.NotCorrectableList.UseVisualStyleBackColor = False
        '
        'ConvertToSOP
        '
        Me.ConvertToSOP.BackColor = System.Drawing.SystemColors.Control
        Me.ConvertToSOP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConvertToSOP.Location = New System.Drawing.Point(182, 129)
        Me.ConvertToSOP.Name = "ConvertToSOP"
        Me.ConvertToSOP.Size = New System.Drawing.Size(164, 28)
        Me.ConvertToSOP.TabIndex = 13
        Me.ConvertToSOP.Text = "Convert To SOP"
        Me.ConvertToSOP.UseVisualStyleBackColor = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.PresetsToolStripMenuItem, Me.ViewDetailsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(989, 28)
        Me.MenuStrip1.TabIndex = 127
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSourceFile, Me.ToolStripSeparator1, Me.MenuDestinationFile, Me.ToolStripSeparator2, Me.MenuWorkingDirectory, Me.ToolStripSeparator3, Me.MenuCancelCurrentOp, Me.ToolStripSeparator8, Me.LicenseAvailabilityToolStripMenuItem, Me.MenuExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'MenuSourceFile
        '
        Me.MenuSourceFile.Name = "MenuSourceFile"
        Me.MenuSourceFile.Size = New System.Drawing.Size(262, 26)
        Me.MenuSourceFile.Text = "Select Source File ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(259, 6)
        '
        'MenuDestinationFile
        '
        Me.MenuDestinationFile.Name = "MenuDestinationFile"
        Me.MenuDestinationFile.Size = New System.Drawing.Size(262, 26)
        Me.MenuDestinationFile.Text = "Select Destination File ..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(259, 6)
        '
        'MenuWorkingDirectory
        '
        Me.MenuWorkingDirectory.Name = "MenuWorkingDirectory"
        Me.MenuWorkingDirectory.Size = New System.Drawing.Size(262, 26)
        Me.MenuWorkingDirectory.Text = "Select Working Directory ..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(259, 6)
        '
        'MenuCancelCurrentOp
        '
        Me.MenuCancelCurrentOp.Name = "MenuCancelCurrentOp"
        Me.MenuCancelCurrentOp.Size = New System.Drawing.Size(262, 26)
        Me.MenuCancelCurrentOp.Text = "Cancel Current Operation"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(259, 6)
        '
        'LicenseAvailabilityToolStripMenuItem
        '
        Me.LicenseAvailabilityToolStripMenuItem.Name = "LicenseAvailabilityToolStripMenuItem"
        Me.LicenseAvailabilityToolStripMenuItem.Size = New System.Drawing.Size(262, 26)
        Me.LicenseAvailabilityToolStripMenuItem.Text = "License Availability ..."
        '
        'MenuExit
        '
        Me.MenuExit.Name = "MenuExit"
        Me.MenuExit.Size = New System.Drawing.Size(262, 26)
        Me.MenuExit.Text = "Exit"
        '
        'PresetsToolStripMenuItem
        '
        Me.PresetsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLoadPresets, Me.MenuSavePresets, Me.MenuClearListPresets, Me.MenuRecentListPresets})
        Me.PresetsToolStripMenuItem.Name = "PresetsToolStripMenuItem"
        Me.PresetsToolStripMenuItem.Size = New System.Drawing.Size(67, 24)
        Me.PresetsToolStripMenuItem.Text = "Presets"
        '
        'MenuLoadPresets
        '
        Me.MenuLoadPresets.Name = "MenuLoadPresets"
        Me.MenuLoadPresets.Size = New System.Drawing.Size(159, 26)
        Me.MenuLoadPresets.Text = "Load ..."
        '
        'MenuSavePresets
        '
        Me.MenuSavePresets.Name = "MenuSavePresets"
        Me.MenuSavePresets.Size = New System.Drawing.Size(159, 26)
        Me.MenuSavePresets.Text = "Save ..."
        '
        'MenuClearListPresets
        '
        Me.MenuClearListPresets.Name = "MenuClearListPresets"
        Me.MenuClearListPresets.Size = New System.Drawing.Size(159, 26)
        Me.MenuClearListPresets.Text = "Clear List"
        '
        'MenuRecentListPresets
        '
        Me.MenuRecentListPresets.Name = "MenuRecentListPresets"
        Me.MenuRecentListPresets.Size = New System.Drawing.Size(159, 26)
        Me.MenuRecentListPresets.Text = "Recent List "
        '
        'ViewDetailsToolStripMenuItem
        '
        Me.ViewDetailsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuViewLog, Me.ToolStripSeparator4, Me.MenuViewSource, Me.MenuViewDestination, Me.MenuViewDestinationWithPickList, Me.ToolStripSeparator6, Me.MenuViewPickList, Me.MenuViewXMLReport, Me.ToolStripSeparator7, Me.MenuViewFileSetup})
        Me.ViewDetailsToolStripMenuItem.Name = "ViewDetailsToolStripMenuItem"
        Me.ViewDetailsToolStripMenuItem.Size = New System.Drawing.Size(103, 24)
        Me.ViewDetailsToolStripMenuItem.Text = "View Details"
        '
        'MenuViewLog
        '
        Me.MenuViewLog.Name = "MenuViewLog"
        Me.MenuViewLog.Size = New System.Drawing.Size(249, 26)
        Me.MenuViewLog.Text = "Log"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(246, 6)
        '
        'MenuViewSource
        '
        Me.MenuViewSource.Name = "MenuViewSource"
        Me.MenuViewSource.Size = New System.Drawing.Size(249, 26)
        Me.MenuViewSource.Text = "Source"
        '
        'MenuViewDestination
        '
        Me.MenuViewDestination.Name = "MenuViewDestination"
        Me.MenuViewDestination.Size = New System.Drawing.Size(249, 26)
        Me.MenuViewDestination.Text = "Destination"
        '
        'MenuViewDestinationWithPickList
        '
        Me.MenuViewDestinationWithPickList.Name = "MenuViewDestinationWithPickList"
        Me.MenuViewDestinationWithPickList.Size = New System.Drawing.Size(249, 26)
        Me.MenuViewDestinationWithPickList.Text = "Destination with Pick File"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(246, 6)
        '
        'MenuViewPickList
        '
        Me.MenuViewPickList.Name = "MenuViewPickList"
        Me.MenuViewPickList.Size = New System.Drawing.Size(249, 26)
        Me.MenuViewPickList.Text = "Pick List"
        '
        'MenuViewXMLReport
        '
        Me.MenuViewXMLReport.Name = "MenuViewXMLReport"
        Me.MenuViewXMLReport.Size = New System.Drawing.Size(249, 26)
        Me.MenuViewXMLReport.Text = "XML Report"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(246, 6)
        '
        'MenuViewFileSetup
        '
        Me.MenuViewFileSetup.Name = "MenuViewFileSetup"
        Me.MenuViewFileSetup.Size = New System.Drawing.Size(249, 26)
        Me.MenuViewFileSetup.Text = "View File Setup"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuHelpContents, Me.MenuHelpIndex, Me.MenuHelpSearch, Me.ToolStripSeparator5, Me.LicenseMenuItem, Me.MenuHelpAbout})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'MenuHelpContents
        '
        Me.MenuHelpContents.Name = "MenuHelpContents"
        Me.MenuHelpContents.Size = New System.Drawing.Size(142, 26)
        Me.MenuHelpContents.Text = "Contents"
        '
        'MenuHelpIndex
        '
        Me.MenuHelpIndex.Name = "MenuHelpIndex"
        Me.MenuHelpIndex.Size = New System.Drawing.Size(142, 26)
        Me.MenuHelpIndex.Text = "Index"
        '
        'MenuHelpSearch
        '
        Me.MenuHelpSearch.Name = "MenuHelpSearch"
        Me.MenuHelpSearch.Size = New System.Drawing.Size(142, 26)
        Me.MenuHelpSearch.Text = "Search"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(139, 6)
        '
        'LicenseMenuItem
        '
        Me.LicenseMenuItem.Name = "LicenseMenuItem"
        Me.LicenseMenuItem.Size = New System.Drawing.Size(142, 26)
        Me.LicenseMenuItem.Text = "License"
        '
        'MenuHelpAbout
        '
        Me.MenuHelpAbout.Name = "MenuHelpAbout"
        Me.MenuHelpAbout.Size = New System.Drawing.Size(142, 26)
        Me.MenuHelpAbout.Text = "About"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TP_Test)
        Me.TabControl1.Controls.Add(Me.TP_Edit)
        Me.TabControl1.Controls.Add(Me.TP_Convert)
        Me.TabControl1.Controls.Add(Me.TP_Select)
        Me.TabControl1.Controls.Add(Me.TP_Sort)
        Me.TabControl1.Controls.Add(Me.TP_Annotate)
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(10, 258)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(960, 524)
        Me.TabControl1.TabIndex = 0
        '
        'TP_Test
        '
        Me.TP_Test.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TP_Test.Controls.Add(Me.GetVersion)
        Me.TP_Test.Controls.Add(Me.Label37)
        Me.TP_Test.Controls.Add(Me.Label31)
        Me.TP_Test.Controls.Add(Me.GroupBox1)
        Me.TP_Test.Controls.Add(Me.TestBalance)
        Me.TP_Test.Controls.Add(Me.TestAddDup)
        Me.TP_Test.Controls.Add(Me.TestDup)
        Me.TP_Test.Controls.Add(Me.TestPrintReady)
        Me.TP_Test.Controls.Add(Me.TestExchangeReady)
        Me.TP_Test.Location = New System.Drawing.Point(4, 26)
        Me.TP_Test.Name = "TP_Test"
        Me.TP_Test.Size = New System.Drawing.Size(952, 494)
        Me.TP_Test.TabIndex = 3
        Me.TP_Test.Text = "Test"
        Me.TP_Test.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(10, 323)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(249, 19)
        Me.Label37.TabIndex = 128
        Me.Label37.Text = "Right-click on a button for help"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(10, 9)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(931, 37)
        Me.Label31.TabIndex = 125
        Me.Label31.Text = "Test Image Cash Letters"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Verify937NsfBlob)
        Me.GroupBox1.Controls.Add(Me.B_VerifyIRDMode)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.T_Cores)
        Me.GroupBox1.Location = New System.Drawing.Point(557, 83)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(201, 129)
        Me.GroupBox1.TabIndex = 95
        Me.GroupBox1.TabStop = False
        '
        'TP_Edit
        '
        Me.TP_Edit.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TP_Edit.Controls.Add(Me.Label34)
        Me.TP_Edit.Controls.Add(Me.Label24)
        Me.TP_Edit.Controls.Add(Me.Balance)
        Me.TP_Edit.Controls.Add(Me.GroupBox5)
        Me.TP_Edit.Controls.Add(Me.GroupBox4)
        Me.TP_Edit.Controls.Add(Me.Append937)
        Me.TP_Edit.Controls.Add(Me.AppendCSV)
        Me.TP_Edit.Controls.Add(Me.Prepend937)
        Me.TP_Edit.Controls.Add(Me.PrependCSV)
        Me.TP_Edit.Controls.Add(Me.SplitCashLetter)
        Me.TP_Edit.Controls.Add(Me.Split)
        Me.TP_Edit.Controls.Add(Me.ListDelete)
        Me.TP_Edit.Controls.Add(Me.ItemCopy)
        Me.TP_Edit.Controls.Add(Me.ItemDelete)
        Me.TP_Edit.Controls.Add(Me.ListCopy)
        Me.TP_Edit.Controls.Add(Me.GetField)
        Me.TP_Edit.Location = New System.Drawing.Point(4, 26)
        Me.TP_Edit.Name = "TP_Edit"
        Me.TP_Edit.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Edit.Size = New System.Drawing.Size(952, 494)
        Me.TP_Edit.TabIndex = 0
        Me.TP_Edit.Text = "Edit"
        Me.TP_Edit.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(10, 323)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(249, 19)
        Me.Label34.TabIndex = 128
        Me.Label34.Text = "Right-click on a button for help"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(13, 9)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(931, 37)
        Me.Label24.TabIndex = 116
        Me.Label24.Text = "Edit Image Cash Letters"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.LimitBundle)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.T_BundleLimit)
        Me.GroupBox5.Location = New System.Drawing.Point(368, 193)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(384, 55)
        Me.GroupBox5.TabIndex = 115
        Me.GroupBox5.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.SetField)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.SetAllFields)
        Me.GroupBox4.Controls.Add(Me.T_SetInputData)
        Me.GroupBox4.Location = New System.Drawing.Point(368, 65)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(567, 83)
        Me.GroupBox4.TabIndex = 114
        Me.GroupBox4.TabStop = False
        '
        'Append937
        '
        Me.Append937.BackColor = System.Drawing.SystemColors.Control
        Me.Append937.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Append937.Location = New System.Drawing.Point(17, 65)
        Me.Append937.Name = "Append937"
        Me.Append937.Size = New System.Drawing.Size(163, 27)
        Me.Append937.TabIndex = 0
        Me.Append937.Text = "Append 9.37"
        Me.Append937.UseVisualStyleBackColor = False
        '
        'AppendCSV
        '
        Me.AppendCSV.BackColor = System.Drawing.SystemColors.Control
        Me.AppendCSV.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AppendCSV.Location = New System.Drawing.Point(17, 92)
        Me.AppendCSV.Name = "AppendCSV"
        Me.AppendCSV.Size = New System.Drawing.Size(163, 28)
        Me.AppendCSV.TabIndex = 1
        Me.AppendCSV.Text = "Append CSV"
        Me.AppendCSV.UseVisualStyleBackColor = False
        '
        'TP_Convert
        '
        Me.TP_Convert.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TP_Convert.Controls.Add(Me.btnConvertWithCredit)
        Me.TP_Convert.Controls.Add(Me.btnCreditRearImage)
        Me.TP_Convert.Controls.Add(Me.btnCreditImage)
        Me.TP_Convert.Controls.Add(Me.T_CreditRearImage)
        Me.TP_Convert.Controls.Add(Me.T_CreditFrontImage)
        Me.TP_Convert.Controls.Add(Me.T_CreditRouting)
        Me.TP_Convert.Controls.Add(Me.Label57)
        Me.TP_Convert.Controls.Add(Me.T_CreditAccountName)
        Me.TP_Convert.Controls.Add(Me.Label56)
        Me.TP_Convert.Controls.Add(Me.B_Include28)
        Me.TP_Convert.Controls.Add(Me.B_Include26)
        Me.TP_Convert.Controls.Add(Me.B_UpdateCreditImage)
        Me.TP_Convert.Controls.Add(Me.B_IncludeMicrOnCredit)
        Me.TP_Convert.Controls.Add(Me.B_IncludeCreditAmount)
        Me.TP_Convert.Controls.Add(Me.B_IncludeCreditImage)
        Me.TP_Convert.Controls.Add(Me.B_IncludeCreditItem)
        Me.TP_Convert.Controls.Add(Me.T_DestRec68Version)
        Me.TP_Convert.Controls.Add(Me.T_SourceRec68Version)
        Me.TP_Convert.Controls.Add(Me.Label54)
        Me.TP_Convert.Controls.Add(Me.Label55)
        Me.TP_Convert.Controls.Add(Me.B_ConvertFromMal)
        Me.TP_Convert.Controls.Add(Me.B_ConvertToMal)
        Me.TP_Convert.Controls.Add(Me.Label33)
        Me.TP_Convert.Controls.Add(Me.Label28)
        Me.TP_Convert.Controls.Add(Me.ConvertToCSVBlob)
        Me.TP_Convert.Controls.Add(Me.ConvertToCSVSit)
        Me.TP_Convert.Controls.Add(Me.ConvertFromCSV)
        Me.TP_Convert.Controls.Add(Me.T_CashLetterID)
        Me.TP_Convert.Controls.Add(Me.ConvertToSOP)
        Me.TP_Convert.Controls.Add(Me.ConvertToNSFSit)
        Me.TP_Convert.Controls.Add(Me.T_AccountNumber)
        Me.TP_Convert.Controls.Add(Me.GetFileType)
        Me.TP_Convert.Controls.Add(Me.T_CreatorDate)
        Me.TP_Convert.Controls.Add(Me.T_MaxImageSize)
        Me.TP_Convert.Controls.Add(Me.ConvertToNSFBlob)
        Me.TP_Convert.Controls.Add(Me.T_RepairThresh)
        Me.TP_Convert.Controls.Add(Me.ConvertFromNSF)
        Me.TP_Convert.Controls.Add(Me.ConvertFrom937)
        Me.TP_Convert.Controls.Add(Me.T_Sequence)
        Me.TP_Convert.Controls.Add(Me.ConvertTo180)
        Me.TP_Convert.Controls.Add(Me.C_FederalFormat)
        Me.TP_Convert.Controls.Add(Me.Label22)
        Me.TP_Convert.Controls.Add(Me.C_Encoding)
        Me.TP_Convert.Controls.Add(Me.T_CreatorRouting)
        Me.TP_Convert.Controls.Add(Me.B_ConvertNonABAtoCredit)
        Me.TP_Convert.Controls.Add(Me.C_ByteOrder)
        Me.TP_Convert.Controls.Add(Me.T_DestinationRouting)
        Me.TP_Convert.Controls.Add(Me.Label10)
        Me.TP_Convert.Controls.Add(Me.C_TIFFByteOrder)
        Me.TP_Convert.Controls.Add(Me.Label14)
        Me.TP_Convert.Controls.Add(Me.T_DestRec61Version)
        Me.TP_Convert.Controls.Add(Me.WriteReturnFindList)
        Me.TP_Convert.Controls.Add(Me.Label15)
        Me.TP_Convert.Controls.Add(Me.WriteReturnItem)
        Me.TP_Convert.Controls.Add(Me.Label20)
        Me.TP_Convert.Controls.Add(Me.T_SourceRec61Version)
        Me.TP_Convert.Controls.Add(Me.WriteReturn)
        Me.TP_Convert.Controls.Add(Me.Label16)
        Me.TP_Convert.Controls.Add(Me.Label17)
        Me.TP_Convert.Controls.Add(Me.Label18)
        Me.TP_Convert.Controls.Add(Me.Label19)
        Me.TP_Convert.Controls.Add(Me.B_ConvertImages)
        Me.TP_Convert.Controls.Add(Me.B_RepairImages)
        Me.TP_Convert.Controls.Add(Me.Label26)
        Me.TP_Convert.Controls.Add(Me.Label27)
        Me.TP_Convert.Controls.Add(Me.Label8)
        Me.TP_Convert.Controls.Add(Me.Label12)
        Me.TP_Convert.Controls.Add(Me.Label9)
        Me.TP_Convert.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TP_Convert.Location = New System.Drawing.Point(4, 26)
        Me.TP_Convert.Name = "TP_Convert"
        Me.TP_Convert.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Convert.Size = New System.Drawing.Size(952, 494)
        Me.TP_Convert.TabIndex = 1
        Me.TP_Convert.Text = "Convert / Write Return"
        Me.TP_Convert.UseVisualStyleBackColor = True
        '
        'btnConvertWithCredit
        '
        Me.btnConvertWithCredit.BackColor = System.Drawing.SystemColors.Control
        Me.btnConvertWithCredit.Location = New System.Drawing.Point(10, 191)
        Me.btnConvertWithCredit.Name = "btnConvertWithCredit"
        Me.btnConvertWithCredit.Size = New System.Drawing.Size(163, 28)
        Me.btnConvertWithCredit.TabIndex = 149
        Me.btnConvertWithCredit.Text = "Convert With Credit"
        Me.btnConvertWithCredit.UseVisualStyleBackColor = False
        '
        'btnCreditRearImage
        '
        Me.btnCreditRearImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.btnCreditRearImage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreditRearImage.Location = New System.Drawing.Point(267, 464)
        Me.btnCreditRearImage.Name = "btnCreditRearImage"
        Me.btnCreditRearImage.Size = New System.Drawing.Size(156, 27)
        Me.btnCreditRearImage.TabIndex = 148
        Me.btnCreditRearImage.Text = "Credit Rear Image:"
        Me.btnCreditRearImage.UseVisualStyleBackColor = False
        '
        'btnCreditImage
        '
        Me.btnCreditImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.btnCreditImage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreditImage.Location = New System.Drawing.Point(267, 435)
        Me.btnCreditImage.Name = "btnCreditImage"
        Me.btnCreditImage.Size = New System.Drawing.Size(156, 27)
        Me.btnCreditImage.TabIndex = 147
        Me.btnCreditImage.Text = "Credit Front Image:"
        Me.btnCreditImage.UseVisualStyleBackColor = False
        '
        'T_CreditRearImage
        '
        Me.T_CreditRearImage.Location = New System.Drawing.Point(422, 465)
        Me.T_CreditRearImage.Name = "T_CreditRearImage"
        Me.T_CreditRearImage.Size = New System.Drawing.Size(509, 24)
        Me.T_CreditRearImage.TabIndex = 146
        '
        'T_CreditFrontImage
        '
        Me.T_CreditFrontImage.Location = New System.Drawing.Point(422, 435)
        Me.T_CreditFrontImage.Name = "T_CreditFrontImage"
        Me.T_CreditFrontImage.Size = New System.Drawing.Size(509, 24)
        Me.T_CreditFrontImage.TabIndex = 145
        '
        'T_CreditRouting
        '
        Me.T_CreditRouting.Location = New System.Drawing.Point(768, 374)
        Me.T_CreditRouting.Name = "T_CreditRouting"
        Me.T_CreditRouting.Size = New System.Drawing.Size(163, 24)
        Me.T_CreditRouting.TabIndex = 143
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(605, 374)
        Me.Label57.Name = "Label57"
        Me.Label57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label57.Size = New System.Drawing.Size(163, 28)
        Me.Label57.TabIndex = 144
        Me.Label57.Text = "Credit Routing:"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T_CreditAccountName
        '
        Me.T_CreditAccountName.Location = New System.Drawing.Point(768, 405)
        Me.T_CreditAccountName.Name = "T_CreditAccountName"
        Me.T_CreditAccountName.Size = New System.Drawing.Size(163, 24)
        Me.T_CreditAccountName.TabIndex = 141
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(605, 405)
        Me.Label56.Name = "Label56"
        Me.Label56.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label56.Size = New System.Drawing.Size(163, 28)
        Me.Label56.TabIndex = 142
        Me.Label56.Text = "Credit Account Name:"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'B_Include28
        '
        Me.B_Include28.AutoSize = True
        Me.B_Include28.Location = New System.Drawing.Point(359, 330)
        Me.B_Include28.Name = "B_Include28"
        Me.B_Include28.Size = New System.Drawing.Size(157, 21)
        Me.B_Include28.TabIndex = 140
        Me.B_Include28.Text = "Include Record 28"
        Me.B_Include28.UseVisualStyleBackColor = True
        '
        'B_Include26
        '
        Me.B_Include26.AutoSize = True
        Me.B_Include26.Location = New System.Drawing.Point(359, 304)
        Me.B_Include26.Name = "B_Include26"
        Me.B_Include26.Size = New System.Drawing.Size(157, 21)
        Me.B_Include26.TabIndex = 139
        Me.B_Include26.Text = "Include Record 26"
        Me.B_Include26.UseVisualStyleBackColor = True
        '
        'B_UpdateCreditImage
        '
        Me.B_UpdateCreditImage.AutoSize = True
        Me.B_UpdateCreditImage.Location = New System.Drawing.Point(359, 279)
        Me.B_UpdateCreditImage.Name = "B_UpdateCreditImage"
        Me.B_UpdateCreditImage.Size = New System.Drawing.Size(175, 21)
        Me.B_UpdateCreditImage.TabIndex = 138
        Me.B_UpdateCreditImage.Text = "Update Credit Image"
        Me.B_UpdateCreditImage.UseVisualStyleBackColor = True
        '
        'B_IncludeMicrOnCredit
        '
        Me.B_IncludeMicrOnCredit.AutoSize = True
        Me.B_IncludeMicrOnCredit.Location = New System.Drawing.Point(359, 253)
        Me.B_IncludeMicrOnCredit.Name = "B_IncludeMicrOnCredit"
        Me.B_IncludeMicrOnCredit.Size = New System.Drawing.Size(231, 21)
        Me.B_IncludeMicrOnCredit.TabIndex = 137
        Me.B_IncludeMicrOnCredit.Text = "Include Micr on Credit Image"
        Me.B_IncludeMicrOnCredit.UseVisualStyleBackColor = True
        '
        'B_IncludeCreditAmount
        '
        Me.B_IncludeCreditAmount.AutoSize = True
        Me.B_IncludeCreditAmount.Location = New System.Drawing.Point(359, 412)
        Me.B_IncludeCreditAmount.Name = "B_IncludeCreditAmount"
        Me.B_IncludeCreditAmount.Size = New System.Drawing.Size(243, 21)
        Me.B_IncludeCreditAmount.TabIndex = 136
        Me.B_IncludeCreditAmount.Text = "Include Credit Amount in Total"
        Me.B_IncludeCreditAmount.UseVisualStyleBackColor = True
        '
        'B_IncludeCreditImage
        '
        Me.B_IncludeCreditImage.AutoSize = True
        Me.B_IncludeCreditImage.Location = New System.Drawing.Point(359, 384)
        Me.B_IncludeCreditImage.Name = "B_IncludeCreditImage"
        Me.B_IncludeCreditImage.Size = New System.Drawing.Size(232, 21)
        Me.B_IncludeCreditImage.TabIndex = 135
        Me.B_IncludeCreditImage.Text = "Include Credit Image in Total"
        Me.B_IncludeCreditImage.UseVisualStyleBackColor = True
        '
        'B_IncludeCreditItem
        '
        Me.B_IncludeCreditItem.AutoSize = True
        Me.B_IncludeCreditItem.Location = New System.Drawing.Point(359, 356)
        Me.B_IncludeCreditItem.Name = "B_IncludeCreditItem"
        Me.B_IncludeCreditItem.Size = New System.Drawing.Size(221, 21)
        Me.B_IncludeCreditItem.TabIndex = 134
        Me.B_IncludeCreditItem.Text = "Include Credit Item in Total"
        Me.B_IncludeCreditItem.UseVisualStyleBackColor = True
        '
        'T_DestRec68Version
        '
        Me.T_DestRec68Version.Location = New System.Drawing.Point(530, 222)
        Me.T_DestRec68Version.Name = "T_DestRec68Version"
        Me.T_DestRec68Version.Size = New System.Drawing.Size(47, 24)
        Me.T_DestRec68Version.TabIndex = 131
        Me.T_DestRec68Version.Text = "0"
        '
        'T_SourceRec68Version
        '
        Me.T_SourceRec68Version.Location = New System.Drawing.Point(530, 195)
        Me.T_SourceRec68Version.Name = "T_SourceRec68Version"
        Me.T_SourceRec68Version.Size = New System.Drawing.Size(47, 24)
        Me.T_SourceRec68Version.TabIndex = 130
        Me.T_SourceRec68Version.Text = "0"
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(359, 195)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(171, 27)
        Me.Label54.TabIndex = 132
        Me.Label54.Text = "Source Rec. 68 Version:"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(359, 222)
        Me.Label55.Name = "Label55"
        Me.Label55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label55.Size = New System.Drawing.Size(171, 28)
        Me.Label55.TabIndex = 133
        Me.Label55.Text = "Dest. Rec. 68 Version:"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'B_ConvertFromMal
        '
        Me.B_ConvertFromMal.BackColor = System.Drawing.SystemColors.Control
        Me.B_ConvertFromMal.Location = New System.Drawing.Point(359, 157)
        Me.B_ConvertFromMal.Name = "B_ConvertFromMal"
        Me.B_ConvertFromMal.Size = New System.Drawing.Size(182, 28)
        Me.B_ConvertFromMal.TabIndex = 129
        Me.B_ConvertFromMal.Text = "Convert From Mal"
        Me.B_ConvertFromMal.UseVisualStyleBackColor = False
        '
        'B_ConvertToMal
        '
        Me.B_ConvertToMal.BackColor = System.Drawing.SystemColors.Control
        Me.B_ConvertToMal.Location = New System.Drawing.Point(359, 129)
        Me.B_ConvertToMal.Name = "B_ConvertToMal"
        Me.B_ConvertToMal.Size = New System.Drawing.Size(182, 28)
        Me.B_ConvertToMal.TabIndex = 128
        Me.B_ConvertToMal.Text = "Convert To Mal"
        Me.B_ConvertToMal.UseVisualStyleBackColor = False
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.SystemColors.Info
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(10, 469)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(249, 19)
        Me.Label33.TabIndex = 127
        Me.Label33.Text = "Right-click on a button for help"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(10, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(931, 37)
        Me.Label28.TabIndex = 122
        Me.Label28.Text = "Convert Image Cash Letters / Create Return Image Cash Letters"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TP_Select
        '
        Me.TP_Select.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TP_Select.Controls.Add(Me.Label35)
        Me.TP_Select.Controls.Add(Me.Label29)
        Me.TP_Select.Controls.Add(Me.GroupBox6)
        Me.TP_Select.Controls.Add(Me.SelectItem937)
        Me.TP_Select.Controls.Add(Me.SelectItemCSV)
        Me.TP_Select.Controls.Add(Me.SelectList937)
        Me.TP_Select.Controls.Add(Me.SelectListCSV)
        Me.TP_Select.Location = New System.Drawing.Point(4, 26)
        Me.TP_Select.Name = "TP_Select"
        Me.TP_Select.Size = New System.Drawing.Size(952, 494)
        Me.TP_Select.TabIndex = 5
        Me.TP_Select.Text = "Select"
        Me.TP_Select.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(10, 323)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(249, 19)
        Me.Label35.TabIndex = 128
        Me.Label35.Text = "Right-click on a button for help"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(10, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(931, 37)
        Me.Label29.TabIndex = 123
        Me.Label29.Text = "Image Cash Letter Subset Selection"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.FindPick937)
        Me.GroupBox6.Controls.Add(Me.NotCorrectableList)
        Me.GroupBox6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(461, 102)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(201, 110)
        Me.GroupBox6.TabIndex = 48
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Pick List"
        '
        'TP_Sort
        '
        Me.TP_Sort.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TP_Sort.Controls.Add(Me.GroupBox12)
        Me.TP_Sort.Controls.Add(Me.GroupBox11)
        Me.TP_Sort.Controls.Add(Me.GroupBox10)
        Me.TP_Sort.Controls.Add(Me.GroupBox9)
        Me.TP_Sort.Controls.Add(Me.Label36)
        Me.TP_Sort.Controls.Add(Me.Label30)
        Me.TP_Sort.Controls.Add(Me.GroupBox3)
        Me.TP_Sort.Controls.Add(Me.GroupBox2)
        Me.TP_Sort.Location = New System.Drawing.Point(4, 26)
        Me.TP_Sort.Name = "TP_Sort"
        Me.TP_Sort.Size = New System.Drawing.Size(952, 494)
        Me.TP_Sort.TabIndex = 2
        Me.TP_Sort.Text = "Sort / Merge"
        Me.TP_Sort.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.T_SortStartItem)
        Me.GroupBox12.Controls.Add(Me.Label53)
        Me.GroupBox12.Controls.Add(Me.B_SortDupsNoAmount)
        Me.GroupBox12.Controls.Add(Me.B_SortDetectDups)
        Me.GroupBox12.Location = New System.Drawing.Point(30, 193)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(888, 59)
        Me.GroupBox12.TabIndex = 181
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Sort/Detect Duplicates"
        '
        'T_SortStartItem
        '
        Me.T_SortStartItem.Location = New System.Drawing.Point(707, 22)
        Me.T_SortStartItem.Name = "T_SortStartItem"
        Me.T_SortStartItem.Size = New System.Drawing.Size(96, 24)
        Me.T_SortStartItem.TabIndex = 187
        Me.T_SortStartItem.Text = "0"
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(601, 20)
        Me.Label53.Name = "Label53"
        Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label53.Size = New System.Drawing.Size(102, 27)
        Me.Label53.TabIndex = 186
        Me.Label53.Text = "Start Item:"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'B_SortDupsNoAmount
        '
        Me.B_SortDupsNoAmount.BackColor = System.Drawing.SystemColors.Control
        Me.B_SortDupsNoAmount.Location = New System.Drawing.Point(371, 22)
        Me.B_SortDupsNoAmount.Name = "B_SortDupsNoAmount"
        Me.B_SortDupsNoAmount.Size = New System.Drawing.Size(195, 28)
        Me.B_SortDupsNoAmount.TabIndex = 185
        Me.B_SortDupsNoAmount.Text = "Sort Dups (No Amount)"
        Me.B_SortDupsNoAmount.UseVisualStyleBackColor = False
        '
        'B_SortDetectDups
        '
        Me.B_SortDetectDups.BackColor = System.Drawing.SystemColors.Control
        Me.B_SortDetectDups.Location = New System.Drawing.Point(104, 21)
        Me.B_SortDetectDups.Name = "B_SortDetectDups"
        Me.B_SortDetectDups.Size = New System.Drawing.Size(164, 27)
        Me.B_SortDetectDups.TabIndex = 184
        Me.B_SortDetectDups.Text = "Sort/Detect Dups"
        Me.B_SortDetectDups.UseVisualStyleBackColor = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.B_SortMicrFields)
        Me.GroupBox11.Controls.Add(Me.CB_Amount)
        Me.GroupBox11.Controls.Add(Me.CB_Check)
        Me.GroupBox11.Controls.Add(Me.CB_Account)
        Me.GroupBox11.Controls.Add(Me.CB_Route)
        Me.GroupBox11.Controls.Add(Me.Label49)
        Me.GroupBox11.Controls.Add(Me.Label50)
        Me.GroupBox11.Controls.Add(Me.Label51)
        Me.GroupBox11.Controls.Add(Me.Label52)
        Me.GroupBox11.Location = New System.Drawing.Point(31, 258)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(887, 65)
        Me.GroupBox11.TabIndex = 180
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Sort MICR Fields and Sort Order"
        '
        'B_SortMicrFields
        '
        Me.B_SortMicrFields.BackColor = System.Drawing.SystemColors.Control
        Me.B_SortMicrFields.Location = New System.Drawing.Point(18, 25)
        Me.B_SortMicrFields.Name = "B_SortMicrFields"
        Me.B_SortMicrFields.Size = New System.Drawing.Size(154, 28)
        Me.B_SortMicrFields.TabIndex = 186
        Me.B_SortMicrFields.Text = "Sort Micr Fields"
        Me.B_SortMicrFields.UseVisualStyleBackColor = False
        '
        'CB_Amount
        '
        Me.CB_Amount.FormattingEnabled = True
        Me.CB_Amount.Items.AddRange(New Object() {"Low-High", "Off", "High-Low"})
        Me.CB_Amount.Location = New System.Drawing.Point(775, 28)
        Me.CB_Amount.Name = "CB_Amount"
        Me.CB_Amount.Size = New System.Drawing.Size(94, 25)
        Me.CB_Amount.TabIndex = 7
        Me.CB_Amount.Text = "Low-High"
        '
        'CB_Check
        '
        Me.CB_Check.FormattingEnabled = True
        Me.CB_Check.Items.AddRange(New Object() {"Low-High", "Off", "High-Low"})
        Me.CB_Check.Location = New System.Drawing.Point(596, 28)
        Me.CB_Check.Name = "CB_Check"
        Me.CB_Check.Size = New System.Drawing.Size(90, 25)
        Me.CB_Check.TabIndex = 6
        Me.CB_Check.Text = "Low-High"
        '
        'CB_Account
        '
        Me.CB_Account.FormattingEnabled = True
        Me.CB_Account.Items.AddRange(New Object() {"Low-High", "Off", "High-Low"})
        Me.CB_Account.Location = New System.Drawing.Point(422, 28)
        Me.CB_Account.Name = "CB_Account"
        Me.CB_Account.Size = New System.Drawing.Size(92, 25)
        Me.CB_Account.TabIndex = 5
        Me.CB_Account.Text = "Low-High"
        '
        'CB_Route
        '
        Me.CB_Route.FormattingEnabled = True
        Me.CB_Route.Items.AddRange(New Object() {"Low-High", "Off", "High-Low"})
        Me.CB_Route.Location = New System.Drawing.Point(247, 27)
        Me.CB_Route.Name = "CB_Route"
        Me.CB_Route.Size = New System.Drawing.Size(90, 25)
        Me.CB_Route.TabIndex = 4
        Me.CB_Route.Text = "Low-High"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(709, 32)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(69, 17)
        Me.Label49.TabIndex = 3
        Me.Label49.Text = "Amount:"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(542, 32)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(55, 17)
        Me.Label50.TabIndex = 2
        Me.Label50.Text = "Check:"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(354, 32)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(70, 17)
        Me.Label51.TabIndex = 1
        Me.Label51.Text = "Account:"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(192, 31)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(55, 17)
        Me.Label52.TabIndex = 0
        Me.Label52.Text = "Route:"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.MergeBundle)
        Me.GroupBox10.Controls.Add(Me.MergeCL)
        Me.GroupBox10.Location = New System.Drawing.Point(694, 39)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(225, 151)
        Me.GroupBox10.TabIndex = 134
        Me.GroupBox10.TabStop = False
        '
        'MergeBundle
        '
        Me.MergeBundle.BackColor = System.Drawing.SystemColors.Control
        Me.MergeBundle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MergeBundle.Location = New System.Drawing.Point(31, 29)
        Me.MergeBundle.Name = "MergeBundle"
        Me.MergeBundle.Size = New System.Drawing.Size(163, 28)
        Me.MergeBundle.TabIndex = 135
        Me.MergeBundle.Text = "Merge Bundles"
        Me.MergeBundle.UseVisualStyleBackColor = False
        '
        'MergeCL
        '
        Me.MergeCL.BackColor = System.Drawing.SystemColors.Control
        Me.MergeCL.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MergeCL.Location = New System.Drawing.Point(31, 97)
        Me.MergeCL.Name = "MergeCL"
        Me.MergeCL.Size = New System.Drawing.Size(163, 28)
        Me.MergeCL.TabIndex = 134
        Me.MergeCL.Text = "Merge Cash Letters"
        Me.MergeCL.UseVisualStyleBackColor = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Merge)
        Me.GroupBox9.Controls.Add(Me.MergeList)
        Me.GroupBox9.Location = New System.Drawing.Point(454, 38)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(210, 152)
        Me.GroupBox9.TabIndex = 133
        Me.GroupBox9.TabStop = False
        '
        'Merge
        '
        Me.Merge.BackColor = System.Drawing.SystemColors.Control
        Me.Merge.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Merge.Location = New System.Drawing.Point(26, 30)
        Me.Merge.Name = "Merge"
        Me.Merge.Size = New System.Drawing.Size(164, 28)
        Me.Merge.TabIndex = 133
        Me.Merge.Text = "Merge (Sorted Files)"
        Me.Merge.UseVisualStyleBackColor = False
        '
        'MergeList
        '
        Me.MergeList.BackColor = System.Drawing.SystemColors.Control
        Me.MergeList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MergeList.Location = New System.Drawing.Point(25, 98)
        Me.MergeList.Name = "MergeList"
        Me.MergeList.Size = New System.Drawing.Size(163, 28)
        Me.MergeList.TabIndex = 136
        Me.MergeList.Text = "Merge Files"
        Me.MergeList.UseVisualStyleBackColor = False
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(10, 328)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(249, 18)
        Me.Label36.TabIndex = 128
        Me.Label36.Text = "Right-click on a button for help"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(10, 9)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(931, 37)
        Me.Label30.TabIndex = 124
        Me.Label30.Text = "Sort / Merge Image Cash Letters"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CutterSort)
        Me.GroupBox3.Controls.Add(Me.T_nUp)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Location = New System.Drawing.Point(31, 38)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(394, 55)
        Me.GroupBox3.TabIndex = 84
        Me.GroupBox3.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Sort)
        Me.GroupBox2.Controls.Add(Me.T_FileSetIndex)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.SortBofD)
        Me.GroupBox2.Location = New System.Drawing.Point(31, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(394, 94)
        Me.GroupBox2.TabIndex = 83
        Me.GroupBox2.TabStop = False
        '
        'TP_Annotate
        '
        Me.TP_Annotate.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TP_Annotate.Controls.Add(Me.RB_VerticalBoxEndorse)
        Me.TP_Annotate.Controls.Add(Me.RB_HorizontalBoxEndorse)
        Me.TP_Annotate.Controls.Add(Me.RB_BOFD)
        Me.TP_Annotate.Controls.Add(Me.RB_Bank)
        Me.TP_Annotate.Controls.Add(Me.RB_Deposit)
        Me.TP_Annotate.Controls.Add(Me.T_EndorseDepositName)
        Me.TP_Annotate.Controls.Add(Me.T_EndorseDAN)
        Me.TP_Annotate.Controls.Add(Me.T_EndorseBankName)
        Me.TP_Annotate.Controls.Add(Me.T_EndorseBankRouting)
        Me.TP_Annotate.Controls.Add(Me.Label45)
        Me.TP_Annotate.Controls.Add(Me.Label46)
        Me.TP_Annotate.Controls.Add(Me.Label47)
        Me.TP_Annotate.Controls.Add(Me.Label48)
        Me.TP_Annotate.Controls.Add(Me.B_Endorse937)
        Me.TP_Annotate.Controls.Add(Me.T_EndorseRight)
        Me.TP_Annotate.Controls.Add(Me.T_EndorseBottom)
        Me.TP_Annotate.Controls.Add(Me.T_EndorseWidth)
        Me.TP_Annotate.Controls.Add(Me.T_EndorseHeight)
        Me.TP_Annotate.Controls.Add(Me.T_EndorseDrawingOptions)
        Me.TP_Annotate.Controls.Add(Me.T_EndorseFontStyle)
        Me.TP_Annotate.Controls.Add(Me.Label39)
        Me.TP_Annotate.Controls.Add(Me.Label40)
        Me.TP_Annotate.Controls.Add(Me.Label41)
        Me.TP_Annotate.Controls.Add(Me.Label42)
        Me.TP_Annotate.Controls.Add(Me.Label43)
        Me.TP_Annotate.Controls.Add(Me.Label44)
        Me.TP_Annotate.Controls.Add(Me.Label38)
        Me.TP_Annotate.Controls.Add(Me.Label32)
        Me.TP_Annotate.Location = New System.Drawing.Point(4, 26)
        Me.TP_Annotate.Name = "TP_Annotate"
        Me.TP_Annotate.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Annotate.Size = New System.Drawing.Size(952, 494)
        Me.TP_Annotate.TabIndex = 6
        Me.TP_Annotate.Text = "Annotate"
        '
        'RB_VerticalBoxEndorse
        '
        Me.RB_VerticalBoxEndorse.AutoSize = True
        Me.RB_VerticalBoxEndorse.Location = New System.Drawing.Point(762, 250)
        Me.RB_VerticalBoxEndorse.Name = "RB_VerticalBoxEndorse"
        Me.RB_VerticalBoxEndorse.Size = New System.Drawing.Size(172, 21)
        Me.RB_VerticalBoxEndorse.TabIndex = 183
        Me.RB_VerticalBoxEndorse.TabStop = True
        Me.RB_VerticalBoxEndorse.Text = "Vertical Box Endorse"
        Me.RB_VerticalBoxEndorse.UseVisualStyleBackColor = True
        '
        'RB_HorizontalBoxEndorse
        '
        Me.RB_HorizontalBoxEndorse.AutoSize = True
        Me.RB_HorizontalBoxEndorse.Location = New System.Drawing.Point(559, 250)
        Me.RB_HorizontalBoxEndorse.Name = "RB_HorizontalBoxEndorse"
        Me.RB_HorizontalBoxEndorse.Size = New System.Drawing.Size(192, 21)
        Me.RB_HorizontalBoxEndorse.TabIndex = 182
        Me.RB_HorizontalBoxEndorse.TabStop = True
        Me.RB_HorizontalBoxEndorse.Text = "Horizontal Box Endorse"
        Me.RB_HorizontalBoxEndorse.UseVisualStyleBackColor = True
        '
        'RB_BOFD
        '
        Me.RB_BOFD.AutoSize = True
        Me.RB_BOFD.Location = New System.Drawing.Point(422, 250)
        Me.RB_BOFD.Name = "RB_BOFD"
        Me.RB_BOFD.Size = New System.Drawing.Size(129, 21)
        Me.RB_BOFD.TabIndex = 175
        Me.RB_BOFD.TabStop = True
        Me.RB_BOFD.Text = "BOFD Endorse"
        Me.RB_BOFD.UseVisualStyleBackColor = True
        '
        'RB_Bank
        '
        Me.RB_Bank.AutoSize = True
        Me.RB_Bank.Location = New System.Drawing.Point(232, 252)
        Me.RB_Bank.Name = "RB_Bank"
        Me.RB_Bank.Size = New System.Drawing.Size(181, 21)
        Me.RB_Bank.TabIndex = 174
        Me.RB_Bank.TabStop = True
        Me.RB_Bank.Text = "Bank/Transit Endorse"
        Me.RB_Bank.UseVisualStyleBackColor = True
        '
        'RB_Deposit
        '
        Me.RB_Deposit.AutoSize = True
        Me.RB_Deposit.Location = New System.Drawing.Point(29, 252)
        Me.RB_Deposit.Name = "RB_Deposit"
        Me.RB_Deposit.Size = New System.Drawing.Size(191, 21)
        Me.RB_Deposit.TabIndex = 173
        Me.RB_Deposit.TabStop = True
        Me.RB_Deposit.Text = "Deposit/Payee Endorse"
        Me.RB_Deposit.UseVisualStyleBackColor = True
        '
        'T_EndorseDepositName
        '
        Me.T_EndorseDepositName.Location = New System.Drawing.Point(173, 185)
        Me.T_EndorseDepositName.Name = "T_EndorseDepositName"
        Me.T_EndorseDepositName.Size = New System.Drawing.Size(240, 24)
        Me.T_EndorseDepositName.TabIndex = 171
        Me.T_EndorseDepositName.Tag = ""
        '
        'T_EndorseDAN
        '
        Me.T_EndorseDAN.Location = New System.Drawing.Point(173, 157)
        Me.T_EndorseDAN.Name = "T_EndorseDAN"
        Me.T_EndorseDAN.Size = New System.Drawing.Size(240, 24)
        Me.T_EndorseDAN.TabIndex = 170
        '
        'T_EndorseBankName
        '
        Me.T_EndorseBankName.Location = New System.Drawing.Point(173, 102)
        Me.T_EndorseBankName.Name = "T_EndorseBankName"
        Me.T_EndorseBankName.Size = New System.Drawing.Size(240, 24)
        Me.T_EndorseBankName.TabIndex = 169
        '
        'T_EndorseBankRouting
        '
        Me.T_EndorseBankRouting.Location = New System.Drawing.Point(173, 129)
        Me.T_EndorseBankRouting.Name = "T_EndorseBankRouting"
        Me.T_EndorseBankRouting.Size = New System.Drawing.Size(240, 24)
        Me.T_EndorseBankRouting.TabIndex = 168
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(58, 185)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(109, 17)
        Me.Label45.TabIndex = 167
        Me.Label45.Text = "Deposit Name:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(10, 157)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(163, 17)
        Me.Label46.TabIndex = 166
        Me.Label46.Text = "Deposit Acct. Number:"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(77, 102)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(92, 17)
        Me.Label47.TabIndex = 165
        Me.Label47.Text = "Bank Name:"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(67, 129)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(107, 17)
        Me.Label48.TabIndex = 164
        Me.Label48.Text = "Bank Routing:"
        '
        'B_Endorse937
        '
        Me.B_Endorse937.BackColor = System.Drawing.SystemColors.Control
        Me.B_Endorse937.Location = New System.Drawing.Point(826, 102)
        Me.B_Endorse937.Name = "B_Endorse937"
        Me.B_Endorse937.Size = New System.Drawing.Size(105, 55)
        Me.B_Endorse937.TabIndex = 163
        Me.B_Endorse937.Text = "Endorse 9.37"
        Me.B_Endorse937.UseVisualStyleBackColor = False
        '
        'T_EndorseRight
        '
        Me.T_EndorseRight.Location = New System.Drawing.Point(826, 203)
        Me.T_EndorseRight.Name = "T_EndorseRight"
        Me.T_EndorseRight.Size = New System.Drawing.Size(105, 24)
        Me.T_EndorseRight.TabIndex = 162
        Me.T_EndorseRight.Text = "0"
        '
        'T_EndorseBottom
        '
        Me.T_EndorseBottom.Location = New System.Drawing.Point(826, 175)
        Me.T_EndorseBottom.Name = "T_EndorseBottom"
        Me.T_EndorseBottom.Size = New System.Drawing.Size(105, 24)
        Me.T_EndorseBottom.TabIndex = 161
        Me.T_EndorseBottom.Text = "0"
        '
        'T_EndorseWidth
        '
        Me.T_EndorseWidth.Location = New System.Drawing.Point(576, 203)
        Me.T_EndorseWidth.Name = "T_EndorseWidth"
        Me.T_EndorseWidth.Size = New System.Drawing.Size(106, 24)
        Me.T_EndorseWidth.TabIndex = 160
        Me.T_EndorseWidth.Text = "0"
        '
        'T_EndorseHeight
        '
        Me.T_EndorseHeight.Location = New System.Drawing.Point(576, 175)
        Me.T_EndorseHeight.Name = "T_EndorseHeight"
        Me.T_EndorseHeight.Size = New System.Drawing.Size(106, 24)
        Me.T_EndorseHeight.TabIndex = 159
        Me.T_EndorseHeight.Text = "0"
        '
        'T_EndorseDrawingOptions
        '
        Me.T_EndorseDrawingOptions.Location = New System.Drawing.Point(547, 129)
        Me.T_EndorseDrawingOptions.Name = "T_EndorseDrawingOptions"
        Me.T_EndorseDrawingOptions.Size = New System.Drawing.Size(259, 24)
        Me.T_EndorseDrawingOptions.TabIndex = 158
        '
        'T_EndorseFontStyle
        '
        Me.T_EndorseFontStyle.Location = New System.Drawing.Point(547, 102)
        Me.T_EndorseFontStyle.Name = "T_EndorseFontStyle"
        Me.T_EndorseFontStyle.Size = New System.Drawing.Size(259, 24)
        Me.T_EndorseFontStyle.TabIndex = 157
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(701, 203)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(124, 17)
        Me.Label39.TabIndex = 156
        Me.Label39.Text = "Right Offset (in):"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(691, 175)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(140, 17)
        Me.Label40.TabIndex = 155
        Me.Label40.Text = "Bottom Offset (in):"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(432, 203)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(143, 17)
        Me.Label41.TabIndex = 154
        Me.Label41.Text = "Endorse Width (in):"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(432, 175)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(148, 17)
        Me.Label42.TabIndex = 153
        Me.Label42.Text = "Endorse Height (in):"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(422, 129)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(128, 17)
        Me.Label43.TabIndex = 152
        Me.Label43.Text = "Drawing Options:"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(461, 102)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(83, 17)
        Me.Label44.TabIndex = 151
        Me.Label44.Text = "Font Style:"
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(10, 323)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(249, 19)
        Me.Label38.TabIndex = 129
        Me.Label38.Text = "Right-click on a button for help"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(10, 9)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(931, 37)
        Me.Label32.TabIndex = 126
        Me.Label32.Text = "Annotate Check Images"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.T_CashLetter)
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.T_Bundle)
        Me.GroupBox8.Controls.Add(Me.Label4)
        Me.GroupBox8.Controls.Add(Me.T_Item)
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.Controls.Add(Me.T_Record)
        Me.GroupBox8.Controls.Add(Me.Label1)
        Me.GroupBox8.Controls.Add(Me.T_Field)
        Me.GroupBox8.Controls.Add(Me.Label2)
        Me.GroupBox8.Controls.Add(Me.T_Occurrence)
        Me.GroupBox8.Location = New System.Drawing.Point(691, 28)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(279, 194)
        Me.GroupBox8.TabIndex = 129
        Me.GroupBox8.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(989, 785)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.T_NewDestFileName)
        Me.Controls.Add(Me.T_PickFile)
        Me.Controls.Add(Me.T_ReportFile)
        Me.Controls.Add(Me.T_AuxFileName)
        Me.Controls.Add(Me.T_FileName)
        Me.Controls.Add(Me.T_SourceDir)
        Me.Controls.Add(Me.PickFile)
        Me.Controls.Add(Me.ReportFile)
        Me.Controls.Add(Me.DestinationFile)
        Me.Controls.Add(Me.AuxFileName)
        Me.Controls.Add(Me.T_ReturnCodeData)
        Me.Controls.Add(Me.FileName)
        Me.Controls.Add(Me.WorkingDirectory)
        Me.Controls.Add(Me.Label23)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "X9 Tools "
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TP_Test.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TP_Edit.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TP_Convert.ResumeLayout(False)
        Me.TP_Convert.PerformLayout()
        Me.TP_Select.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TP_Sort.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TP_Annotate.ResumeLayout(False)
        Me.TP_Annotate.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
