''' <summary>
''' File > View File Setup: shows the logging and tracing switches of the shared globals. Only OK
''' changes them.
''' </summary>
Public Class ViewFileSetupDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by Init, which has to run before the dialog is shown, since both Init's loading of the
    ''' boxes and the OK handler read the switches through it.
    ''' </summary>
    Private VBG As vbax9globals
    Friend WithEvents C_LogEnable As New CheckBox With {.Text = "Enable logging", .Location = New Point(16, 16), .AutoSize = True}
    Friend WithEvents C_TraceEnable As New CheckBox With {.Text = "Enable tracing", .Location = New Point(16, 44), .AutoSize = True}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(16, 80), .DialogResult = DialogResult.OK}
    ''' <summary>
    ''' Both buttons close a modal dialog through their DialogResult, but only OK has a Click
    ''' handler, and that handler writes the boxes back.
    ''' </summary>
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(104, 80), .DialogResult = DialogResult.Cancel}

    Public Sub Init(ByVal ax9globals As vbax9globals)
        VBG = ax9globals
        Me.Text = "View File Setup"
        Me.ClientSize = New Size(200, 116)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Controls.AddRange(New Control() {C_LogEnable, C_TraceEnable, OK_Button, Cancel_Button})
        ' Enter triggers OK and Esc triggers Cancel, so pressing Enter also saves the switches.
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        C_LogEnable.Checked = VBG.g_LogEnable
        C_TraceEnable.Checked = VBG.g_TraceEnable
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        VBG.g_LogEnable = C_LogEnable.Checked
        VBG.g_TraceEnable = C_TraceEnable.Checked
    End Sub
End Class
