' Converts the chosen input file with a credit record when the button is clicked. It copies the
' form's options into the shared ax9obj, opens a progress dialog and marks the operation as
' active. It then hands the file to ConvertWithCreditRecord together with the credit front and
' rear image paths, and closes the dialog when that call returns. Finally it reports the result
' code and any error report, and resets the shared operation and progress state.
Imports MelsaRia.X9Lib
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Convert With Credit - code"

    Private Sub btnConvertWithCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvertWithCredit.Click

        Dim nEncoding As Integer
        Dim nByteOrder As Integer
        Dim nTIFFByteOrder As Integer
        Dim convertImages As Integer
        Dim convertNonABA As Integer

        If T_FileName.Text.Length > 0 Then

            ' The combo indexes start at 0 but the library values start at 1, so the first item
            ' maps to 1 and an empty selection (-1) maps to 0.
            nEncoding = C_Encoding.SelectedIndex + 1
            nByteOrder = C_ByteOrder.SelectedIndex + 1
            nTIFFByteOrder = C_TIFFByteOrder.SelectedIndex + 1
            Dim strErrorReport As String = ""
            Dim nResults As Integer
            Dim nErrorCount As Integer
            Dim strMessage As String = ""

            ' The result flag is 0 while converting and becomes 1 only after the converter
            ' returns; if no file is chosen it stays unchanged.
            g_nActiveOperationResult = 0

            ' convert related options

            If B_ConvertImages.Checked = True Then
                convertImages = 1
            Else
                convertImages = 0
            End If

            If B_RepairImages.Checked = True Then
                ax9obj.RepairImages = True
            Else
                ax9obj.RepairImages = False 'default
            End If

            If B_ConvertNonABAtoCredit.Checked = True Then
                convertNonABA = 1
            Else
                convertNonABA = 0
            End If

            ' These settings are stored on ax9obj before the converter is built, so the converter
            ' sees them through the shared object.
            ax9obj.AccountNumber = T_AccountNumber.Text

            ax9obj.SequenceNumber = T_Sequence.Text
            F_CreditSettingsToLib()

            ax9obj.DestinationFile = T_NewDestFileName.Text
            g_nActiveOperation = ACT_CONVERT
            ' this passing of the window handle can't be right
            Dim pointOurEXE As IntPtr = Marshal.GetHINSTANCE(System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0))
            ax9obj.StartProgressDialog(Me.Handle, CInt(pointOurEXE), "Convert With Credit Progress")

            Me.Cursor = Cursors.WaitCursor

            Dim creditConverter As New ConvertWithCreditRecord(ax9obj, Me.T_CreditFrontImage.Text, Me.T_CreditRearImage.Text)

            nResults = creditConverter.ParseCreditRecordAndConvert(T_FileName.Text, nEncoding, nByteOrder, _
                                                        nTIFFByteOrder, convertImages, convertNonABA, _
                                                        Me.T_SetInputData.Text, _
                                                        strErrorReport, nErrorCount, strMessage)

            Me.Cursor = Cursors.Default

            ax9obj.StopProgressDialog()

            ' A result of 0 means success. Any other code is turned into text by GetMessage.
            If nResults = 0 Then
                MessageBox.Show("Completed successfully.", "Convert With Credit")

                ' The error report appears only when nErrorCount is above zero. A successful run
                ' can still list per-record problems.
                If nErrorCount > 0 Then
                    MessageBox.Show(strErrorReport, "Convert With Credit Report")
                End If
            Else
                Dim strMsg As String = String.Format("Returned with error = {0} - ", nResults)
                Dim strResultMsg As String = ""
                ax9obj.GetMessage(nResults, strResultMsg)
                MessageBox.Show(strMsg + strResultMsg, "Convert With Credit")
                If nErrorCount > 0 Then
                    MessageBox.Show(strErrorReport, "Convert With Credit Error Report")
                End If
            End If

            g_nActiveOperationResult = 1

        Else
            MessageBox.Show("A file has not been selected", "Convert With Credit")
        End If

        ' This runs on both paths, so the active operation and the progress status are reset even
        ' when no file was chosen.
        g_nActiveOperation = ACT_NONE
        ax9obj.ProgressStatus = X9ProgressStatus.bXIP_STATUS_UNDEFINED
    End Sub
#End Region

End Class
