<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutDialog))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.AboutX9ToolsVersion = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AboutAx9LibVersion = New System.Windows.Forms.Label()
        Me.AboutAx9LibLicense = New System.Windows.Forms.Label()
        Me.AboutAMPLibLicense = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.AboutCOMVersion = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OK_Button.Location = New System.Drawing.Point(339, 242)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(70, 24)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'AboutX9ToolsVersion
        '
        Me.AboutX9ToolsVersion.AutoSize = True
        Me.AboutX9ToolsVersion.BackColor = System.Drawing.Color.Transparent
        Me.AboutX9ToolsVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutX9ToolsVersion.Location = New System.Drawing.Point(299, 57)
        Me.AboutX9ToolsVersion.Name = "AboutX9ToolsVersion"
        Me.AboutX9ToolsVersion.Size = New System.Drawing.Size(129, 15)
        Me.AboutX9ToolsVersion.TabIndex = 1
        Me.AboutX9ToolsVersion.Text = "X9 Tools Version 6.7.6"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(299, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(215, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Copyright (c) 2008-2017 Example Vendor"
        '
        'AboutAx9LibVersion
        '
        Me.AboutAx9LibVersion.AutoSize = True
        Me.AboutAx9LibVersion.BackColor = System.Drawing.Color.Transparent
        Me.AboutAx9LibVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutAx9LibVersion.Location = New System.Drawing.Point(299, 99)
        Me.AboutAx9LibVersion.Name = "AboutAx9LibVersion"
        Me.AboutAx9LibVersion.Size = New System.Drawing.Size(137, 15)
        Me.AboutAx9LibVersion.TabIndex = 3
        Me.AboutAx9LibVersion.Text = "AX9Lib Version 4.2.3.22"
        '
        'AboutAx9LibLicense
        '
        Me.AboutAx9LibLicense.AutoSize = True
        Me.AboutAx9LibLicense.BackColor = System.Drawing.Color.Transparent
        Me.AboutAx9LibLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutAx9LibLicense.Location = New System.Drawing.Point(299, 141)
        Me.AboutAx9LibLicense.Name = "AboutAx9LibLicense"
        Me.AboutAx9LibLicense.Size = New System.Drawing.Size(125, 15)
        Me.AboutAx9LibLicense.TabIndex = 4
        Me.AboutAx9LibLicense.Text = "License: Free Version"
        '
        'AboutAMPLibLicense
        '
        Me.AboutAMPLibLicense.AutoSize = True
        Me.AboutAMPLibLicense.BackColor = System.Drawing.Color.Transparent
        Me.AboutAMPLibLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutAMPLibLicense.Location = New System.Drawing.Point(299, 162)
        Me.AboutAMPLibLicense.Name = "AboutAMPLibLicense"
        Me.AboutAMPLibLicense.Size = New System.Drawing.Size(180, 15)
        Me.AboutAMPLibLicense.TabIndex = 5
        Me.AboutAMPLibLicense.Text = "AMPLib Functions Not Available"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(299, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(218, 15)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Contact us at www.vendor.example or"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(299, 204)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(125, 15)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Phone: 555.010.0100"
        '
        'AboutCOMVersion
        '
        Me.AboutCOMVersion.AutoSize = True
        Me.AboutCOMVersion.BackColor = System.Drawing.Color.Transparent
        Me.AboutCOMVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutCOMVersion.Location = New System.Drawing.Point(300, 120)
        Me.AboutCOMVersion.Name = "AboutCOMVersion"
        Me.AboutCOMVersion.Size = New System.Drawing.Size(161, 15)
        Me.AboutCOMVersion.TabIndex = 9
        Me.AboutCOMVersion.Text = "AX9Lib COM Version 1.4.0.0"
        '
        'AboutDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(551, 338)
        Me.Controls.Add(Me.AboutCOMVersion)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.AboutAMPLibLicense)
        Me.Controls.Add(Me.AboutAx9LibLicense)
        Me.Controls.Add(Me.AboutAx9LibVersion)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.AboutX9ToolsVersion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About X9 Tools"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents AboutX9ToolsVersion As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AboutAx9LibVersion As System.Windows.Forms.Label
    Friend WithEvents AboutAx9LibLicense As System.Windows.Forms.Label
    Friend WithEvents AboutAMPLibLicense As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents AboutCOMVersion As System.Windows.Forms.Label

End Class
