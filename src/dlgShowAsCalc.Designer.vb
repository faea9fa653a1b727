<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgShowAsCalc
    Inherits Form

    Private Sub InitializeComponent()
        Me.rbBojning = New RadioButton()
        Me.rbSkjuv = New RadioButton()
        Me.chkULSmax = New CheckBox()
        Me.chkULSmin = New CheckBox()
        Me.chkSLSmax = New CheckBox()
        Me.chkSLSmin = New CheckBox()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.rbBojning.Location = New Point(12, 12)
        Me.rbBojning.Name = "rbBojning"
        Me.rbBojning.Size = New Size(110, 22)
        Me.rbBojning.Text = "Bending"
        Me.rbSkjuv.Location = New Point(130, 12)
        Me.rbSkjuv.Name = "rbSkjuv"
        Me.rbSkjuv.Size = New Size(110, 22)
        Me.rbSkjuv.Text = "Shear"
        Me.chkULSmax.Location = New Point(24, 44)
        Me.chkULSmax.Name = "chkULSmax"
        Me.chkULSmax.Size = New Size(200, 22)
        Me.chkULSmax.Text = "ULS max"
        Me.chkULSmin.Location = New Point(24, 70)
        Me.chkULSmin.Name = "chkULSmin"
        Me.chkULSmin.Size = New Size(200, 22)
        Me.chkULSmin.Text = "ULS min"
        Me.chkSLSmax.Location = New Point(24, 96)
        Me.chkSLSmax.Name = "chkSLSmax"
        Me.chkSLSmax.Size = New Size(200, 22)
        Me.chkSLSmax.Text = "SLS crack width max"
        Me.chkSLSmin.Location = New Point(24, 122)
        Me.chkSLSmin.Name = "chkSLSmin"
        Me.chkSLSmin.Size = New Size(200, 22)
        Me.chkSLSmin.Text = "SLS crack width min"
        Me.OKButton.Location = New Point(158, 190)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.AutoScaleMode = AutoScaleMode.None
        Me.ClientSize = New Size(260, 230)
        Me.Controls.Add(Me.rbBojning)
        Me.Controls.Add(Me.rbSkjuv)
        Me.Controls.Add(Me.chkULSmax)
        Me.Controls.Add(Me.chkULSmin)
        Me.Controls.Add(Me.chkSLSmax)
        Me.Controls.Add(Me.chkSLSmin)
        Me.Controls.Add(Me.OKButton)
        Me.CancelButton = Me.OKButton
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgShowAsCalc"
        Me.Text = "Show reinforcement"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents rbBojning As RadioButton
    Friend WithEvents rbSkjuv As RadioButton
    Friend WithEvents chkULSmax As CheckBox
    Friend WithEvents chkULSmin As CheckBox
    Friend WithEvents chkSLSmax As CheckBox
    Friend WithEvents chkSLSmin As CheckBox
    Friend WithEvents OKButton As Button
End Class
