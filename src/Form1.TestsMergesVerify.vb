' Runs the form's file checks, merges, bundle limiting, template building, version and license
' queries and 9.37 verification through the shared ax9obj library object. It also opens help on
' right-click and has text boxes that push settings onto ax9obj. Most click handlers read a file
' name and options from form controls, set ax9obj properties, call one library method and show the
' outcome; a nonzero return code is turned into readable text through GetMessage. Every non-help
' handler clears g_nActiveOperationResult to 0 (Verify937NsfBlob_Click only once a file is
' selected), and the file-based ones set it to 1 after the call has been made and reported. The
' TextChanged handlers keep ax9obj's working directory, record versions and account number in step
' with their boxes as the user types.
Imports System.Runtime.InteropServices
Imports MelsaRia.X9Lib
Imports System.Environment
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the print-ready test on the selected file and shows the report text held in strReport
    ''' after the call. On failure, the error text and then the report appear as two separate boxes.
    ''' No progress dialog is used, unlike TestExchangeReady_Click.
    ''' </summary>
    Private Sub TestPrintReady_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestPrintReady.Click
        ' VPT754
        g_nActiveOperationResult = 0
        ' An empty file name box skips the library call and leaves g_nActiveOperationResult at 0;
        ' the same check guards every file-based handler below.
        If T_FileName.Text.Length > 0 Then
            Dim rc As Integer
            Dim k As Integer
            Dim strReport As String
            strReport = ""

            ' The wait cursor covers only the library call and is restored before any message box
            ' is shown.
            Me.Cursor = Cursors.WaitCursor
            rc = ax9obj.TestPrintReady(T_FileName.Text, strReport, k)
            Me.Cursor = Cursors.Default

            If rc = 0 Then ' SUCCESS
                MessageBox.Show(strReport, "Test Print Ready Successful")
            Else
                Dim strmsg As String
                Dim strerr As String
                ' For example, rc = 7 gives "Returned with error = 7 - " followed by whatever
                ' GetMessage writes into strerr for code 7. The same pattern reports errors in
                ' every handler here.
                strmsg = String.Format("Returned with error = {0} - ", rc)
                strerr = ""
                ax9obj.GetMessage(rc, strerr)
                MessageBox.Show(strmsg + strerr, "Test Print Ready")
                MessageBox.Show(strReport, "Test Print Ready Error Report")
            End If
            ' This is set after either outcome, so 1 means the test ran and its result was shown,
            ' not that it passed.
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Test Print Ready")
        End If
    End Sub

    ''' <summary>
    ''' When help mode is on, a right mouse press on the button opens the help file at the given
    ''' keyword. Other buttons, or any press while help mode is off, do nothing here; a left press
    ''' still goes on to raise the Click event. The other _Help handlers follow the same pattern
    ''' with their own keyword.
    ''' </summary>
    Private Sub TestExchangeReady_Help(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TestExchangeReady.MouseDown
        If g_nActiveHelpEnable Then
            If e.Button = MouseButtons.Right Then
                'Open the HTML file on the specific page
                System.Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Test Exchange Ready")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same flow as TestPrintReady_Click, but wraps the library call in the library's
    ''' progress dialog and marks the operation as a test while it runs.
    ''' </summary>
    Private Sub TestExchangeReady_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestExchangeReady.Click
        ' VPT754
        g_nActiveOperationResult = 0
        ' The active operation and progress status are reset here at entry and again at the end of
        ' the handler, on both the selected and not-selected paths. This leaves no state from an
        ' earlier run behind.
        g_nActiveOperation = ACT_NONE
        ax9obj.ProgressStatus = CType(0, X9ProgressStatus)
        If T_FileName.Text.Length > 0 Then
            Dim rc As Integer
            Dim k As Integer
            Dim strReport As String
            strReport = ""
            Dim hInstance As IntPtr
            ' g_nActiveOperation is ACT_TEST only from here to the end of this handler, and this is the
            ' only operation that sets it.
            g_nActiveOperation = ACT_TEST
            ' The progress dialog gets the form handle as its owner and the handle of the first
            ' module of the executing assembly.
            hInstance = Marshal.GetHINSTANCE(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0))
            ' StartProgressDialog comes before TestExchangeReady so progress can show during the
            ' call. StopProgressDialog follows right after the call, before any result box
            ' appears.
            ax9obj.StartProgressDialog(Me.Handle, hInstance.ToInt32(), "Test Exchange Ready Progress")
            Me.Cursor = Cursors.WaitCursor

            rc = ax9obj.TestExchangeReady(T_FileName.Text, strReport, k)

            Me.Cursor = Cursors.Default
            ax9obj.StopProgressDialog()
            If rc = 0 Then ' SUCCESS
                MessageBox.Show(strReport, "Test Exchange Ready Successful")
            Else
                Dim strmsg As String
                Dim strerr As String
                strmsg = String.Format("Returned with error = {0} - ", rc)
                strerr = ""
                ax9obj.GetMessage(rc, strerr)
                MessageBox.Show(strmsg + strerr, "Test Exchange Ready")
                MessageBox.Show(strReport, "Test Exchange Ready Error Report")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Test Exchange Ready")
        End If
        g_nActiveOperation = ACT_NONE
        ax9obj.ProgressStatus = CType(0, X9ProgressStatus)
    End Sub

    ''' <summary>
    ''' Builds a template through ax9obj.Template from two routing numbers, cash letter, bundle,
    ''' item, record and field numbers, return code data and a file set index read from the form.
    ''' Three parse stages run in order. The first one that fails shows its own message and returns
    ''' before the library call, leaving g_nActiveOperationResult at 0.
    ''' </summary>
    Private Sub Template_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' MED1001
        Dim rc As Integer
        Dim nFileSetIndex As Integer
        g_nActiveOperationResult = 0
        If T_FileName.Text.Length > 0 Then
            Try
                ' Convert.ToInt32 throws for empty, non-numeric or out-of-range text such as "" or
                ' "12a", and any such exception lands in the catch below.
                nFileSetIndex = System.Convert.ToInt32(T_FileSetIndex.Text)
            Catch ex As Exception
                MessageBox.Show("There was a problem reading the File Set Index parameter.", "Template 9.37 Error")
                Return
            End Try
            Dim nItem As Integer
            Dim nBundle As Integer
            Dim nCashLetter As Integer
            Try
                ' All three values must parse. If T_Bundle holds "x", nItem has already parsed,
                ' but the handler still returns without calling Template.
                nItem = Integer.Parse(T_Item.Text)
                nBundle = Integer.Parse(T_Bundle.Text)
                nCashLetter = Integer.Parse(T_CashLetter.Text)
            Catch ex As Exception
                MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Template 9.37 Error")
                Return
            End Try
            Dim nRecord As Integer
            Dim nField As Integer
            Try
                nRecord = Integer.Parse(T_Record.Text)
                nField = Integer.Parse(T_Field.Text)
            Catch ex As Exception
                MessageBox.Show("There was a problem reading either the Record or Field parameter.", "Template 9.37 Error")
                Return
            End Try

            ' The arguments go in the order cash letter, bundle, item, record, field, which
            ' differs from the order the values are read above.
            rc = ax9obj.Template(Me.T_FileName.Text, T_DestinationRouting.Text, T_CreatorRouting.Text, nCashLetter, _
                                    nBundle, nItem, nRecord, nField, T_ReturnCodeData.Text, nFileSetIndex)

            If rc = 0 Then
                MessageBox.Show("Completed successfully.", "Template")
            Else
                Dim strmsg As String
                Dim strerr As String
                strmsg = String.Format("Returned with error = {0} - ", rc)
                strerr = ""
                ax9obj.GetMessage(rc, strerr)
                MessageBox.Show(strmsg + strerr, "Template")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Template")
        End If
    End Sub

    Private Sub GetVersion_Help(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GetVersion.MouseDown
        If g_nActiveHelpEnable Then
            If e.Button = MouseButtons.Right Then
                'Open the HTML file on the specific page
                System.Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Get Version")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes three library queries in sequence: version, license and extended license. A failure in
    ''' one does not stop the next. No file is needed, and g_nActiveOperationResult is never set to
    ''' 1 here.
    ''' </summary>
    Private Sub GetVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetVersion.Click
        ' MED1001
        Dim verString As String
        verString = ""
        g_nActiveOperationResult = 0
        Dim nMaj, nMin, nBuild, nRev, rc As Integer
        Dim licString As String
        licString = ""
        Me.Cursor = Cursors.WaitCursor
        ' Only verString is shown; the numeric parts placed in nMaj, nMin, nBuild and nRev are not
        ' displayed.
        rc = ax9obj.GetVersion(verString, nMaj, nMin, nBuild, nRev)

        Me.Cursor = Cursors.Default
        If rc = 0 Then
            MessageBox.Show(verString, "GetVersion")
        Else
            Dim strmsg As String
            Dim strerr As String
            strmsg = String.Format("Returned with error = {0} - ", rc)
            strerr = ""
            ax9obj.GetMessage(rc, strerr)
            MessageBox.Show(strmsg + strerr, "GetVersion")
        End If

        Dim nLic As Integer
        Dim nAMPELic As Integer

        ' nMaj and nMin are passed again here, so whatever GetLicense puts in them replaces the
        ' version numbers from GetVersion. licString is shown only when rc is 0.
        rc = ax9obj.GetLicense(licString, nLic, nAMPELic, nMaj, nMin)
        If rc = 0 Then
            MessageBox.Show("AX9Lib License: " + licString, "GetLicense")
        Else
            Dim strmsg As String
            Dim strerr As String
            strmsg = String.Format("Returned with error = {0} - ", rc)
            strerr = ""
            ax9obj.GetMessage(rc, strerr)
            MessageBox.Show(strmsg + strerr, "GetLicense")
        End If

        ' Visual Basic locals start at 0. nAMPELic was already passed to GetLicense above, so it
        ' is set back to 0 before being passed again.
        Dim nx9anybiton, nAmplibBits, nTIFFAsciiQualifier As Integer
        Dim nTIFFAsciiQualifierBits As UInteger
        nAMPELic = 0
        nTIFFAsciiQualifierBits = 0
        nTIFFAsciiQualifier = 0

        rc = ax9obj.GetLicenseEx(licString, nTIFFAsciiQualifier, nAMPELic, nTIFFAsciiQualifierBits, nx9anybiton, nAmplibBits)
        ' Only a positive rc takes the error branch here, whereas the calls above test rc = 0. A
        ' zero or negative code goes on to the license report.
        If rc > 0 Then
            Dim strmsg As String
            Dim strerr As String
            strmsg = String.Format("Returned with error = {0} - ", rc)
            strerr = ""
            ax9obj.GetMessage(rc, strerr)
            MessageBox.Show(strmsg + strerr, "GetLicense Extended")
        Else
            ' Each flag counts as licensed when it is above 0. For example, nAMPELic = 1 with
            ' nAmplibBits = 3 shows "AMPLib is licensed with license bits = 3".
            If nTIFFAsciiQualifier > 0 Then
                MessageBox.Show("X9 TIFF Qualifier is licensed.", "GetLicense Extended")
            Else
                MessageBox.Show("X9 TIFF Qualifier is not licensed.", "GetLicense Extended")
            End If

            If nAMPELic > 0 Then
                MessageBox.Show(String.Format("AMPLib is licensed with license bits = {0}", nAmplibBits), "GetLicense Extended")
            Else
                MessageBox.Show("AMPLib is not licensed.", "GetLicense Extended")
            End If
        End If
    End Sub

    Private Sub MergeCL_Help(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MergeCL.MouseDown
        If g_nActiveHelpEnable Then
            If e.Button = MouseButtons.Right Then
                'Open the HTML file on the specific page
                System.Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Merge Cash Letters")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Merges the cash letters in the selected file through ax9obj.MergeCashLetters. Encoding, both
    ''' byte orders and two 0/1 option flags are passed as arguments. Image repair and the account
    ''' number are set as ax9obj properties just before the call.
    ''' </summary>
    Private Sub MergeCL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeCL.Click
        ' MED1001
        Dim bConvertImages, rc, bConvertNonABAtoCredit As Integer
        Dim nX9CharType As Integer
        Dim nX9ByteOrder As Integer
        Dim nTIFFByteOrder As Integer

        ' Combo indexes start at 0 while the library values start at 1. SelectedIndex 0 gives 1, 2
        ' gives 3, and no selection (-1) gives 0.
        nX9CharType = C_Encoding.SelectedIndex + 1
        nX9ByteOrder = C_ByteOrder.SelectedIndex + 1
        ' The TIFF byte order takes the same shift.
        nTIFFByteOrder = C_TIFFByteOrder.SelectedIndex + 1
        g_nActiveOperationResult = 0
        If T_FileName.Text.Length > 0 Then

            ' Checkbox states become Integer 0 or 1 for the arguments, while RepairImages takes a
            ' Boolean property instead.
            If (B_ConvertImages.Checked = True) Then
                bConvertImages = 1
            Else
                bConvertImages = 0
            End If
            If (B_RepairImages.Checked = True) Then
                ax9obj.RepairImages = True
            Else
                ax9obj.RepairImages = False
            End If
            If (B_ConvertNonABAtoCredit.Checked = True) Then
                bConvertNonABAtoCredit = 1
            Else
                bConvertNonABAtoCredit = 0
            End If
            ' The account number is set here from the box even though T_AccountNumber_TextChanged
            ' also sets it. This way the value used is the box's text at click time.
            ax9obj.AccountNumber = T_AccountNumber.Text

            Me.Cursor = Cursors.WaitCursor

            rc = ax9obj.MergeCashLetters(T_FileName.Text, nX9CharType, nX9ByteOrder, nTIFFByteOrder, bConvertImages, bConvertNonABAtoCredit)

            Me.Cursor = Cursors.Default
            ' Only the result reporting sits inside this Try. An exception from GetMessage or a
            ' message box is reported as an overflow, while the MergeCashLetters call itself is
            ' outside it.
            Try
                If rc = 0 Then
                    MessageBox.Show("Completed successfully.", "Merge Cash Letters")
                Else
                    Dim strmsg As String
                    Dim strerr As String
                    strmsg = String.Format("Returned with error = {0} - ", rc)
                    strerr = ""
                    ax9obj.GetMessage(rc, strerr)
                    MessageBox.Show(strmsg + strerr, "Merge Cash Letters")
                End If
            Catch
                MessageBox.Show("There was an overflow problem.", "Merge Cash Letters")
            End Try
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Merge Cash Letters")
        End If
    End Sub

    Private Sub MergeBundle_Help(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MergeBundle.MouseDown
        If g_nActiveHelpEnable Then
            If e.Button = MouseButtons.Right Then
                'Open the HTML file on the specific page
                System.Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Merge Bundles")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the same inputs and follows the same flow as MergeCL_Click but calls MergeBundles, and
    ''' its result reporting has no exception handler around it.
    ''' </summary>
    Private Sub MergeBundle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeBundle.Click
        Dim bConvertImages, rc, bConvertNonABAtoCredit As Integer
        Dim nX9CharType As Integer
        Dim nX9ByteOrder As Integer
        Dim nTIFFByteOrder As Integer

        nX9CharType = C_Encoding.SelectedIndex + 1
        nX9ByteOrder = C_ByteOrder.SelectedIndex + 1
        nTIFFByteOrder = C_TIFFByteOrder.SelectedIndex + 1
        g_nActiveOperationResult = 0
        If T_FileName.Text.Length > 0 Then

            If (B_ConvertImages.Checked = True) Then
                bConvertImages = 1
            Else
                bConvertImages = 0
            End If
            If (B_RepairImages.Checked = True) Then
                ax9obj.RepairImages = True
            Else
                ax9obj.RepairImages = False
            End If
            If (B_ConvertNonABAtoCredit.Checked = True) Then
                bConvertNonABAtoCredit = 1
            Else
                bConvertNonABAtoCredit = 0
            End If
            ax9obj.AccountNumber = T_AccountNumber.Text

            Me.Cursor = Cursors.WaitCursor

            rc = ax9obj.MergeBundles(T_FileName.Text, nX9CharType, nX9ByteOrder, nTIFFByteOrder, bConvertImages, bConvertNonABAtoCredit)

            Me.Cursor = Cursors.Default
            If rc = 0 Then
                MessageBox.Show("Completed successfully.", "Merge Bundles")
            Else
                Dim strmsg As String
                Dim strerr As String
                strmsg = String.Format("Returned with error = {0} - ", rc)
                strerr = ""
                ax9obj.GetMessage(rc, strerr)
                MessageBox.Show(strmsg + strerr, "Merge Bundles")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Merge Bundles")
        End If
    End Sub

    Private Sub MergeList_Help(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If g_nActiveHelpEnable Then
            If e.Button = MouseButtons.Right Then
                'Open the HTML file on the specific page
                System.Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Merge List")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls MergeFiles with the same inputs as MergeFiles_Click, but without switching to the wait
    ''' cursor.
    ''' </summary>
    Private Sub MergeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim bConvertImages, rc, bConvertNonABAtoCredit As Integer
        Dim nX9CharType As Integer
        Dim nX9ByteOrder As Integer

        nX9CharType = C_Encoding.SelectedIndex + 1
        nX9ByteOrder = C_ByteOrder.SelectedIndex + 1
        g_nActiveOperationResult = 0
        If T_FileName.Text.Length > 0 Then

            If (B_ConvertImages.Checked = True) Then
                bConvertImages = 1
            Else
                bConvertImages = 0
            End If
            If (B_RepairImages.Checked = True) Then
                ax9obj.RepairImages = True
            Else
                ax9obj.RepairImages = False
            End If
            If (B_ConvertNonABAtoCredit.Checked = True) Then
                bConvertNonABAtoCredit = 1
            Else
                bConvertNonABAtoCredit = 0
            End If
            ax9obj.AccountNumber = T_AccountNumber.Text

            rc = ax9obj.MergeFiles(T_FileName.Text, nX9CharType, nX9ByteOrder, bConvertImages, bConvertNonABAtoCredit)

            If rc = 0 Then
                MessageBox.Show("Completed successfully.", "Merge Files")
            Else
                Dim strmsg As String
                Dim strerr As String
                strmsg = String.Format("Returned with error = {0} - ", rc)
                strerr = ""
                ax9obj.GetMessage(rc, strerr)
                MessageBox.Show(strmsg + strerr, "Merge Files")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Merge Files")
        End If
    End Sub

    ''' <summary>
    ''' Handles right-presses on the MergeList button and opens help at the Merge Files keyword.
    ''' </summary>
    Private Sub MergeFiles_Help(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MergeList.MouseDown
        If g_nActiveHelpEnable Then
            If e.Button = MouseButtons.Right Then
                'Open the HTML file on the specific page
                System.Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Merge Files")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles clicks on the MergeList button. MergeFiles takes no TIFF byte order, so
    ''' C_TIFFByteOrder has no effect here, unlike in the cash letter and bundle merges.
    ''' </summary>
    Private Sub MergeFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeList.Click
        ' MED1001
        Dim bConvertImages, rc, bConvertNonABAtoCredit As Integer
        Dim nX9CharType As Integer
        Dim nX9ByteOrder As Integer

        nX9CharType = C_Encoding.SelectedIndex + 1
        nX9ByteOrder = C_ByteOrder.SelectedIndex + 1
        g_nActiveOperationResult = 0
        If T_FileName.Text.Length > 0 Then

            If (B_ConvertImages.Checked = True) Then
                bConvertImages = 1
            Else
                bConvertImages = 0
            End If
            If (B_RepairImages.Checked = True) Then
                ax9obj.RepairImages = True
            Else
                ax9obj.RepairImages = False
            End If
            If (B_ConvertNonABAtoCredit.Checked = True) Then
                bConvertNonABAtoCredit = 1
            Else
                bConvertNonABAtoCredit = 0
            End If
            ax9obj.AccountNumber = T_AccountNumber.Text

            Me.Cursor = Cursors.WaitCursor

            rc = ax9obj.MergeFiles(T_FileName.Text, nX9CharType, nX9ByteOrder, bConvertImages, bConvertNonABAtoCredit)

            Me.Cursor = Cursors.Default
            If rc = 0 Then
                MessageBox.Show("Completed successfully.", "Merge Files")
            Else
                Dim strmsg As String
                Dim strerr As String
                strmsg = String.Format("Returned with error = {0} - ", rc)
                strerr = ""
                ax9obj.GetMessage(rc, strerr)
                MessageBox.Show(strmsg + strerr, "Merge Files")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Merge Files")
        End If
    End Sub

    Private Sub NotCorrectableList_Help(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotCorrectableList.MouseDown
        If g_nActiveHelpEnable Then
            If e.Button = MouseButtons.Right Then
                'Open the HTML file on the specific page
                System.Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Not Correctable List")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the library to create the not-correctable list for the selected file. Only the file
    ''' name is passed, so the encoding, byte order and option controls play no part.
    ''' </summary>
    Private Sub NotCorrectableList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotCorrectableList.Click
        Dim rc As Integer
        g_nActiveOperationResult = 0
        If T_FileName.Text.Length > 0 Then

            Me.Cursor = Cursors.WaitCursor
            rc = ax9obj.CreateNotCorrectableList(T_FileName.Text)
            Me.Cursor = Cursors.Default

            If rc = 0 Then
                MessageBox.Show("Completed successfully.", "Not Correctable List")
            Else
                Dim strmsg As String
                Dim strerr As String
                strmsg = String.Format("Returned with error = {0} - ", rc)
                strerr = ""
                ax9obj.GetMessage(rc, strerr)
                MessageBox.Show(strmsg + strerr, "Not Correctable List")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Not Correctable List")
        End If
    End Sub

    Private Sub LimitBundle_Help(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LimitBundle.MouseDown
        If g_nActiveHelpEnable Then
            If e.Button = MouseButtons.Right Then
                'Open the HTML file on the specific page
                System.Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Limit Bundles")
            End If
        End If
    End Sub

    ' MED1001
    Private Sub LimitBundle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimitBundle.Click
        ' Limits bundle size in the selected file through LimitBundles, taking the same arguments
        ' as the bundle merge. Before the call it also sets MaxBundleItems, AccountNumber and
        ' SequenceNumber on ax9obj.
        Dim bConvertImages, bConvertNonABAtoCredit, rc As Integer
        Dim nX9CharType As Integer
        Dim nX9ByteOrder As Integer
        Dim nTIFFByteOrder As Integer

        nX9CharType = C_Encoding.SelectedIndex + 1
        nX9ByteOrder = C_ByteOrder.SelectedIndex + 1
        nTIFFByteOrder = C_TIFFByteOrder.SelectedIndex + 1
        g_nActiveOperationResult = 0
        If T_FileName.Text.Length > 0 Then

            If (B_ConvertImages.Checked = True) Then
                bConvertImages = 1
            Else
                bConvertImages = 0
            End If
            If (B_RepairImages.Checked = True) Then
                ax9obj.RepairImages = True
            Else
                ax9obj.RepairImages = False
            End If
            If (B_ConvertNonABAtoCredit.Checked = True) Then
                bConvertNonABAtoCredit = 1
            Else
                bConvertNonABAtoCredit = 0
            End If

            Try
                ' Text that is not a number, including an empty box, and digits beyond the Integer
                ' range fall back to 300 items per bundle. For example, "250" sets 250 and "" sets
                ' 300.
                ax9obj.MaxBundleItems = System.Convert.ToInt32(T_BundleLimit.Text)
            Catch ex As Exception
                ax9obj.MaxBundleItems = 300
            End Try
            ax9obj.AccountNumber = T_AccountNumber.Text
            ' SequenceNumber receives the raw box text with no parsing or check.
            ax9obj.SequenceNumber = T_Sequence.Text
            Me.Cursor = Cursors.WaitCursor

            rc = ax9obj.LimitBundles(T_FileName.Text, nX9CharType, nX9ByteOrder, nTIFFByteOrder, bConvertImages, bConvertNonABAtoCredit)

            Me.Cursor = Cursors.Default
            If rc = 0 Then
                MessageBox.Show("Completed successfully.", "Limit Bundles")
            Else
                Dim strmsg As String
                Dim strerr As String
                strmsg = String.Format("Returned with error = {0} - ", rc)
                strerr = ""
                ax9obj.GetMessage(rc, strerr)
                MessageBox.Show(strmsg + strerr, "Limit Bundles")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Limit Bundles")
        End If
    End Sub

    Private Sub Verify937NsfBlob_Help(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Verify937NsfBlob.MouseDown
        If g_nActiveHelpEnable Then
            If e.Button = MouseButtons.Right Then
                'Open the HTML file on the specific page
                System.Windows.Forms.Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Verify 9.37 Nsf/Blob")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs Verify937ToNsfBlob on the selected file with an IRD mode flag and a core count taken
    ''' from the form. g_nActiveOperationResult is cleared only when a file is selected, so with an
    ''' empty file box it keeps its previous value.
    ''' </summary>
    Private Sub Verify937NsfBlob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Verify937NsfBlob.Click
        ' VPT1143
        If T_FileName.Text.Length > 0 Then
            g_nActiveOperationResult = 0
            Dim rc As Integer
            Dim nCores As Integer
            Dim nIRDMode As Integer
            Try
                ' Only FormatException and OverflowException are caught. Convert.ToInt32 raises
                ' the first for empty or non-numeric text and the second for digits beyond the
                ' Integer range.
                nCores = System.Convert.ToInt32(T_Cores.Text)
            Catch ex As FormatException
                nCores = 1
            Catch ex As OverflowException
                nCores = 16
            End Try
            ' The core count is kept between 1 and 16 before Verify937ToNsfBlob. For example, "0"
            ' or "-3" becomes 1, "32" or digits beyond the Integer range become 16, and "abc"
            ' becomes 1 through the FormatException fallback.
            If nCores <= 0 Then
                nCores = 1
            End If
            If nCores > 16 Then
                nCores = 16
            End If
            ' The checkbox becomes the 0/1 mode argument passed to Verify937ToNsfBlob.
            If B_VerifyIRDMode.Checked = True Then
                nIRDMode = 1
            Else
                nIRDMode = 0
            End If
            Me.Cursor = Cursors.WaitCursor
            rc = ax9obj.Verify937ToNsfBlob(T_FileName.Text, nIRDMode, nCores)
            Me.Cursor = Cursors.Default
            If rc = 0 Then
                MessageBox.Show("Completed successfully.", "Verify 937 To Nsf/Blob")
            Else
                Dim strmsg As String
                Dim strerr As String
                strmsg = String.Format("Returned with error = {0} - ", rc)
                strerr = ""
                ax9obj.GetMessage(rc, strerr)
                MessageBox.Show(strmsg + strerr, "Verify 937 To Nsf/Blob")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Verify 937 To Nsf/Blob")
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change of the box, so ax9obj.WorkingDirectory and VBG.g_ax9workingDir both
    ''' receive the same text at each keystroke.
    ''' </summary>
    Private Sub T_SourceDir_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_SourceDir.TextChanged
        Dim vStr As String
        g_nActiveOperationResult = 0
        vStr = Me.T_SourceDir.Text
        ax9obj.WorkingDirectory = vStr
        VBG.g_ax9workingDir = T_SourceDir.Text
    End Sub

    ''' <summary>
    ''' The parsed value goes to ax9obj.VersionSourceRecord61 with no range check: "3" sends 3, "-2"
    ''' sends -2 and "" sends 1.
    ''' </summary>
    Private Sub T_SourceRec61Version_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_SourceRec61Version.TextChanged
        Dim v As Integer
        Dim vStr As String
        vStr = Me.T_SourceRec61Version.Text
        g_nActiveOperationResult = 0

        Try
            ' This runs on every keystroke, so each intermediate value is sent to the library
            ' while typing. Non-numeric, empty or out-of-range text sets version 1.
            v = System.Convert.ToInt32(vStr)
        Catch ex As Exception
            v = 1
        End Try
        ax9obj.VersionSourceRecord61 = v
    End Sub

    ''' <summary>
    ''' Uses the same parsing and fallback as the source record 61 box, but for the destination
    ''' version: "2" sends 2 and "abc" sends 1.
    ''' </summary>
    Private Sub T_DestRec61Version_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_DestRec61Version.TextChanged
        Dim v As Integer
        Dim vStr As String
        vStr = Me.T_DestRec61Version.Text
        g_nActiveOperationResult = 0

        Try
            v = System.Convert.ToInt32(vStr)
        Catch ex As Exception
            v = 1
        End Try
        ax9obj.VersionDestRecord61 = v
    End Sub

    ''' <summary>
    ''' Parses like the record 61 boxes, then converts the Integer to X9Record68Format implicitly.
    ''' Any number, including one with no named enum member, is passed on unchanged, and "" becomes
    ''' 1.
    ''' </summary>
    Private Sub T_SourceRec68Version_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_SourceRec68Version.TextChanged
        Dim v As X9Record68Format
        Dim vStr As String
        Dim nv As Integer
        vStr = Me.T_SourceRec68Version.Text
        g_nActiveOperationResult = 0

        Try
            nv = System.Convert.ToInt32(vStr)
        Catch ex As Exception
            nv = 1
        End Try
        v = nv
        ax9obj.VersionSourceRecord68 = v
    End Sub

    ''' <summary>
    ''' Works as the destination counterpart of the handler above, writing VersionDestRecord68 with
    ''' the same parsing and fallback.
    ''' </summary>
    Private Sub T_DestRec68Version_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_DestRec68Version.TextChanged
        Dim v As X9Record68Format
        Dim vStr As String
        Dim nv As Integer
        vStr = Me.T_DestRec68Version.Text
        g_nActiveOperationResult = 0

        Try
            nv = System.Convert.ToInt32(vStr)
        Catch ex As Exception
            nv = 1
        End Try
        v = nv
        ax9obj.VersionDestRecord68 = v
    End Sub

    ''' <summary>
    ''' Copies the box text to ax9obj.AccountNumber on every change. The merge and limit handlers
    ''' copy it again just before their library calls.
    ''' </summary>
    Private Sub T_AccountNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_AccountNumber.TextChanged
        Dim an As String
        g_nActiveOperationResult = 0

        Try
            an = T_AccountNumber.Text
        Catch ex As FormatException
            an = "                    "
        End Try
        ax9obj.AccountNumber = an
    End Sub

End Class
