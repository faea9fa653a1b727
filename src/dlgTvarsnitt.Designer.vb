<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgTvarsnitt
    Inherits Form

    Private Sub InitializeComponent()
        Me.lblTyp = New Label()
        Me.cmbTyp = New ComboBox()
        Me.lblBw = New Label()
        Me.edtBw = New TextBox()
        Me.lblH = New Label()
        Me.edtH = New TextBox()
        Me.grpOk = New GroupBox()
        Me.lblBfOk = New Label()
        Me.edtBfOk = New TextBox()
        Me.lblTOk = New Label()
        Me.edtTOk = New TextBox()
        Me.lblTsOk = New Label()
        Me.edtTsOk = New TextBox()
        Me.grpUk = New GroupBox()
        Me.lblBfUk = New Label()
        Me.edtBfUk = New TextBox()
        Me.lblTUk = New Label()
        Me.edtTUk = New TextBox()
        Me.lblTsUk = New Label()
        Me.edtTsUk = New TextBox()
        Me.pictTvarsnitt = New PictureBox()
        Me.btnBacka = New Button()
        Me.OKButton = New Button()
        Me.grpOk.SuspendLayout()
        Me.grpUk.SuspendLayout()
        Me.SuspendLayout()
        Me.lblTyp.AutoSize = True
        Me.lblTyp.Location = New Point(12, 15)
        Me.lblTyp.Name = "lblTyp"
        Me.lblTyp.Size = New Size(70, 13)
        Me.lblTyp.TabIndex = 0
        Me.lblTyp.Text = "Type"
        Me.cmbTyp.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbTyp.Location = New Point(90, 12)
        Me.cmbTyp.Name = "cmbTyp"
        Me.cmbTyp.Size = New Size(170, 21)
        Me.cmbTyp.TabIndex = 1
        Me.lblBw.AutoSize = True
        Me.lblBw.Location = New Point(12, 45)
        Me.lblBw.Name = "lblBw"
        Me.lblBw.Size = New Size(70, 13)
        Me.lblBw.TabIndex = 2
        Me.lblBw.Text = "bw (mm)"
        Me.edtBw.Location = New Point(90, 42)
        Me.edtBw.Name = "edtBw"
        Me.edtBw.Size = New Size(80, 20)
        Me.edtBw.TabIndex = 3
        Me.lblH.AutoSize = True
        Me.lblH.Location = New Point(12, 71)
        Me.lblH.Name = "lblH"
        Me.lblH.Size = New Size(70, 13)
        Me.lblH.TabIndex = 4
        Me.lblH.Text = "h (mm)"
        Me.edtH.Location = New Point(90, 68)
        Me.edtH.Name = "edtH"
        Me.edtH.Size = New Size(80, 20)
        Me.edtH.TabIndex = 5
        Me.grpOk.Controls.Add(Me.lblBfOk)
        Me.grpOk.Controls.Add(Me.edtBfOk)
        Me.grpOk.Controls.Add(Me.lblTOk)
        Me.grpOk.Controls.Add(Me.edtTOk)
        Me.grpOk.Controls.Add(Me.lblTsOk)
        Me.grpOk.Controls.Add(Me.edtTsOk)
        Me.grpOk.Location = New Point(12, 100)
        Me.grpOk.Name = "grpOk"
        Me.grpOk.Size = New Size(250, 104)
        Me.grpOk.TabIndex = 6
        Me.grpOk.Text = "Top flange"
        Me.lblBfOk.AutoSize = True
        Me.lblBfOk.Location = New Point(12, 24)
        Me.lblBfOk.Name = "lblBfOk"
        Me.lblBfOk.Size = New Size(70, 13)
        Me.lblBfOk.TabIndex = 7
        Me.lblBfOk.Text = "bf (mm)"
        Me.edtBfOk.Location = New Point(90, 20)
        Me.edtBfOk.Name = "edtBfOk"
        Me.edtBfOk.Size = New Size(80, 20)
        Me.edtBfOk.TabIndex = 8
        Me.lblTOk.AutoSize = True
        Me.lblTOk.Location = New Point(12, 50)
        Me.lblTOk.Name = "lblTOk"
        Me.lblTOk.Size = New Size(70, 13)
        Me.lblTOk.TabIndex = 9
        Me.lblTOk.Text = "t (mm)"
        Me.edtTOk.Location = New Point(90, 46)
        Me.edtTOk.Name = "edtTOk"
        Me.edtTOk.Size = New Size(80, 20)
        Me.edtTOk.TabIndex = 10
        Me.lblTsOk.AutoSize = True
        Me.lblTsOk.Location = New Point(12, 76)
        Me.lblTsOk.Name = "lblTsOk"
        Me.lblTsOk.Size = New Size(70, 13)
        Me.lblTsOk.TabIndex = 11
        Me.lblTsOk.Text = "ts (mm)"
        Me.edtTsOk.Location = New Point(90, 72)
        Me.edtTsOk.Name = "edtTsOk"
        Me.edtTsOk.Size = New Size(80, 20)
        Me.edtTsOk.TabIndex = 12
        Me.grpUk.Controls.Add(Me.lblBfUk)
        Me.grpUk.Controls.Add(Me.edtBfUk)
        Me.grpUk.Controls.Add(Me.lblTUk)
        Me.grpUk.Controls.Add(Me.edtTUk)
        Me.grpUk.Controls.Add(Me.lblTsUk)
        Me.grpUk.Controls.Add(Me.edtTsUk)
        Me.grpUk.Location = New Point(12, 212)
        Me.grpUk.Name = "grpUk"
        Me.grpUk.Size = New Size(250, 104)
        Me.grpUk.TabIndex = 13
        Me.grpUk.Text = "Bottom flange"
        Me.lblBfUk.AutoSize = True
        Me.lblBfUk.Location = New Point(12, 24)
        Me.lblBfUk.Name = "lblBfUk"
        Me.lblBfUk.Size = New Size(70, 13)
        Me.lblBfUk.TabIndex = 14
        Me.lblBfUk.Text = "bf (mm)"
        Me.edtBfUk.Location = New Point(90, 20)
        Me.edtBfUk.Name = "edtBfUk"
        Me.edtBfUk.Size = New Size(80, 20)
        Me.edtBfUk.TabIndex = 15
        Me.lblTUk.AutoSize = True
        Me.lblTUk.Location = New Point(12, 50)
        Me.lblTUk.Name = "lblTUk"
        Me.lblTUk.Size = New Size(70, 13)
        Me.lblTUk.TabIndex = 16
        Me.lblTUk.Text = "t (mm)"
        Me.edtTUk.Location = New Point(90, 46)
        Me.edtTUk.Name = "edtTUk"
        Me.edtTUk.Size = New Size(80, 20)
        Me.edtTUk.TabIndex = 17
        Me.lblTsUk.AutoSize = True
        Me.lblTsUk.Location = New Point(12, 76)
        Me.lblTsUk.Name = "lblTsUk"
        Me.lblTsUk.Size = New Size(70, 13)
        Me.lblTsUk.TabIndex = 18
        Me.lblTsUk.Text = "ts (mm)"
        Me.edtTsUk.Location = New Point(90, 72)
        Me.edtTsUk.Name = "edtTsUk"
        Me.edtTsUk.Size = New Size(80, 20)
        Me.edtTsUk.TabIndex = 19
        Me.pictTvarsnitt.Location = New Point(276, 12)
        Me.pictTvarsnitt.Name = "pictTvarsnitt"
        Me.pictTvarsnitt.Size = New Size(260, 304)
        Me.pictTvarsnitt.TabIndex = 20
        Me.pictTvarsnitt.BackColor = Color.White
        Me.pictTvarsnitt.BorderStyle = BorderStyle.FixedSingle
        Me.btnBacka.Location = New Point(370, 330)
        Me.btnBacka.Name = "btnBacka"
        Me.btnBacka.Size = New Size(80, 26)
        Me.btnBacka.TabIndex = 21
        Me.btnBacka.Text = "< Back"
        Me.OKButton.Location = New Point(456, 330)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(80, 26)
        Me.OKButton.TabIndex = 22
        Me.OKButton.Text = "OK"
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New Size(548, 368)
        Me.Controls.Add(Me.lblTyp)
        Me.Controls.Add(Me.cmbTyp)
        Me.Controls.Add(Me.lblBw)
        Me.Controls.Add(Me.edtBw)
        Me.Controls.Add(Me.lblH)
        Me.Controls.Add(Me.edtH)
        Me.Controls.Add(Me.grpOk)
        Me.Controls.Add(Me.grpUk)
        Me.Controls.Add(Me.pictTvarsnitt)
        Me.Controls.Add(Me.btnBacka)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgTvarsnitt"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Cross section"
        Me.grpOk.ResumeLayout(False)
        Me.grpOk.PerformLayout()
        Me.grpUk.ResumeLayout(False)
        Me.grpUk.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblTyp As Label
    Friend WithEvents cmbTyp As ComboBox
    Friend WithEvents lblBw As Label
    Friend WithEvents edtBw As TextBox
    Friend WithEvents lblH As Label
    Friend WithEvents edtH As TextBox
    Friend WithEvents grpOk As GroupBox
    Friend WithEvents lblBfOk As Label
    Friend WithEvents edtBfOk As TextBox
    Friend WithEvents lblTOk As Label
    Friend WithEvents edtTOk As TextBox
    Friend WithEvents lblTsOk As Label
    Friend WithEvents edtTsOk As TextBox
    Friend WithEvents grpUk As GroupBox
    Friend WithEvents lblBfUk As Label
    Friend WithEvents edtBfUk As TextBox
    Friend WithEvents lblTUk As Label
    Friend WithEvents edtTUk As TextBox
    Friend WithEvents lblTsUk As Label
    Friend WithEvents edtTsUk As TextBox
    Friend WithEvents pictTvarsnitt As PictureBox
    Friend WithEvents btnBacka As Button
    Friend WithEvents OKButton As Button
End Class
