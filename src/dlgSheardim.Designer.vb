<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgSheardim
    Inherits Form

    Private Sub InitializeComponent()
        Me.lstShearDim = New ListBox()
        Me.lblFran = New Label()
        Me.edtFran = New TextBox()
        Me.lblTill = New Label()
        Me.edtTill = New TextBox()
        Me.lblAlternativ = New Label()
        Me.cmbAlternativ = New ComboBox()
        Me.lblVarde = New Label()
        Me.edtVarde = New TextBox()
        Me.btnNy = New Button()
        Me.btnTaBort = New Button()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.lstShearDim.Location = New Point(12, 12)
        Me.lstShearDim.Name = "lstShearDim"
        Me.lstShearDim.Size = New Size(200, 160)
        Me.lstShearDim.TabIndex = 0
        Me.lblFran.AutoSize = True
        Me.lblFran.Location = New Point(226, 15)
        Me.lblFran.Name = "lblFran"
        Me.lblFran.Size = New Size(100, 13)
        Me.lblFran.TabIndex = 1
        Me.lblFran.Text = "From section"
        Me.edtFran.Location = New Point(330, 12)
        Me.edtFran.Name = "edtFran"
        Me.edtFran.Size = New Size(60, 20)
        Me.edtFran.TabIndex = 2
        Me.lblTill.AutoSize = True
        Me.lblTill.Location = New Point(226, 41)
        Me.lblTill.Name = "lblTill"
        Me.lblTill.Size = New Size(100, 13)
        Me.lblTill.TabIndex = 3
        Me.lblTill.Text = "To section"
        Me.edtTill.Location = New Point(330, 38)
        Me.edtTill.Name = "edtTill"
        Me.edtTill.Size = New Size(60, 20)
        Me.edtTill.TabIndex = 4
        Me.lblAlternativ.AutoSize = True
        Me.lblAlternativ.Location = New Point(226, 67)
        Me.lblAlternativ.Name = "lblAlternativ"
        Me.lblAlternativ.Size = New Size(100, 13)
        Me.lblAlternativ.TabIndex = 5
        Me.lblAlternativ.Text = "Alternative"
        Me.cmbAlternativ.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbAlternativ.Location = New Point(330, 64)
        Me.cmbAlternativ.Name = "cmbAlternativ"
        Me.cmbAlternativ.Size = New Size(80, 21)
        Me.cmbAlternativ.TabIndex = 6
        Me.lblVarde.AutoSize = True
        Me.lblVarde.Location = New Point(226, 93)
        Me.lblVarde.Name = "lblVarde"
        Me.lblVarde.Size = New Size(100, 13)
        Me.lblVarde.TabIndex = 7
        Me.lblVarde.Text = "Value"
        Me.edtVarde.Location = New Point(330, 90)
        Me.edtVarde.Name = "edtVarde"
        Me.edtVarde.Size = New Size(80, 20)
        Me.edtVarde.TabIndex = 8
        Me.btnNy.Location = New Point(12, 180)
        Me.btnNy.Name = "btnNy"
        Me.btnNy.Size = New Size(80, 26)
        Me.btnNy.TabIndex = 9
        Me.btnNy.Text = "New"
        Me.btnTaBort.Location = New Point(98, 180)
        Me.btnTaBort.Name = "btnTaBort"
        Me.btnTaBort.Size = New Size(80, 26)
        Me.btnTaBort.TabIndex = 10
        Me.btnTaBort.Text = "Remove"
        Me.OKButton.Location = New Point(330, 180)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(80, 26)
        Me.OKButton.TabIndex = 11
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New Size(422, 218)
        Me.Controls.Add(Me.lstShearDim)
        Me.Controls.Add(Me.lblFran)
        Me.Controls.Add(Me.edtFran)
        Me.Controls.Add(Me.lblTill)
        Me.Controls.Add(Me.edtTill)
        Me.Controls.Add(Me.lblAlternativ)
        Me.Controls.Add(Me.cmbAlternativ)
        Me.Controls.Add(Me.lblVarde)
        Me.Controls.Add(Me.edtVarde)
        Me.Controls.Add(Me.btnNy)
        Me.Controls.Add(Me.btnTaBort)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSheardim"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Shear design parameters"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lstShearDim As ListBox
    Friend WithEvents lblFran As Label
    Friend WithEvents edtFran As TextBox
    Friend WithEvents lblTill As Label
    Friend WithEvents edtTill As TextBox
    Friend WithEvents lblAlternativ As Label
    Friend WithEvents cmbAlternativ As ComboBox
    Friend WithEvents lblVarde As Label
    Friend WithEvents edtVarde As TextBox
    Friend WithEvents btnNy As Button
    Friend WithEvents btnTaBort As Button
    Friend WithEvents OKButton As Button
End Class
