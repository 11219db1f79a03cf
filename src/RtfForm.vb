''' <summary>
''' A window that shows a rich text document, such as the licence under Help > License.
''' </summary>
Public Class RtfForm
    Inherits System.Windows.Forms.Form

    Friend rtbText As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True}

    Public Sub New()
        Me.ClientSize = New Size(600, 400)
        Me.Controls.Add(rtbText)
    End Sub
End Class
