' Connects each button on the form to one operation on the shared ax9obj object, always applied to
' the file named in T_FileName. Every Click handler follows the same path: it refuses to run
' without a file name, parses any numeric text boxes it needs, and copies form settings such as
' FederalFormat or AccountNumber onto ax9obj. It then makes one blocking call under a wait cursor
' and reports either success or the error code with the text GetMessage supplies for it. Around
' that call, the shared g_nActiveOperationResult flag is set to 0 before the work and to 1 once
' the outcome has been shown. Each button's MouseDown handler opens a keyword entry in the help
' file at g_strHelpPath on a right press, but only while g_nActiveHelpEnable is nonzero.
Imports MelsaRia.X9Lib

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With an empty T_FileName the only effect is the warning box. g_nActiveOperationResult is
    ''' untouched in that case, because this handler clears it only inside the file-name branch.
    ''' </summary>
    Private Sub ConvertTo180_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertTo180.Click
        If (T_FileName.Text.Length > 0) Then
            ' The flag stays 0 for the whole call and for the modal result box that follows it. It
            ' becomes 1 only after that box is dismissed, and this happens whether the call
            ' succeeded or failed.
            g_nActiveOperationResult = 0
            Dim i32Result As Int32
            Dim i32ConvertNonABAtoCredit As Int32

            ' Turns the check box into the integer flag that ConvertTo180 takes as its second
            ' argument: checked gives 1 and unchecked gives 0.
            If (B_ConvertNonABAtoCredit.Checked = True) Then
                i32ConvertNonABAtoCredit = 1
            Else
                i32ConvertNonABAtoCredit = 0
            End If

            ' AccountNumber is assigned on the shared object before the call, so the conversion
            ' uses whatever the box holds now. The text is passed as typed, even when it is empty.
            ax9obj.AccountNumber = T_AccountNumber.Text
            ' The call runs on the UI thread and blocks until it returns, so the wait cursor is
            ' the only sign of work while it runs.
            Me.Cursor = Cursors.WaitCursor
            i32Result = ax9obj.ConvertTo180(T_FileName.Text, i32ConvertNonABAtoCredit)
            Me.Cursor = Cursors.Default
            ' Zero is the only result treated as success. Any other value is shown with its text.
            ' For example, a result of 7 produces "Returned with error = 7 - " followed by the
            ' text GetMessage leaves in strMsg.
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Convert To 180")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ' GetMessage writes the text for the code into strMsg through its second argument.
                ' strMsg starts as an empty string, so if nothing is written the box shows only
                ' the code prefix.
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Convert To 180")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Convert to 180")
        End If
    End Sub

    ''' <summary>
    ''' Hooked to MouseDown rather than Click so that a right press can open help. It returns at
    ''' once when g_nActiveHelpEnable is 0 and ignores every button but the right one, so a normal
    ''' left click still reaches SelectItem937_Click.
    ''' </summary>
    Private Sub SelectItem937_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SelectItem937.MouseDown
        If (g_nActiveHelpEnable = 0) Then
            Return
        End If
        If e.Button = MouseButtons.Right Then
            ' Opens the help file at g_strHelpPath on its keyword index and looks up this literal
            ' keyword. The string must match an index entry in that file for the topic to be
            ' found, so keep it in step if the help file is changed.
            Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Select Item 9.37")
        End If
    End Sub

    Private Sub SelectItem937_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectItem937.Click
        If (T_FileName.Text.Length > 0) Then
            g_nActiveOperationResult = 0
            Dim i32Result As Int32
            Dim i32CashLetter As Int32
            Dim i32Bundle As Int32
            Dim i32Item As Int32

            ' Int32.Parse throws on empty, non-numeric or out-of-range text such as 2147483648,
            ' and the bare Catch reports all of these with one message. It also accepts
            ' surrounding spaces and a leading sign, so "-3" passes and is handed on unchecked.
            ' The early return comes after the flag was set to 0, so a bad entry leaves it at 0.
            Try
                i32Item = Int32.Parse(T_Item.Text)
                i32Bundle = Int32.Parse(T_Bundle.Text)
                i32CashLetter = Int32.Parse(T_CashLetter.Text)
            Catch
                MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Select Item 9.37 Error")
                Return
            End Try

            Me.Cursor = Cursors.WaitCursor
            ' The fields are parsed in the order item, bundle, cash letter, but passed in the
            ' order cash letter, bundle, item. Keep that argument order if the parsing block is
            ' changed.
            i32Result = ax9obj.SelectItem937(T_FileName.Text, i32CashLetter, i32Bundle, i32Item)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Select Item 9.37")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Select Item 9.37")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Select Item 9.37")
        End If
    End Sub

    Private Sub SelectItemCSV_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SelectItemCSV.MouseDown
        If (g_nActiveHelpEnable = 0) Then
            Return
        End If
        If e.Button = MouseButtons.Right Then
            Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Select Item CSV")
        End If
    End Sub

    ''' <summary>
    ''' Same flow and same three fields as SelectItem937_Click; only the method called and the
    ''' titles differ. A change to the parsing or the messages usually belongs in both handlers.
    ''' </summary>
    Private Sub SelectItemCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectItemCSV.Click
        If (T_FileName.Text.Length > 0) Then
            g_nActiveOperationResult = 0
            Dim i32Result As Int32
            Dim i32CashLetter As Int32
            Dim i32Bundle As Int32
            Dim i32Item As Int32

            Try
                i32Item = Int32.Parse(T_Item.Text)
                i32Bundle = Int32.Parse(T_Bundle.Text)
                i32CashLetter = Int32.Parse(T_CashLetter.Text)
            Catch
                MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Select Item CSV Error")
                Return
            End Try

            Me.Cursor = Cursors.WaitCursor
            ' The numbers go in the same order as in the 9.37 variant: cash letter, bundle, item.
            i32Result = ax9obj.SelectItemCsv(T_FileName.Text, i32CashLetter, i32Bundle, i32Item)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Select Item CSV")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Select Item CSV")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Select Item CSV")
        End If
    End Sub

    Private Sub SelectList937_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SelectList937.MouseDown
        If (g_nActiveHelpEnable = 0) Then
            Return
        End If
        If e.Button = MouseButtons.Right Then
            Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Select List 9.37")
        End If
    End Sub

    ''' <summary>
    ''' Takes no numeric input, so nothing can end the handler early once a file name is present.
    ''' Only the main file name is checked for emptiness; T_AuxFileName.Text is passed as typed,
    ''' even when it is empty.
    ''' </summary>
    Private Sub SelectList937_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectList937.Click
        If (T_FileName.Text.Length > 0) Then
            g_nActiveOperationResult = 0
            Dim i32Result As Int32

            Me.Cursor = Cursors.WaitCursor
            ' The aux file name is the second argument, after the main file.
            i32Result = ax9obj.SelectList937(T_FileName.Text, T_AuxFileName.Text)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Select List 9.37")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Select List 9.37")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Select List 9.37")
        End If
    End Sub

    Private Sub SelectListCSV_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SelectListCSV.MouseDown
        If (g_nActiveHelpEnable = 0) Then
            Return
        End If
        If e.Button = MouseButtons.Right Then
            Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Select List CSV")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors SelectList937_Click step for step, calling SelectListCsv with the same two file
    ''' names.
    ''' </summary>
    Private Sub SelectListCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectListCSV.Click
        If (T_FileName.Text.Length > 0) Then
            g_nActiveOperationResult = 0
            Dim i32Result As Int32

            Me.Cursor = Cursors.WaitCursor
            i32Result = ax9obj.SelectListCsv(T_FileName.Text, T_AuxFileName.Text)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Select List CSV")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Select List CSV")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Select List CSV")
        End If
    End Sub

    Private Sub FindPick937_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FindPick937.MouseDown
        If (g_nActiveHelpEnable = 0) Then
            Return
        End If
        If e.Button = MouseButtons.Right Then
            Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Find Pick 9.37")
        End If
    End Sub

    ''' <summary>
    ''' Parses Record, Field and Occurrence in that order, with the same Int32.Parse rules and early
    ''' return as the item handlers. It then passes both file names followed by the three numbers in
    ''' the order they were parsed.
    ''' </summary>
    Private Sub FindPick937_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindPick937.Click
        If (T_FileName.Text.Length > 0) Then
            g_nActiveOperationResult = 0
            Dim i32Result As Int32
            Dim i32Record As Int32
            Dim i32Field As Int32
            Dim i32Occurrence As Int32

            Try
                i32Record = Int32.Parse(T_Record.Text)
                i32Field = Int32.Parse(T_Field.Text)
                i32Occurrence = Int32.Parse(T_Occurrence.Text)
            Catch
                MessageBox.Show("There was a problem reading one of the Record, Field, or Occurrence parameters.", "Find Pick Error")
                Return
            End Try

            Me.Cursor = Cursors.WaitCursor
            ' The result box is titled "Find Pick", while the help keyword above is "Find Pick
            ' 9.37".
            i32Result = ax9obj.FindPick(T_FileName.Text, T_AuxFileName.Text, i32Record, i32Field, i32Occurrence)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Find Pick")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Find Pick")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Find Pick")
        End If
    End Sub

    Private Sub WriteReturn_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles WriteReturn.MouseDown
        If (g_nActiveHelpEnable = 0) Then
            Return
        End If
        If e.Button = MouseButtons.Right Then
            Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Write Return")
        End If
    End Sub

    ''' <summary>
    ''' This handler clears the flag before the file-name check, unlike ConvertTo180_Click and the
    ''' select handlers. Clicking with no file named therefore still sets it to 0 and never back to
    ''' 1.
    ''' </summary>
    Private Sub WriteReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteReturn.Click
        Dim bFederalVersion As Boolean

        ' Only SelectedIndex 1 means federal format. Index 0, any other index, and -1 when nothing
        ' is selected all give False.
        bFederalVersion = (C_FederalFormat.SelectedIndex = 1)
        g_nActiveOperationResult = 0
        If (T_FileName.Text.Length > 0) Then
            ' FederalFormat is assigned on both branches, so a value left on the shared object by
            ' an earlier click never carries into this call.
            If (bFederalVersion = True) Then
                ax9obj.FederalFormat = True
            Else
                ax9obj.FederalFormat = False
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim i32Result As Int32
            ' The five string arguments come straight from the text boxes in this order: file, aux
            ' file, creator routing, creator date and sequence. None of them is checked for
            ' content here.
            i32Result = ax9obj.WriteReturn(T_FileName.Text, T_AuxFileName.Text, T_CreatorRouting.Text, T_CreatorDate.Text, T_Sequence.Text)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Write Return")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Write Return")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Write Return")
        End If
    End Sub

    ''' <summary>
    ''' Same help behaviour as the other help handlers, written as a nested If instead of an early
    ''' return.
    ''' </summary>
    Private Sub WriteReturnItem_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles WriteReturnItem.MouseDown
        If (g_nActiveHelpEnable <> 0) Then
            If e.Button = MouseButtons.Right Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Write Return Item")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Combines the field parsing of SelectItem937_Click with the federal-format setting of
    ''' WriteReturn_Click. The parse runs before FederalFormat is touched, so a bad number returns
    ''' with the property unchanged and the flag left at 0.
    ''' </summary>
    Private Sub WriteReturnItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteReturnItem.Click
        Dim bFederalVersion As Boolean

        bFederalVersion = (C_FederalFormat.SelectedIndex = 1)

        g_nActiveOperationResult = 0
        If (T_FileName.Text.Length > 0) Then
            Dim i32Result As Int32
            Dim i32CashLetter As Int32
            Dim i32Bundle As Int32
            Dim i32Item As Int32

            Try
                i32Item = Int32.Parse(T_Item.Text)
                i32Bundle = Int32.Parse(T_Bundle.Text)
                i32CashLetter = Int32.Parse(T_CashLetter.Text)
            Catch
                MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Write Return Item Error")
                Return
            End Try

            If (bFederalVersion = True) Then
                ax9obj.FederalFormat = True
            Else
                ax9obj.FederalFormat = False
            End If
            Me.Cursor = Cursors.WaitCursor
            ' Unlike WriteReturn, no creator routing is passed; return code data takes its place.
            ' The numbers follow in the order cash letter, bundle, item, and the sequence text
            ' comes last.
            i32Result = ax9obj.WriteReturnItem(T_FileName.Text, _
                                              T_AuxFileName.Text, _
                                              T_CreatorDate.Text, _
                                              T_ReturnCodeData.Text, _
                                              i32CashLetter, _
                                              i32Bundle, _
                                              i32Item, _
                                              T_Sequence.Text)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Write Return Item")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Write Return Item")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Write Return Item")
        End If
    End Sub

    Private Sub WriteReturnFindList_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles WriteReturnFindList.MouseDown
        If (g_nActiveHelpEnable <> 0) Then
            If e.Button = MouseButtons.Right Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Write Return Find List")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Parses Record, Field and Occurrence as FindPick937_Click does, and sets FederalFormat as
    ''' WriteReturn_Click does. A parse failure returns before FederalFormat is assigned.
    ''' </summary>
    Private Sub WriteReturnFindList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteReturnFindList.Click
        Dim bFederalVersion As Boolean

        bFederalVersion = (C_FederalFormat.SelectedIndex = 1)

        g_nActiveOperationResult = 0
        If (T_FileName.Text.Length > 0) Then
            Dim i32Result As Int32
            Dim i32Record As Int32
            Dim i32Field As Int32
            Dim i32Occurrence As Int32

            Try
                i32Record = Int32.Parse(T_Record.Text)
                i32Field = Int32.Parse(T_Field.Text)
                i32Occurrence = Int32.Parse(T_Occurrence.Text)
            Catch
                MessageBox.Show("There was a problem reading one of the Record, Field, or Occurrence parameters.", "Write Return Find List Error")
                Return
            End Try

            If (bFederalVersion = True) Then
                ax9obj.FederalFormat = True
            Else
                ax9obj.FederalFormat = False
            End If
            Me.Cursor = Cursors.WaitCursor
            ' All five strings come first, then the three numbers in the order they were parsed.
            i32Result = ax9obj.WriteReturnFindList(T_FileName.Text, _
                                                   T_AuxFileName.Text, _
                                                   T_CreatorRouting.Text, _
                                                   T_CreatorDate.Text, _
                                                   T_Sequence.Text, _
                                                   i32Record, _
                                                   i32Field, _
                                                   i32Occurrence)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Write Return Find List")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Write Return Find List")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Write Return Find List")
        End If
    End Sub

    Private Sub GetFileType_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GetFileType.MouseDown
        If (g_nActiveHelpEnable <> 0) Then
            If e.Button = MouseButtons.Right Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Get File Type")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The three Int32 locals start at 0 and are filled by GetFileType through its extra arguments.
    ''' On success each code is shown as a name: 1 and 2 map to the labels below, and anything else
    ''' prints Unknown.
    ''' </summary>
    Private Sub GetFileType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetFileType.Click
        Dim i32Result As Int32
        Dim i32Encoding As Int32
        Dim i32ByteOrder As Int32
        Dim i32TIFFByteOrder As Int32

        g_nActiveOperationResult = 0
        If (T_FileName.Text.Length > 0) Then
            Me.Cursor = Cursors.WaitCursor
            i32Result = ax9obj.GetFileType(T_FileName.Text, i32Encoding, i32ByteOrder, i32TIFFByteOrder)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                Dim strMsg As String = "Completed successfully." & vbCrLf & vbCrLf & "Encoding = "

                Select Case i32Encoding
                    Case 1
                        strMsg += "EBCDIC"
                    Case 2
                        strMsg += "ASCII"
                    Case Else
                        strMsg += "Unknown"
                End Select
                strMsg += vbCrLf & "Byte Order = "
                Select Case i32ByteOrder
                    Case 1
                        strMsg += "Intel"
                    Case 2
                        strMsg += "Motorola"
                    Case Else
                        strMsg += "Unknown"
                End Select
                strMsg += vbCrLf & "TIFF Byte Order = "
                Select Case i32TIFFByteOrder
                    Case 1
                        strMsg += "Intel"
                    Case 2
                        strMsg += "Motorola"
                    Case Else
                        strMsg += "Unknown"
                End Select
                strMsg += vbCrLf & vbCrLf & "Would you like to set the parameters on this form?"

                ' Choosing Yes copies each code into its combo box by subtracting one, so code 1
                ' selects the first entry and code 2 the second. For example, an encoding of 2
                ' (ASCII) sets C_Encoding.SelectedIndex to 1. A code of 0 or less leaves that box
                ' as it was, and choosing No leaves the whole form unchanged.
                If (MessageBox.Show(strMsg, "Get File Type", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes) Then
                    If i32Encoding > 0 Then C_Encoding.SelectedIndex = i32Encoding - 1
                    If i32ByteOrder > 0 Then C_ByteOrder.SelectedIndex = i32ByteOrder - 1
                    If i32TIFFByteOrder > 0 Then C_TIFFByteOrder.SelectedIndex = i32TIFFByteOrder - 1
                End If
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Get File Type")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Get File Type")
        End If
    End Sub

    Private Sub Balance_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Balance.MouseDown
        If (g_nActiveHelpEnable <> 0) Then
            If e.Button = MouseButtons.Right Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Balance")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes only the file name, so once it is present the handler always reaches the call.
    ''' </summary>
    Private Sub Balance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Balance.Click
        g_nActiveOperationResult = 0
        If (T_FileName.Text.Length > 0) Then
            Me.Cursor = Cursors.WaitCursor
            Dim i32Result As Int32
            i32Result = ax9obj.Balance(T_FileName.Text)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Balance")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Balance")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Balance")
        End If
    End Sub

    Private Sub TestBalance_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TestBalance.MouseDown
        If (g_nActiveHelpEnable = 0) Then
            Return
        End If
        If e.Button = MouseButtons.Right Then
            Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Test Balance")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Balance_Click step for step; only the method called and the titles differ.
    ''' </summary>
    Private Sub TestBalance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestBalance.Click
        g_nActiveOperationResult = 0
        If (T_FileName.Text.Length > 0) Then
            Me.Cursor = Cursors.WaitCursor
            Dim i32Result As Int32
            i32Result = ax9obj.TestBalance(T_FileName.Text)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Test Balance")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Test Balance")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Test Balance")
        End If
    End Sub

    Private Sub CutterSort_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CutterSort.MouseDown
        If (g_nActiveHelpEnable <> 0) Then
            If e.Button = MouseButtons.Right Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Cutter Sort")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses Convert.ToInt32 rather than Int32.Parse. For text-box input both throw on empty or
    ''' non-numeric text, so the Catch reports either case the same way and returns with the flag at
    ''' 0.
    ''' </summary>
    Private Sub CutterSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutterSort.Click
        Dim i32Result As Integer
        Dim nUp As Integer

        g_nActiveOperationResult = 0
        If (T_FileName.Text.Length > 0) Then
            Try
                nUp = Convert.ToInt32(T_nUp.Text)
            Catch
                MessageBox.Show("There was a problem reading the nUp parameter.", "Cutter Sort")
                Return
            End Try
            Me.Cursor = Cursors.WaitCursor
            i32Result = ax9obj.CutterSort(T_FileName.Text, nUp)

            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Cutter Sort")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Cutter Sort")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Cutter Sort")
        End If
    End Sub

    Private Sub Sort_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Sort.MouseDown
        If (g_nActiveHelpEnable = 0) Then
            Return
        End If
        If e.Button = MouseButtons.Right Then
            Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Sort Payor")
        End If
    End Sub

    ''' <summary>
    ''' The only handler in this class that changes ProgressStatus on the shared object.
    ''' </summary>
    Private Sub Sort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sort.Click
        g_nActiveOperationResult = 0
        ' Progress reporting is switched off on the shared object for the sort, and set back to
        ' Inactive at the end.
        ax9obj.ProgressStatus = X9ProgressStatus.ProgressDisable
        ' The disable above runs before the file-name check, so the no-file path also passes
        ' through ProgressDisable and then reaches the reset at the end.
        If (T_FileName.Text.Length > 0) Then
            Dim i32Result As Integer
            Dim nFileSetIndex As Integer

            Try
                ' The file set index is not range-checked here; any value Convert.ToInt32 accepts,
                ' negatives included, goes to Sort.
                nFileSetIndex = Convert.ToInt32(T_FileSetIndex.Text)
            Catch
                MessageBox.Show("There was a problem reading the File Set Index parameter.", "Sort")
                Return
            End Try
            Me.Cursor = Cursors.WaitCursor
            i32Result = ax9obj.Sort(T_FileName.Text, nFileSetIndex)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Sort")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Sort")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Sort")
        End If
        ax9obj.ProgressStatus = X9ProgressStatus.Inactive
    End Sub

    Private Sub SortBofD_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SortBofD.MouseDown
        If (g_nActiveHelpEnable <> 0) Then
            If e.Button = MouseButtons.Right Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Sort BofD")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls SortBofd with the file set index and the aux file name. Unlike Sort_Click, it leaves
    ''' ProgressStatus as it is.
    ''' </summary>
    Private Sub SortBofD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortBofD.Click
        g_nActiveOperationResult = 0
        If (T_FileName.Text.Length > 0) Then
            Dim i32Result As Integer
            Dim nFileSetIndex As Integer

            Try
                nFileSetIndex = Convert.ToInt32(T_FileSetIndex.Text)
            Catch
                MessageBox.Show("There was a problem reading the File Set Index parameter.", "Sort BofD")
                Return
            End Try
            Me.Cursor = Cursors.WaitCursor
            i32Result = ax9obj.SortBofd(T_FileName.Text, nFileSetIndex, T_AuxFileName.Text)
            Me.Cursor = Cursors.Default
            If (i32Result = 0) Then
                MessageBox.Show("Completed successfully.", "Sort BofD")
            Else
                Dim strMsg As String = ""
                Dim strMsg2 As String = ""
                strMsg2 = String.Format("Returned with error = {0} - ", i32Result)
                ax9obj.GetMessage(i32Result, strMsg)
                MessageBox.Show(strMsg2 + strMsg, "Sort BofD")
            End If
            g_nActiveOperationResult = 1
        Else
            MessageBox.Show("A file has not been selected", "Sort BofD")
        End If
    End Sub

    ''' <summary>
    ''' Checks the help switch first and then the button, like the other nested-If help handlers,
    ''' using the keyword "Sort/Detect Dups".
    ''' </summary>
    Private Sub B_SortDetectDups_Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_SortDetectDups.MouseDown
        If (g_nActiveHelpEnable <> 0) Then
            If e.Button = MouseButtons.Right Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Sort/Detect Dups")
            Else
                g_nActiveOperationResult = 1
            End If
        End If
    End Sub

End Class
