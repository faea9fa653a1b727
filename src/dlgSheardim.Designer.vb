<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSheardim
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstShearDim = New System.Windows.Forms.ListBox()
        Me.lblFran = New System.Windows.Forms.Label()
        Me.edtFran = New System.Windows.Forms.TextBox()
        Me.lblTill = New System.Windows.Forms.Label()
        Me.edtTill = New System.Windows.Forms.TextBox()
        Me.lblAlternativ = New System.Windows.Forms.Label()
        Me.cmbAlternativ = New System.Windows.Forms.ComboBox()
        Me.lblVarde = New System.Windows.Forms.Label()
        Me.edtVarde = New System.Windows.Forms.TextBox()
        Me.btnNy = New System.Windows.Forms.Button()
        Me.btnTaBort = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lstShearDim.Location = New System.Drawing.Point(12, 12)
        Me.lstShearDim.Name = "lstShearDim"
        Me.lstShearDim.Size = New System.Drawing.Size(200, 160)
        Me.lstShearDim.TabIndex = 0
        Me.lblFran.AutoSize = True
        Me.lblFran.Location = New System.Drawing.Point(226, 15)
        Me.lblFran.Name = "lblFran"
        Me.lblFran.Size = New System.Drawing.Size(100, 13)
        Me.lblFran.TabIndex = 1
        Me.lblFran.Text = "From section"
        Me.edtFran.Location = New System.Drawing.Point(330, 12)
        Me.edtFran.Name = "edtFran"
        Me.edtFran.Size = New System.Drawing.Size(60, 20)
        Me.edtFran.TabIndex = 2
        Me.lblTill.AutoSize = True
        Me.lblTill.Location = New System.Drawing.Point(226, 41)
        Me.lblTill.Name = "lblTill"
        Me.lblTill.Size = New System.Drawing.Size(100, 13)
        Me.lblTill.TabIndex = 3
        Me.lblTill.Text = "To section"
        Me.edtTill.Location = New System.Drawing.Point(330, 38)
        Me.edtTill.Name = "edtTill"
        Me.edtTill.Size = New System.Drawing.Size(60, 20)
        Me.edtTill.TabIndex = 4
        Me.lblAlternativ.AutoSize = True
        Me.lblAlternativ.Location = New System.Drawing.Point(226, 67)
        Me.lblAlternativ.Name = "lblAlternativ"
        Me.lblAlternativ.Size = New System.Drawing.Size(100, 13)
        Me.lblAlternativ.TabIndex = 5
        Me.lblAlternativ.Text = "Alternative"
        Me.cmbAlternativ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlternativ.Location = New System.Drawing.Point(330, 64)
        Me.cmbAlternativ.Name = "cmbAlternativ"
        Me.cmbAlternativ.Size = New System.Drawing.Size(80, 21)
        Me.cmbAlternativ.TabIndex = 6
        Me.lblVarde.AutoSize = True
        Me.lblVarde.Location = New System.Drawing.Point(226, 93)
        Me.lblVarde.Name = "lblVarde"
        Me.lblVarde.Size = New System.Drawing.Size(100, 13)
        Me.lblVarde.TabIndex = 7
        Me.lblVarde.Text = "Value"
        Me.edtVarde.Location = New System.Drawing.Point(330, 90)
        Me.edtVarde.Name = "edtVarde"
        Me.edtVarde.Size = New System.Drawing.Size(80, 20)
        Me.edtVarde.TabIndex = 8
        Me.btnNy.Location = New System.Drawing.Point(12, 180)
        Me.btnNy.Name = "btnNy"
        Me.btnNy.Size = New System.Drawing.Size(80, 26)
        Me.btnNy.TabIndex = 9
        Me.btnNy.Text = "New"
        Me.btnNy.UseVisualStyleBackColor = True
        Me.btnTaBort.Location = New System.Drawing.Point(98, 180)
        Me.btnTaBort.Name = "btnTaBort"
        Me.btnTaBort.Size = New System.Drawing.Size(80, 26)
        Me.btnTaBort.TabIndex = 10
        Me.btnTaBort.Text = "Remove"
        Me.btnTaBort.UseVisualStyleBackColor = True
        Me.OKButton.Location = New System.Drawing.Point(330, 180)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(80, 26)
        Me.OKButton.TabIndex = 11
        Me.OKButton.Text = "Close"
        Me.OKButton.UseVisualStyleBackColor = True
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(422, 218)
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSheardim"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Shear design parameters"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lstShearDim As System.Windows.Forms.ListBox
    Friend WithEvents lblFran As System.Windows.Forms.Label
    Friend WithEvents edtFran As System.Windows.Forms.TextBox
    Friend WithEvents lblTill As System.Windows.Forms.Label
    Friend WithEvents edtTill As System.Windows.Forms.TextBox
    Friend WithEvents lblAlternativ As System.Windows.Forms.Label
    Friend WithEvents cmbAlternativ As System.Windows.Forms.ComboBox
    Friend WithEvents lblVarde As System.Windows.Forms.Label
    Friend WithEvents edtVarde As System.Windows.Forms.TextBox
    Friend WithEvents btnNy As System.Windows.Forms.Button
    Friend WithEvents btnTaBort As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
