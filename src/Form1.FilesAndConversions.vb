' Handles the file and folder pickers and the conversion and append buttons of the main form, each
' of which hands the chosen paths to the shared ax9obj library object. Most action handlers share
' one shape: require T_FileName, set g_nActiveOperationResult to 0, read parameters, show the wait
' cursor, call ax9obj, restore the cursor, report success or GetMessage text for a nonzero code,
' then set g_nActiveOperationResult to 1. Several conversions also set g_nActiveOperation to
' ACT_CONVERT for the length of the library call and back to ACT_NONE after it. Right-click
' MouseDown handlers open the help file by keyword when g_nActiveHelpEnable is nonzero.
Imports System.Runtime.InteropServices	'Marshal
Imports System.Windows.Forms				'Application
Imports MelsaRia.X9Lib				'X9Lib namespace

Imports X9Tools.MelsaRia.Licensing.AmpLM			'TLicensingManager


Partial Public Class Form1
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds one of two title formats: with an empty preset the text is APP_NAME, " * v", the
	''' version and the days-left text in parentheses. A nonempty preset replaces it with "X9
	''' Tools", the version, " - ", the preset and "Presets" joined with no space between them. The
	''' first format is built before the test, so AX9LIB_DaysLeftText is called on every call, even
	''' when a preset then discards its result.
	''' </summary>
	Private Sub CreateAppTitleBar(ByVal strPreset As String)

		Dim strPresetText As String = ""
		Dim strTitleBarText As String = ""
		strTitleBarText = String.Format("{0} * v{1} ({2})", APP_NAME, g_strVersionNumber, AX9LIB_DaysLeftText())
		If strPreset <> "" Then
			strPresetText = strPreset
			strTitleBarText = "X9 Tools " & g_strVersionNumber & " - " & strPresetText & "Presets"
		End If
		Me.Text = strTitleBarText

	End Sub

	''' <summary>
	''' Opens the folder dialog at the path now in T_SourceDir. On OK the new path goes to both the
	''' text box and VBG.g_ax9workingDir, so the two stay equal. On cancel neither changes, but
	''' g_nActiveOperationResult is still reset to 0.
	''' </summary>
	Private Sub SelectWorkingDirectory()

		Dim myBrowseFolder As New System.Windows.Forms.FolderBrowserDialog

		myBrowseFolder.Description = "Select working directory for intermediary files"
		myBrowseFolder.RootFolder = Environment.SpecialFolder.MyComputer
		myBrowseFolder.SelectedPath = T_SourceDir.Text
		g_nActiveOperationResult = 0
		If myBrowseFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
			T_SourceDir.Text = myBrowseFolder.SelectedPath
			VBG.g_ax9workingDir = T_SourceDir.Text
		End If

	End Sub

	''' <summary>
	''' Starts the shared source dialog in the folder of the current T_FileName. Because the dialog
	''' object is a field, not a local, settings from earlier calls stay on it between openings.
	''' </summary>
	Private Sub SelectSourceFilename()

		Dim input_path As String = ""
		' GetDirectoryName throws on malformed path text, and that case falls back to an empty
		' initial directory so the dialog still opens.
		Try
			input_path = IO.Path.GetDirectoryName(T_FileName.Text)
		Catch
			input_path = ""
		End Try

		g_ofdSelectSourceDialog.InitialDirectory = (input_path)
		g_ofdSelectSourceDialog.Title = "Select Source File"
		' All three filter entries match *.*, so picking one only changes the label shown, not
		' which files are listed.
		g_ofdSelectSourceDialog.Filter = "937 Files|*.*|CSV Files|*.*|All Files|*.*"
		g_nActiveOperationResult = 0

		If g_ofdSelectSourceDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
			T_FileName.Text = g_ofdSelectSourceDialog.FileName
			g_nActiveOperationResult = 0
		End If

	End Sub

	''' <summary>
	''' Mirrors SelectSourceFilename for the output path, using the shared save dialog and
	''' T_NewDestFileName as both start folder and target.
	''' </summary>
	Private Sub SelectDestinationFilename()

		Dim output_path As String = ""

		Try
			output_path = IO.Path.GetDirectoryName(T_NewDestFileName.Text)
		Catch
			output_path = ""
		End Try

		g_sfdSelectDestinationDialog.InitialDirectory = (output_path)
		g_sfdSelectDestinationDialog.Title = "Select Destination File"
		g_sfdSelectDestinationDialog.Filter = "937 Files|*.*|All Files|*.*"
		' Set to False so a name for a file that does not yet exist is accepted as the
		' destination.
		g_sfdSelectDestinationDialog.CheckFileExists = False
		g_nActiveOperationResult = 0

		If (g_sfdSelectDestinationDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
			T_NewDestFileName.Text = g_sfdSelectDestinationDialog.FileName
		End If


	End Sub

	Private Sub WorkingDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WorkingDirectory.Click
		SelectWorkingDirectory()
	End Sub

	Private Sub FileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileName.Click
		SelectSourceFilename()
	End Sub

	Private Sub DestinationFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DestinationFile.Click
		SelectDestinationFilename()
	End Sub

	''' <summary>
	''' Returns the chosen image path, or String.Empty on cancel, so a caller must test for empty
	''' rather than Nothing. For example, imageSide "Front" titles the dialog "Select Front Credit
	''' Image File".
	''' </summary>
	Private Function SelectCreditImage(ByVal imageSide As String) As String

		Dim image_path As String
		Try
			' Starts in the folder of the running executable; if the location cannot be read, the
			' dialog opens with no initial directory.
			image_path = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
		Catch
			image_path = String.Empty
		End Try

		Dim creditImageFileDialog As New OpenFileDialog()
		creditImageFileDialog.InitialDirectory = image_path
		creditImageFileDialog.Title = String.Format("Select {0} Credit Image File", imageSide)
		creditImageFileDialog.Filter = "Image Files|*.tif;*.tiff;*.jpg;*.jpeg"
		g_nActiveOperationResult = 0

		Dim creditImagePath As String
		If creditImageFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
			creditImagePath = creditImageFileDialog.FileName
		Else
			creditImagePath = String.Empty
		End If
		Return creditImagePath

	End Function

	''' <summary>
	''' Picks the auxiliary file that the Append and Prepend handlers pass as their second argument.
	''' Unlike the source picker, it builds a fresh dialog on each click, so nothing carries over
	''' from the last use.
	''' </summary>
	Private Sub AuxFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuxFileName.Click
		Dim fd As New OpenFileDialog()
		Dim input_path As String = ""

		Try
			input_path = IO.Path.GetDirectoryName(T_AuxFileName.Text)
		Catch
			input_path = ""
		End Try
		fd.Title = "Open"
		fd.InitialDirectory = input_path
		fd.Filter = "937 Files|*.*|CSV Files|*.*|All Files|*.*"

		If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
			T_AuxFileName.Text = fd.FileName
		End If
	End Sub

	''' <summary>
	''' MouseDown fires for every button, but only a right click opens help, and it does not stop
	''' the Click event that a left click raises.
	''' </summary>
	Private Sub Append937_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Append937.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				' The keyword picks the index entry of the help file at g_strHelpPath.
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Append 9.37")
			End If
		End If
	End Sub

	''' <summary>
	''' Appends using the source file and the auxiliary file. Only T_FileName is tested for
	''' emptiness; T_AuxFileName goes to the library as typed.
	''' </summary>
	Private Sub Append937_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Append937.Click
		If (Me.T_FileName.Text.Length > 0) Then
			Dim nResult As Integer
			Dim nCashLetter As Integer
			Dim nBundle As Integer
			Dim nItem As Integer
			g_nActiveOperationResult = 0
			' Item, bundle and cash letter are parsed in that order; empty, non-numeric or
			' out-of-range text (such as "3000000000", above Int32) lands in the catch. That exits
			' before any library call and leaves g_nActiveOperationResult at 0.
			Try
				nItem = System.Int32.Parse(Me.T_Item.Text)
				nBundle = System.Int32.Parse(Me.T_Bundle.Text)
				nCashLetter = System.Int32.Parse(Me.T_CashLetter.Text)
			Catch
				MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Append 9.37 Error")
				Exit Sub
			End Try
			Me.Cursor = Cursors.WaitCursor
			' The arguments go in cash letter, bundle, item order, the reverse of the parse order
			' above. A return of 0 means success.
			nResult = ax9obj.Append937(Me.T_FileName.Text, Me.T_AuxFileName.Text, nCashLetter, nBundle, nItem)
			Me.Cursor = Cursors.Default
			If (nResult = 0) Then
				MessageBox.Show("Completed successfully.", "Append 9.37")
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nResult)
				' GetMessage fills strResult by reference with the library's text for the code, so
				' the message reads "Returned with error = N - " plus that text.
				ax9obj.GetMessage(nResult, strResult)
				MessageBox.Show(strMessage & strResult, "Append 9.37")
			End If
			' Set after both success and library failure, so 1 marks that the operation ran to the
			' end, not that it succeeded.
			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Append 9.37")
		End If
	End Sub

	Private Sub AppendCSV_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AppendCSV.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Append CSV")
			End If
		End If
	End Sub

	''' <summary>
	''' Same flow as Append937_Click, calling AppendCsv with the auxiliary file as the CSV input.
	''' </summary>
	Private Sub AppendCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AppendCSV.Click
		If (Me.T_FileName.Text.Length > 0) Then
			Dim nResult As Integer
			Dim nCashLetter As Integer
			Dim nBundle As Integer
			Dim nItem As Integer
			g_nActiveOperationResult = 0
			Try
				nItem = System.Int32.Parse(Me.T_Item.Text)
				nBundle = System.Int32.Parse(Me.T_Bundle.Text)
				nCashLetter = System.Int32.Parse(Me.T_CashLetter.Text)
			Catch
				MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Append CSV Error")
				Exit Sub
			End Try
			Me.Cursor = Cursors.WaitCursor
			nResult = ax9obj.AppendCsv(Me.T_FileName.Text, Me.T_AuxFileName.Text, nCashLetter, nBundle, nItem)
			Me.Cursor = Cursors.Default
			If (nResult = 0) Then
				MessageBox.Show("Completed successfully.", "Append CSV")
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nResult)
				ax9obj.GetMessage(nResult, strResult)
				MessageBox.Show(strMessage & strResult, "Append CSV")
			End If
			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Append CSV")
		End If
	End Sub

	Private Sub Prepend937_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Prepend937.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Prepend 9.37")
			End If
		End If
	End Sub

	''' <summary>
	''' Same flow as Append937_Click, calling Prepend937 with the same argument order.
	''' </summary>
	Private Sub Prepend937_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Prepend937.Click
		If (Me.T_FileName.Text.Length > 0) Then
			Dim nResult As Integer
			Dim nCashLetter As Integer
			Dim nBundle As Integer
			Dim nItem As Integer
			g_nActiveOperationResult = 0
			Try
				nItem = System.Int32.Parse(Me.T_Item.Text)
				nBundle = System.Int32.Parse(Me.T_Bundle.Text)
				nCashLetter = System.Int32.Parse(Me.T_CashLetter.Text)
			Catch
				MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Prepend 9.37 Error")
				Exit Sub
			End Try
			Me.Cursor = Cursors.WaitCursor
			nResult = ax9obj.Prepend937(Me.T_FileName.Text, Me.T_AuxFileName.Text, nCashLetter, nBundle, nItem)
			Me.Cursor = Cursors.Default
			If (nResult = 0) Then
				MessageBox.Show("Completed successfully.", "Prepend 9.37")
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nResult)
				ax9obj.GetMessage(nResult, strResult)
				MessageBox.Show(strMessage & strResult, "Prepend 9.37")
			End If
			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Prepend 9.37")
		End If
	End Sub

	Private Sub PrependCSV_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrependCSV.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Prepend CSV")
			End If
		End If
	End Sub

	''' <summary>
	''' Same flow as Append937_Click, calling PrependCsv. The parse error caption here lacks the
	''' word "Error" that the other handlers add.
	''' </summary>
	Private Sub PrependCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrependCSV.Click
		If (Me.T_FileName.Text.Length > 0) Then
			Dim nResult As Integer
			Dim nCashLetter As Integer
			Dim nBundle As Integer
			Dim nItem As Integer
			g_nActiveOperationResult = 0
			Try
				nItem = System.Int32.Parse(Me.T_Item.Text)
				nBundle = System.Int32.Parse(Me.T_Bundle.Text)
				nCashLetter = System.Int32.Parse(Me.T_CashLetter.Text)
			Catch
				MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Prepend CSV")
				Exit Sub
			End Try
			Me.Cursor = Cursors.WaitCursor
			nResult = ax9obj.PrependCsv(Me.T_FileName.Text, Me.T_AuxFileName.Text, nCashLetter, nBundle, nItem)
			Me.Cursor = Cursors.Default
			If (nResult = 0) Then
				MessageBox.Show("Completed successfully.", "Prepend CSV")
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nResult)
				ax9obj.GetMessage(nResult, strResult)
				MessageBox.Show(strMessage & strResult, "Prepend CSV")
			End If
			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Prepend CSV")
		End If
	End Sub

	Private Sub ConvertToCSVSit_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ConvertToCSVSit.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Convert To CSV/Sit")
			End If
		End If
	End Sub

	''' <summary>
	''' Needs only the source file, so there is no parameter parsing and no early exit after the
	''' file check.
	''' </summary>
	Private Sub ConvertToCSVSit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToCSVSit.Click
		If (Me.T_FileName.Text.Length > 0) Then
			Dim nResult As Integer
			g_nActiveOperationResult = 0
			Me.Cursor = Cursors.WaitCursor
			nResult = ax9obj.ConvertToCsvSit(Me.T_FileName.Text)
			Me.Cursor = Cursors.Default
			If (nResult = 0) Then
				MessageBox.Show("Completed successfully.", "Convert To CSV/Sit")
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nResult)
				ax9obj.GetMessage(nResult, strResult)
				MessageBox.Show(strMessage & strResult, "Convert to CSV/Sit")
			End If
			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Convert To CSV/Sit")
		End If
	End Sub

	Private Sub ConvertToCSVBlob_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ConvertToCSVBlob.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Convert To CSV/Blob")
			End If
		End If
	End Sub

	''' <summary>
	''' Same as ConvertToCSVSit_Click but calls ConvertToCsvBlob.
	''' </summary>
	Private Sub ConvertToCSVBlob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToCSVBlob.Click
		If (Me.T_FileName.Text.Length > 0) Then
			Dim nResult As Integer
			g_nActiveOperationResult = 0
			Me.Cursor = Cursors.WaitCursor
			nResult = ax9obj.ConvertToCsvBlob(Me.T_FileName.Text)
			Me.Cursor = Cursors.Default
			If (nResult = 0) Then
				MessageBox.Show("Completed successfully.", "Convert To CSV/Blob")
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nResult)
				ax9obj.GetMessage(nResult, strResult)
				MessageBox.Show(strMessage & strResult, "Convert To CSV/Blob")
			End If
			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Convert To CSV/Blob")
		End If
	End Sub

	Private Sub ConvertFromCSV_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ConvertFromCSV.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Convert From CSV")
			End If
		End If
	End Sub

	''' <summary>
	''' Reads the three format combo boxes and marks a conversion as active for the length of the
	''' library call.
	''' </summary>
	Private Sub ConvertFromCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertFromCSV.Click
		If (Me.T_FileName.Text.Length > 0) Then
			Dim nResult As Integer
			Dim nEncoding As Integer
			Dim nByteOrder As Integer
			Dim nTIFFByteOrder As Integer
			' SelectedIndex is zero based and the library codes are taken as one based: the second
			' entry (index 1) becomes 2. No selection (index -1) becomes 0.
			nEncoding = Me.C_Encoding.SelectedIndex + 1
			nByteOrder = Me.C_ByteOrder.SelectedIndex + 1
			nTIFFByteOrder = Me.C_TIFFByteOrder.SelectedIndex + 1
			g_nActiveOperationResult = 0
			' Set just before the call and cleared to ACT_NONE right after it, whatever the
			' result.
			g_nActiveOperation = ACT_CONVERT
			Me.Cursor = Cursors.WaitCursor
			nResult = ax9obj.ConvertFromCsv(Me.T_FileName.Text, nEncoding, nByteOrder, nTIFFByteOrder)
			g_nActiveOperation = ACT_NONE
			Me.Cursor = Cursors.Default
			If (nResult = 0) Then
				MessageBox.Show("Completed successfully.", "Convert From CSV")
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nResult)
				ax9obj.GetMessage(nResult, strResult)
				MessageBox.Show(strMessage & strResult, "Convert From CSV")
			End If
			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Convert From CSV")
		End If
	End Sub

	Private Sub ConvertToSOP_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ConvertToSOP.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Convert To SOP")
			End If
		End If
	End Sub

	''' <summary>
	''' Same shape as ConvertToCSVSit_Click, but it leaves g_nActiveOperation unchanged during the
	''' call.
	''' </summary>
	Private Sub ConvertToSOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToSOP.Click
		If (Me.T_FileName.Text.Length > 0) Then
			Dim nResult As Integer
			g_nActiveOperationResult = 0

			Me.Cursor = Cursors.WaitCursor
			nResult = ax9obj.ConvertToSOP(Me.T_FileName.Text)
			Me.Cursor = Cursors.Default
			If (nResult = 0) Then
				MessageBox.Show("Completed successfully.", "Convert To SOP")
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nResult)
				ax9obj.GetMessage(nResult, strResult)
				MessageBox.Show(strMessage & strResult, "Convert To SOP")
			End If
			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Convert To SOP")
		End If
	End Sub

	Private Sub ConvertToNSFSit_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ConvertToNSFSit.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Convert To NSF/Sit")
			End If
		End If
	End Sub

	''' <summary>
	''' Like ConvertToSOP_Click, but brackets the call with ACT_CONVERT and ACT_NONE.
	''' </summary>
	Private Sub ConvertToNSFSit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToNSFSit.Click
		If (Me.T_FileName.Text.Length > 0) Then
			Dim nResult As Integer
			g_nActiveOperationResult = 0
			g_nActiveOperation = ACT_CONVERT
			Me.Cursor = Cursors.WaitCursor
			nResult = ax9obj.ConvertToNsfSit(Me.T_FileName.Text)
			Me.Cursor = Cursors.Default
			g_nActiveOperation = ACT_NONE
			If (nResult = 0) Then
				MessageBox.Show("Completed successfully.", "Convert To Nsf/Sit")
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nResult)
				ax9obj.GetMessage(nResult, strResult)
				MessageBox.Show(strMessage & strResult, "Convert To Nsf/Sit")
			End If
			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Convert To Nsf/Sit")
		End If
	End Sub

	Private Sub ConvertToNSFBlob_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ConvertToNSFBlob.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Convert To NSF/Blob")
			End If
		End If
	End Sub

	''' <summary>
	''' Same as ConvertToNSFSit_Click but calls ConvertToNsfBlob.
	''' </summary>
	Private Sub ConvertToNSFBlob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToNSFBlob.Click
		If (Me.T_FileName.Text.Length > 0) Then
			Dim nResult As Integer
			g_nActiveOperationResult = 0
			g_nActiveOperation = ACT_CONVERT
			Me.Cursor = Cursors.WaitCursor
			nResult = ax9obj.ConvertToNsfBlob(Me.T_FileName.Text)
			Me.Cursor = Cursors.Default
			g_nActiveOperation = ACT_NONE
			If (nResult = 0) Then
				MessageBox.Show("Completed successfully.", "Convert To Nsf/Blob")
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nResult)
				ax9obj.GetMessage(nResult, strResult)
				MessageBox.Show(strMessage & strResult, "Convert To Nsf/Blob")
			End If
			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Convert To Nsf/Blob")
		End If
	End Sub

	Private Sub ConvertFromNSF_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ConvertFromNSF.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Convert From NSF")
			End If
		End If
	End Sub

	''' <summary>
	''' Converts with routing, sequence and federal settings taken from the form. The account number
	''' is passed through a property rather than an argument.
	''' </summary>
	Private Sub ConvertFromNSF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertFromNSF.Click
		If (Me.T_FileName.Text.Length > 0) Then
			Dim nResult As Integer
			Dim nEncoding As Integer
			Dim nByteOrder As Integer
			Dim nTIFFByteOrder As Integer
			Dim bFederal As Boolean
			nEncoding = Me.C_Encoding.SelectedIndex + 1
			nByteOrder = Me.C_ByteOrder.SelectedIndex + 1
			' Unlike the other handlers, this value is not offset by one.
			nTIFFByteOrder = Me.C_TIFFByteOrder.SelectedIndex
			' True only when the second entry (index 1) is selected; index 0 or no selection (-1)
			' gives False.
			bFederal = (Me.C_FederalFormat.SelectedIndex = 1)
			g_nActiveOperationResult = 0

			' Set before ConvertFromNsf so the library already holds this account number when the
			' conversion runs.
			ax9obj.AccountNumber = T_AccountNumber.Text

			g_nActiveOperation = ACT_CONVERT
			Me.Cursor = Cursors.WaitCursor

			nResult = ax9obj.ConvertFromNsf(Me.T_FileName.Text, Me.T_DestinationRouting.Text, Me.T_CreatorRouting.Text, Me.T_Sequence.Text, bFederal, nEncoding, nByteOrder)

			g_nActiveOperation = ACT_NONE
			Me.Cursor = Cursors.Default
			If (nResult = 0) Then
				MessageBox.Show("Completed successfully.", "Convert From Nsf")
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nResult)
				ax9obj.GetMessage(nResult, strResult)
				MessageBox.Show(strMessage & strResult, "Convert From Nsf")
			End If
			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Convert From NSF")
		End If

	End Sub

	Private Sub ConvertFrom937_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ConvertFrom937.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Convert From 9.37")
			End If
		End If
	End Sub

	''' <summary>
	''' The richest conversion: it pushes options and credit settings into ax9obj, runs the
	''' conversion under a progress dialog, and shows a separate report when the library counts
	''' errors.
	''' </summary>
	Private Sub ConvertFrom937_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertFrom937.Click
		If (Me.T_FileName.Text.Length > 0) Then

			Dim hAppInst As Int32
			Dim nEncoding As Integer
			Dim nByteOrder As Integer
			Dim nTIFFByteOrder As Integer
			Dim nReturn As Integer

			Dim nErrorCount As Integer
			Dim strErrorReport As String = ""

			nEncoding = Me.C_Encoding.SelectedIndex + 1
			nByteOrder = Me.C_ByteOrder.SelectedIndex + 1
			nTIFFByteOrder = Me.C_TIFFByteOrder.SelectedIndex + 1

			g_nActiveOperationResult = 0

			Dim nConvertImages As Integer
			Dim nConvertNonABAToCredit As Integer

			' The checkbox is stored as 0 or 1 and turned back to Boolean with CBool at the call,
			' where 1 gives True and 0 gives False.
			If (Me.B_ConvertImages.Checked) Then
				nConvertImages = 1
			Else
				nConvertImages = 0
			End If

			' RepairImages is a property on the library object, so it must be set before
			' ConvertFrom937Ex reads it.
			If (Me.B_RepairImages.Checked) Then
				ax9obj.RepairImages = True
			Else
				ax9obj.RepairImages = False
			End If

			If (Me.B_ConvertNonABAtoCredit.Checked) Then
				nConvertNonABAToCredit = 1
			Else
				nConvertNonABAToCredit = 0
			End If

			' Account number, sequence number and the credit settings from F_CreditSettingsToLib
			' all have to be on ax9obj before the conversion starts.
			ax9obj.AccountNumber = T_AccountNumber.Text
			ax9obj.SequenceNumber = Me.T_Sequence.Text
			F_CreditSettingsToLib()

			Dim hAppInstancePointer As IntPtr

			g_nActiveOperation = ACT_CONVERT

			' Takes the module handle of the running assembly's first module and passes it, with
			' the form's window handle, to the progress dialog.
			hAppInstancePointer = Marshal.GetHINSTANCE(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0))
			hAppInst = CInt(hAppInstancePointer)
			' The progress dialog opens before the conversion and StopProgressDialog closes it
			' once the call has returned.
			ax9obj.StartProgressDialog(Me.Handle, hAppInst, "Convert From 937 Progress")

			Me.Cursor = Cursors.WaitCursor

			' strErrorReport and nErrorCount come back by reference. A nonzero count adds a report
			' box after either the success or the error message.
			nReturn = ax9obj.ConvertFrom937Ex(Me.T_FileName.Text, nEncoding, nByteOrder, nTIFFByteOrder, CBool(nConvertImages), CBool(nConvertNonABAToCredit), T_SetInputData.Text, strErrorReport, nErrorCount)

			Me.Cursor = Cursors.Default

			ax9obj.StopProgressDialog()

			If (nReturn = 0) Then
				MessageBox.Show("Completed successfully.", "Convert From 937")
				If (nErrorCount > 0) Then
					MessageBox.Show(strErrorReport, "Convert From 937 Report")
				End If
			Else
				Dim strResult As String = ""
				Dim strMessage As String = ""
				strMessage = String.Format("Returned with error = {0} - ", nReturn)
				ax9obj.GetMessage(CInt(nReturn), strResult)
				MessageBox.Show(strMessage & strResult, "Convert From 937")
				If (nErrorCount > 0) Then
					MessageBox.Show(strErrorReport, "Convert From 937 Error Report")
				End If
			End If

			g_nActiveOperationResult = 1
		Else
			MessageBox.Show("A file has not been selected", "Convert From 937")
		End If
		' These two steps run on every path, including the no-file branch, so g_nActiveOperation
		' and the progress status are always reset when the handler ends.
		g_nActiveOperation = ACT_NONE
		ax9obj.ProgressStatus = X9ProgressStatus.Inactive

	End Sub

	''' <summary>
	''' Opens the "Convert To 180" help entry on a right click when help is enabled.
	''' </summary>
	Private Sub ConvertTo180_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ConvertTo180.MouseDown
		If (g_nActiveHelpEnable <> 0) Then
			If (e.Button = MouseButtons.Right) Then
				Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Convert To 180")
			End If
		End If
	End Sub

End Class
