' Button handlers that each run one file operation of the ax9obj library object (sorting with
' duplicate detection, MICR field sorting, split and merge, field get and set, item and list copy
' or delete, duplicate tests) on the file named in T_FileName, then report the returned X9Result.
' Each Click handler clears g_nActiveOperationResult, checks the file name, parses any numeric
' text boxes, shows the wait cursor around the blocking call, and on a non-success code asks
' GetMessage for text to show with the number. Text boxes link the operations: GetField can fill
' T_SetInputData, which SetField, SetAllFields and SortMicrFields send. Each MouseDown handler
' opens a keyword help topic on right click.
Imports MelsaRia.X9Lib

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs SortDetectDups on the selected file with the no-amount flag set to False, starting at
    ''' the item typed in T_SortStartItem. The success code and ERROR_SORT_SOME_DUPS_NO_AMOUNT are
    ''' both reported as completion with the duplicate count; any other code is shown as an error
    ''' with the library's message text.
    ''' </summary>
    Private Sub B_SortDetectDups_Click(sender As System.Object, e As System.EventArgs) Handles B_SortDetectDups.Click
        '
        '  Sort Detect Dups 
        '

        Dim retVal As X9Result
        ' Despite its name this holds the operation's result code widened to Long; the duplicate
        ' count shown to the user is numDups, read after the call.
        Dim nDups As Long
        Dim numDups As Integer
        Dim startItem As Integer


        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls


        ' Only emptiness of the name is tested here; whether the path exists or is readable is
        ' left to the library, whose result code then reaches the error branch.
        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Sort Detect Dups")
            Exit Sub
        End If

        ' Progress reporting is switched off before the sort runs; the three sort handlers set
        ' this property, while the split, merge, field and item handlers leave it as it is.
        ax9obj.ProgressStatus = X9ProgressStatus.Off

        Try
            ' Convert.ToInt32 throws on empty or non-numeric text such as "" or "1a", so the catch
            ' covers both and exits before the library is called; "25" gives 25. The file-name
            ' check runs first, so a missing file is reported before a bad start item.
            startItem = Convert.ToInt32(T_SortStartItem.Text)
        Catch
            MessageBox.Show("There was a problem reading the Start Item parameter.", "Sort Detect Dups")
            Exit Sub
        End Try

        Me.Cursor = Cursors.WaitCursor
        ' False selects the plain duplicate sort; the Sort Dups (No Amount) handler passes True to
        ' this same call. The call runs on the UI thread, so the form doesn't respond until it
        ' returns, which is why the wait cursor is set just before it.
        retVal = ax9obj.SortDetectDups(T_FileName.Text, False, startItem, numDups)
        nDups = CType(retVal, Long)

        ' The cursor is restored before any message box so the dialog isn't shown under a wait
        ' cursor.
        Me.Cursor = Cursors.Default


        ' Two codes lead to the same information box: plain success, and
        ' ERROR_SORT_SOME_DUPS_NO_AMOUNT, so a run that returns the latter still shows its count
        ' instead of an error.
        If (nDups = X9Result.SUCCESS) Then
            MessageBox.Show(String.Format("Completed successfully with {0} duplicates found.", numDups), "Sort Detect Dups", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf (nDups = X9Result.ERROR_SORT_SOME_DUPS_NO_AMOUNT) Then
            MessageBox.Show(String.Format("Completed successfully with {0} duplicates found.", numDups), "Sort Detect Dups", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim strError As String
            Dim strMsg As String
            ' The raw numeric code comes first and the library's text is appended, so a code of 5
            ' would appear as "Returned with error = 5 - " followed by whatever GetMessage placed
            ' in strError.
            strMsg = String.Format("Returned with error = {0} - ", nDups)
            strError = ""
            ' The code is passed back to the library to look up its description; strError is read
            ' after the call as that text.
            ax9obj.GetMessage(nDups, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Sort Detect Dups", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        g_nActiveOperationResult = 1        ' Operation is complete

    End Sub

    ''' <summary>
    ''' MouseDown fires for every mouse button, but only a right press opens help, and only while
    ''' g_nActiveHelpEnable is set; a left click goes on to the Click handler as usual. The string
    ''' is used as a keyword in the index of the help file at g_strHelpPath.
    ''' </summary>
    Private Sub B_SortDupsNoAmount_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles B_SortDupsNoAmount.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Sort Dups(No Amount)")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Sort Detect Dups except that it passes True for the no-amount flag and uses its
    ''' own title in every message.
    ''' </summary>
    Private Sub B_SortDupsNoAmount_Click(sender As System.Object, e As System.EventArgs) Handles B_SortDupsNoAmount.Click
        '
        '  Sort Dups (No Amount) 
        '

        Dim retVal As X9Result
        Dim nDups As Long
        Dim numDups As Integer
        Dim startItem As Integer


        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls


        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Sort Dups (No Amount)")
            Exit Sub
        End If

        ax9obj.ProgressStatus = X9ProgressStatus.Off

        Try
            ' Reads the same T_SortStartItem box as Sort Detect Dups, so both sort buttons share
            ' one start item.
            startItem = Convert.ToInt32(T_SortStartItem.Text)
        Catch
            MessageBox.Show("There was a problem reading the Start Item parameter.", "Sort Dups (No Amount)")
            Exit Sub
        End Try

        Me.Cursor = Cursors.WaitCursor
        ' True is the only argument that differs from the Sort Detect Dups call; startItem goes in
        ' and numDups is read back in the same way.
        retVal = ax9obj.SortDetectDups(T_FileName.Text, True, startItem, numDups)
        nDups = CType(retVal, Long)

        Me.Cursor = Cursors.Default


        If (nDups = X9Result.SUCCESS) Then
            MessageBox.Show(String.Format("Completed successfully with {0} duplicates found.", numDups), "Sort Dups (No Amount)", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf (nDups = X9Result.ERROR_SORT_SOME_DUPS_NO_AMOUNT) Then
            MessageBox.Show(String.Format("Completed successfully with {0} duplicates found.", numDups), "Sort Dups (No Amount)", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", nDups)
            strError = ""
            ax9obj.GetMessage(nDups, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Sort Dups (No Amount)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


        g_nActiveOperationResult = 1        ' Operation is complete


    End Sub


    ''' <summary>
    ''' Right-click help for the Sort Micr Fields button, gated by g_nActiveHelpEnable like the
    ''' other help handlers.
    ''' </summary>
    Private Sub B_SortMicrFields_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles B_SortMicrFields.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Sort Micr Fields")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the choices of four combo boxes, Serial and the text of T_SetInputData to
    ''' SortMicrFields. Unlike the duplicate sorts it reads no numeric text box, so there is no
    ''' parse step and no start item.
    ''' </summary>
    Private Sub B_SortMicrFields_Click(sender As System.Object, e As System.EventArgs) Handles B_SortMicrFields.Click
        '
        '  Sort Micr Fields 
        '

        Dim retVal As X9Result
        Dim thisValue As Long
        ' All five start at zero; Serial is sent as 0 because no control sets it in this handler.
        Dim Route, Account, Check, Amount, Serial As Integer
        Route = 0
        Account = 0
        Check = 0
        Amount = 0
        Serial = 0


        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls


        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Sort Micr Fields")
            Exit Sub
        End If

        ax9obj.ProgressStatus = X9ProgressStatus.Off

        ' Each value is the combo box index minus one: the first entry (index 0) sends -1, the
        ' second sends 0, the third sends 1. With nothing selected SelectedIndex is -1, so -2 is
        ' sent.
        Route = CB_Route.SelectedIndex - 1
        Account = CB_Account.SelectedIndex - 1
        Check = CB_Check.SelectedIndex - 1
        Amount = CB_Amount.SelectedIndex - 1

        Me.Cursor = Cursors.WaitCursor


        ' T_SetInputData's text is the last argument, the same box that SetField and SetAllFields
        ' send and that GetField can fill.
        retVal = ax9obj.SortMicrFields(T_FileName.Text, Route, Account, Check, Amount, Serial, T_SetInputData.Text)
        thisValue = CType(retVal, Long)


        Me.Cursor = Cursors.Default


        ' Only SUCCESS counts as completion here; no other code is treated as a partial success as
        ' in the duplicate sorts.
        If (thisValue = X9Result.SUCCESS) Then
            MessageBox.Show("Completed successfully.", "Sort Micr Fields", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Sort Micr Fields", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


        g_nActiveOperationResult = 1        ' Operation is complete


    End Sub

    ''' <summary>
    ''' Right-click help for the Split button.
    ''' </summary>
    Private Sub Split_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Split.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Split")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls Split with only the selected file name; both message boxes are shown without an icon,
    ''' unlike the sort handlers.
    ''' </summary>
    Private Sub Split_Click(sender As System.Object, e As System.EventArgs) Handles Split.Click
        '
        '  Split
        '

        Dim retVal As X9Result
        Dim thisValue As Integer


        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls


        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Split")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        retVal = ax9obj.Split(T_FileName.Text)
        ' thisValue is Integer here where the sort handlers used Long; in both cases it holds the
        ' X9Result code compared with SUCCESS and passed to GetMessage.
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            MessageBox.Show("Completed successfully.", "Split")
        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Split")
        End If

        g_nActiveOperationResult = 1        ' Operation is complete

    End Sub

    ''' <summary>
    ''' Right-click help for the Merge button.
    ''' </summary>
    Private Sub Merge_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Merge.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Merge")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same flow as Split, calling Merge with only the selected file name and no other parameters.
    ''' </summary>
    Private Sub Merge_Click(sender As System.Object, e As System.EventArgs) Handles Merge.Click
        '
        '  Merge
        '

        Dim retVal As X9Result
        Dim thisValue As Integer


        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls


        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Merge")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        retVal = ax9obj.Merge(T_FileName.Text)
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            MessageBox.Show("Completed successfully.", "Merge")
        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Merge")
        End If

        g_nActiveOperationResult = 1    ' Operation is complete

    End Sub


    ''' <summary>
    ''' Right-click help for the Split Cash Letter button.
    ''' </summary>
    Private Sub SplitCashLetter_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles SplitCashLetter.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Split Cash Letter")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same flow as Split, calling SplitCashLetter with only the selected file name.
    ''' </summary>
    Private Sub SplitCashLetter_Click(sender As System.Object, e As System.EventArgs) Handles SplitCashLetter.Click

        Dim retVal As X9Result
        Dim thisValue As Integer


        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls


        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Split Cash Letter")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        retVal = ax9obj.SplitCashLetter(T_FileName.Text)
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            MessageBox.Show("Completed successfully.", "Split Cash Letter")
        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Split Cash Letter")
        End If

        g_nActiveOperationResult = 1        ' Operation is complete


    End Sub

    ''' <summary>
    ''' Right-click help for the Get Field button.
    ''' </summary>
    Private Sub GetField_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles GetField.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Get Field")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads one field addressed by cash letter, bundle, item, record, field and occurrence, then
    ''' shows its value and offers to copy it into T_SetInputData. Record, field and occurrence are
    ''' parsed first, so when both groups hold bad text the message names that group.
    ''' </summary>
    Private Sub GetField_Click(sender As System.Object, e As System.EventArgs) Handles GetField.Click
        Dim retVal As X9Result
        Dim thisValue As Integer
        Dim data As String

        Dim iCashLetter, iBundle, iItem, iRecord, iField, iOccurrence As Integer

        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls

        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Get Field")
            Exit Sub
        End If


        ' Cleared before the call and read after it as the field value, which goes into the
        ' message and the text boxes.
        data = ""

        Try
            ' Integer.Parse accepts surrounding spaces and a leading sign, so " 3 " gives 3, but
            ' "3.0" or empty text throws and the catch exits before the library is called.
            iRecord = Integer.Parse(T_Record.Text)
            iField = Integer.Parse(T_Field.Text)
            iOccurrence = Integer.Parse(T_Occurrence.Text)
        Catch
            MessageBox.Show("There was a problem reading one of the Record, Field, or Occurrence parameters.", "Get Field Error")
            Exit Sub
        End Try

        Try
            ' The location boxes are parsed in a second block so the message can name which group
            ' of inputs was unreadable.
            iItem = Integer.Parse(T_Item.Text)
            iBundle = Integer.Parse(T_Bundle.Text)
            iCashLetter = Integer.Parse(T_CashLetter.Text)
        Catch
            MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Get Field Error")
            Exit Sub
        End Try

        Me.Cursor = Cursors.WaitCursor
        ' The address order sent is cash letter, bundle, item, record, field, occurrence, which is
        ' not the order the boxes were parsed in.
        retVal = ax9obj.GetField(T_FileName.Text, iCashLetter, iBundle, iItem, iRecord, iField, iOccurrence, data)
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            ' The value is set between blank lines, since {0} is CrLf used twice; answering Yes
            ' copies it into T_SetInputData so SetField, SetAllFields or SortMicrFields can send
            ' it next.
            If (MessageBox.Show(String.Format("Completed successfully.{0}{0}Field Data = {1}{0}{0}Would you like to set the parameter?", ControlChars.CrLf, data), "Get Field", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes) Then
                T_SetInputData.Text = data
            End If
            ' T_ReturnCodeData receives the value whichever answer was chosen.
            T_ReturnCodeData.Text = data

        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Get Field")
        End If

    End Sub

    ''' <summary>
    ''' Right-click help for the Set Field button.
    ''' </summary>
    Private Sub SetField_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles SetField.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Set Field")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the text of T_SetInputData into the addressed field. Here the item, bundle and cash
    ''' letter group is parsed first, the reverse of GetField, which changes which group the message
    ''' names when both are invalid.
    ''' </summary>
    Private Sub SetField_Click(sender As System.Object, e As System.EventArgs) Handles SetField.Click
        Dim retVal As X9Result
        Dim thisValue As Integer


        Dim iCashLetter, iBundle, iItem, iRecord, iField, iOccurrence As Integer

        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls

        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Set Field")
            Exit Sub
        End If


        Try
            iItem = Integer.Parse(T_Item.Text)
            iBundle = Integer.Parse(T_Bundle.Text)
            iCashLetter = Integer.Parse(T_CashLetter.Text)
        Catch
            MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Set Field Error")
            Exit Sub
        End Try

        Try
            iRecord = Integer.Parse(T_Record.Text)
            iField = Integer.Parse(T_Field.Text)
            iOccurrence = Integer.Parse(T_Occurrence.Text)
        Catch
            MessageBox.Show("There was a problem reading one of the Record, Field, or Occurrence parameters.", "Set Field Error")
            Exit Sub
        End Try

        Me.Cursor = Cursors.WaitCursor
        ' The text is sent as it stands, including empty text; no length or format check is made
        ' here.
        retVal = ax9obj.SetField(T_FileName.Text, iCashLetter, iBundle, iItem, iRecord, iField, iOccurrence, T_SetInputData.Text)
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            MessageBox.Show("Completed successfully.", "Set Field")
        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Set Field")

        End If

    End Sub

    ''' <summary>
    ''' Right-click help for the Set All Fields button.
    ''' </summary>
    Private Sub SetAllFields_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles SetAllFields.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Set All Fields")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Sends only the record and field numbers plus T_SetInputData; no cash letter, bundle, item or
    ''' occurrence is read, so those boxes have no effect on this call.
    ''' </summary>
    Private Sub SetAllFields_Click(sender As System.Object, e As System.EventArgs) Handles SetAllFields.Click
        Dim retVal As X9Result
        Dim thisValue As Integer


        Dim iRecord, iField As Integer

        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls

        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Set All Fields")
            Exit Sub
        End If


        Try
            ' Both boxes must parse; either failing gives the single combined message and no call
            ' is made.
            iRecord = Integer.Parse(T_Record.Text)
            iField = Integer.Parse(T_Field.Text)
        Catch
            MessageBox.Show("There was a problem reading either the Record or Field parameter.", "Set All Fields Error")
            Exit Sub
        End Try


        Me.Cursor = Cursors.WaitCursor
        retVal = ax9obj.SetAllFields(T_FileName.Text, iRecord, iField, T_SetInputData.Text)
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            MessageBox.Show("Completed successfully.", "Set All Fields")
        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Set All Fields")

        End If

    End Sub

    ''' <summary>
    ''' Right-click help for the Item Copy button.
    ''' </summary>
    Private Sub ItemCopy_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ItemCopy.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Item Copy")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Copies the item addressed by cash letter, bundle and item, naming T_AuxFileName as the
    ''' second file. Only T_FileName is checked for emptiness, so an empty aux name is passed
    ''' through to the library.
    ''' </summary>
    Private Sub ItemCopy_Click(sender As System.Object, e As System.EventArgs) Handles ItemCopy.Click
        Dim retVal As X9Result
        Dim thisValue As Integer


        Dim iCashLetter, iBundle, iItem As Integer

        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls

        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Item Copy")
            Exit Sub
        End If


        Try
            iItem = Integer.Parse(T_Item.Text)
            iBundle = Integer.Parse(T_Bundle.Text)
            iCashLetter = Integer.Parse(T_CashLetter.Text)
        Catch
            MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Item Copy Error")
            Exit Sub
        End Try


        Me.Cursor = Cursors.WaitCursor
        ' The order is file name, aux file name, then cash letter, bundle and item, the reverse of
        ' the order the three numbers were parsed.
        retVal = ax9obj.ItemCopy(T_FileName.Text, T_AuxFileName.Text, iCashLetter, iBundle, iItem)
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            MessageBox.Show("Completed successfully.", "Item Copy")
        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Item Copy")

        End If
        g_nActiveOperationResult = 1        ' Operation is complete
    End Sub

    ''' <summary>
    ''' Right-click help for the Item Delete button.
    ''' </summary>
    Private Sub ItemDelete_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ItemDelete.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Item Delete")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same inputs and checks as Item Copy, but calls ItemDelete with the same argument order.
    ''' </summary>
    Private Sub ItemDelete_Click(sender As System.Object, e As System.EventArgs) Handles ItemDelete.Click
        Dim retVal As X9Result
        Dim thisValue As Integer

        Dim iCashLetter, iBundle, iItem As Integer

        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls

        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Item Delete")
            Exit Sub
        End If


        Try
            iItem = Integer.Parse(T_Item.Text)
            iBundle = Integer.Parse(T_Bundle.Text)
            iCashLetter = Integer.Parse(T_CashLetter.Text)
        Catch
            MessageBox.Show("There was a problem reading one of the Item, Bundle, or Cash Letter parameters.", "Item Delete Error")
            Exit Sub
        End Try


        Me.Cursor = Cursors.WaitCursor
        retVal = ax9obj.ItemDelete(T_FileName.Text, T_AuxFileName.Text, iCashLetter, iBundle, iItem)
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            MessageBox.Show("Completed successfully.", "Item Delete")
        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Item Delete")
        End If
        g_nActiveOperationResult = 1        ' Operation is complete

    End Sub


    ''' <summary>
    ''' Right-click help for the List Copy button.
    ''' </summary>
    Private Sub ListCopy_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ListCopy.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "List Copy")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Passes both file names and no numbers, so only the two name boxes matter; List Delete below
    ''' has the same shape.
    ''' </summary>
    Private Sub ListCopy_Click(sender As System.Object, e As System.EventArgs) Handles ListCopy.Click
        Dim retVal As X9Result
        Dim thisValue As Integer


        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls

        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "List Copy")
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor
        retVal = ax9obj.ListCopy(T_FileName.Text, T_AuxFileName.Text)
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            MessageBox.Show("Completed successfully.", "List Copy")
        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "List Copy")

        End If
        g_nActiveOperationResult = 1        ' Operation is complete
    End Sub

    ''' <summary>
    ''' Right-click help for the List Delete button.
    ''' </summary>
    Private Sub ListDelete_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ListDelete.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "List Delete")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as List Copy, calling ListDelete with the main and aux file names.
    ''' </summary>
    Private Sub ListDelete_Click(sender As System.Object, e As System.EventArgs) Handles ListDelete.Click
        Dim retVal As X9Result
        Dim thisValue As Integer


        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls

        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "List Delete")
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor
        retVal = ax9obj.ListDelete(T_FileName.Text, T_AuxFileName.Text)
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            MessageBox.Show("Completed successfully.", "List Delete")
        Else
            Dim strError As String
            Dim strMsg As String
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "List Delete")

        End If
        g_nActiveOperationResult = 1        ' Operation is complete
    End Sub

    ''' <summary>
    ''' Right-click help for the Test Add Dup button.
    ''' </summary>
    Private Sub TestAddDup_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TestAddDup.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Test Add Dup")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs TestAddDup on the main and aux files. The strField text returned by the call is shown
    ''' in T_ReturnCodeData only on failure; success clears that box so a value from an earlier run
    ''' doesn't stay visible.
    ''' </summary>
    Private Sub TestAddDup_Click(sender As System.Object, e As System.EventArgs) Handles TestAddDup.Click
        Dim retVal As X9Result
        Dim thisValue As Integer
        Dim strField As String
        Dim strError As String
        Dim strMsg As String


        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls

        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Test Add Dup")
            Exit Sub
        End If


        ' Starts as an empty string rather than Nothing before being handed to the call.
        strField = ""

        Me.Cursor = Cursors.WaitCursor
        retVal = ax9obj.TestAddDup(T_FileName.Text, T_AuxFileName.Text, strField)
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            T_ReturnCodeData.Text = ""

            MessageBox.Show("Completed successfully.", "Test Add Dup")
        Else
            ' On failure the returned field text is kept in the box alongside the error message.
            T_ReturnCodeData.Text = strField
            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Test Add Dup")
        End If

        g_nActiveOperationResult = 1        ' Operation is complete

    End Sub

    ''' <summary>
    ''' Right-click help for the Test Dup button.
    ''' </summary>
    Private Sub TestDup_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TestDup.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Test Dup")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Test Add Dup, calling TestDup: the returned field text goes to T_ReturnCodeData
    ''' on failure and that box is cleared on success.
    ''' </summary>
    Private Sub TestDup_Click(sender As System.Object, e As System.EventArgs) Handles TestDup.Click
        Dim retVal As X9Result
        Dim thisValue As Integer
        Dim strField As String
        Dim strError As String
        Dim strMsg As String


        g_nActiveOperationResult = 0        ' Operation is in progress - disable cross tool calls

        If (T_FileName.Text.Length <= 0) Then   ' We don't have a file name
            MessageBox.Show("A file has not been selected", "Test Dup")
            Exit Sub
        End If

        ' Starts as an empty string rather than Nothing before being handed to the call.
        strField = ""

        Me.Cursor = Cursors.WaitCursor
        retVal = ax9obj.TestDup(T_FileName.Text, T_AuxFileName.Text, strField)
        thisValue = CType(retVal, Integer)
        Me.Cursor = Cursors.Default


        If (thisValue = X9Result.SUCCESS) Then
            T_ReturnCodeData.Text = ""

            MessageBox.Show("Completed successfully.", "Test Dup")
        Else
            T_ReturnCodeData.Text = strField

            strMsg = String.Format("Returned with error = {0} - ", thisValue)
            strError = ""
            ax9obj.GetMessage(thisValue, strError)
            MessageBox.Show(String.Concat(strMsg, strError), "Test Dup")
        End If
        g_nActiveOperationResult = 1        ' Operation is complete
    End Sub


    ''' <summary>
    ''' Opens the Test Print Ready help topic on right click when help is enabled, following the
    ''' same pattern as the other help handlers.
    ''' </summary>
    Private Sub TestPrintReady_Help(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TestPrintReady.MouseDown
        If (g_nActiveHelpEnable) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then   ' Right click individual 
                Help.ShowHelp(Me, g_strHelpPath, HelpNavigator.KeywordIndex, "Test Print Ready")
            End If
        End If
    End Sub


End Class
