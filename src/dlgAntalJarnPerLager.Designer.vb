<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgAntalJarnPerLager
    Inherits Form

    Private Sub InitializeComponent()
        Me.lblAntalOk = New Label()
        Me.edtAntalOk = New TextBox()
        Me.lblAntalUk = New Label()
        Me.edtAntalUk = New TextBox()
        Me.btnBacka = New Button()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.lblAntalOk.AutoSize = True
        Me.lblAntalOk.Location = New Point(12, 15)
        Me.lblAntalOk.Name = "lblAntalOk"
        Me.lblAntalOk.Size = New Size(200, 13)
        Me.lblAntalOk.TabIndex = 0
        Me.lblAntalOk.Text = "Bars per layer, top"
        Me.edtAntalOk.Location = New Point(220, 12)
        Me.edtAntalOk.Name = "edtAntalOk"
        Me.edtAntalOk.Size = New Size(60, 20)
        Me.edtAntalOk.TabIndex = 1
        Me.lblAntalUk.AutoSize = True
        Me.lblAntalUk.Location = New Point(12, 41)
        Me.lblAntalUk.Name = "lblAntalUk"
        Me.lblAntalUk.Size = New Size(200, 13)
        Me.lblAntalUk.TabIndex = 2
        Me.lblAntalUk.Text = "Bars per layer, bottom"
        Me.edtAntalUk.Location = New Point(220, 38)
        Me.edtAntalUk.Name = "edtAntalUk"
        Me.edtAntalUk.Size = New Size(60, 20)
        Me.edtAntalUk.TabIndex = 3
        Me.btnBacka.Location = New Point(114, 74)
        Me.btnBacka.Name = "btnBacka"
        Me.btnBacka.Size = New Size(80, 26)
        Me.btnBacka.TabIndex = 4
        Me.btnBacka.Text = "< Back"
        Me.OKButton.Location = New Point(200, 74)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(80, 26)
        Me.OKButton.TabIndex = 5
        Me.OKButton.Text = "OK"
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New Size(292, 112)
        Me.Controls.Add(Me.lblAntalOk)
        Me.Controls.Add(Me.edtAntalOk)
        Me.Controls.Add(Me.lblAntalUk)
        Me.Controls.Add(Me.edtAntalUk)
        Me.Controls.Add(Me.btnBacka)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgAntalJarnPerLager"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Rebar layers"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblAntalOk As Label
    Friend WithEvents edtAntalOk As TextBox
    Friend WithEvents lblAntalUk As Label
    Friend WithEvents edtAntalUk As TextBox
    Friend WithEvents btnBacka As Button
    Friend WithEvents OKButton As Button
End Class
