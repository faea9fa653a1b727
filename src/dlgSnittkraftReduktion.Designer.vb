<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgSnittkraftReduktion
    Inherits Form

    Private Sub InitializeComponent()
        Me.lstStod = New ListBox()
        Me.lblMetod = New Label()
        Me.cmbMetod = New ComboBox()
        Me.lblUpplagsBredd = New Label()
        Me.edtUpplagsBredd = New TextBox()
        Me.chkVanster = New CheckBox()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.lstStod.Location = New Point(12, 12)
        Me.lstStod.Name = "lstStod"
        Me.lstStod.Size = New Size(150, 160)
        Me.lstStod.TabIndex = 0
        Me.lblMetod.AutoSize = True
        Me.lblMetod.Location = New Point(176, 15)
        Me.lblMetod.Name = "lblMetod"
        Me.lblMetod.Size = New Size(200, 13)
        Me.lblMetod.TabIndex = 1
        Me.lblMetod.Text = "Method"
        Me.cmbMetod.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbMetod.Location = New Point(176, 32)
        Me.cmbMetod.Name = "cmbMetod"
        Me.cmbMetod.Size = New Size(220, 21)
        Me.cmbMetod.TabIndex = 2
        Me.lblUpplagsBredd.AutoSize = True
        Me.lblUpplagsBredd.Location = New Point(176, 64)
        Me.lblUpplagsBredd.Name = "lblUpplagsBredd"
        Me.lblUpplagsBredd.Size = New Size(200, 13)
        Me.lblUpplagsBredd.TabIndex = 3
        Me.lblUpplagsBredd.Text = "Support width b (m)"
        Me.edtUpplagsBredd.Location = New Point(176, 81)
        Me.edtUpplagsBredd.Name = "edtUpplagsBredd"
        Me.edtUpplagsBredd.Size = New Size(80, 20)
        Me.edtUpplagsBredd.TabIndex = 4
        Me.chkVanster.AutoSize = True
        Me.chkVanster.Location = New Point(176, 112)
        Me.chkVanster.Name = "chkVanster"
        Me.chkVanster.Size = New Size(220, 17)
        Me.chkVanster.TabIndex = 5
        Me.chkVanster.Text = "Support edge on the left side"
        Me.OKButton.Location = New Point(316, 180)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(80, 26)
        Me.OKButton.TabIndex = 6
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New Size(408, 218)
        Me.Controls.Add(Me.lstStod)
        Me.Controls.Add(Me.lblMetod)
        Me.Controls.Add(Me.cmbMetod)
        Me.Controls.Add(Me.lblUpplagsBredd)
        Me.Controls.Add(Me.edtUpplagsBredd)
        Me.Controls.Add(Me.chkVanster)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSnittkraftReduktion"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Moment reduction over supports"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lstStod As ListBox
    Friend WithEvents lblMetod As Label
    Friend WithEvents cmbMetod As ComboBox
    Friend WithEvents lblUpplagsBredd As Label
    Friend WithEvents edtUpplagsBredd As TextBox
    Friend WithEvents chkVanster As CheckBox
    Friend WithEvents OKButton As Button
End Class
