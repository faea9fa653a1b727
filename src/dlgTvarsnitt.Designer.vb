<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgTvarsnitt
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
        Me.lblTyp = New System.Windows.Forms.Label()
        Me.cmbTyp = New System.Windows.Forms.ComboBox()
        Me.lblBw = New System.Windows.Forms.Label()
        Me.edtBw = New System.Windows.Forms.TextBox()
        Me.lblH = New System.Windows.Forms.Label()
        Me.edtH = New System.Windows.Forms.TextBox()
        Me.grpOk = New System.Windows.Forms.GroupBox()
        Me.lblBfOk = New System.Windows.Forms.Label()
        Me.edtBfOk = New System.Windows.Forms.TextBox()
        Me.lblTOk = New System.Windows.Forms.Label()
        Me.edtTOk = New System.Windows.Forms.TextBox()
        Me.lblTsOk = New System.Windows.Forms.Label()
        Me.edtTsOk = New System.Windows.Forms.TextBox()
        Me.grpUk = New System.Windows.Forms.GroupBox()
        Me.lblBfUk = New System.Windows.Forms.Label()
        Me.edtBfUk = New System.Windows.Forms.TextBox()
        Me.lblTUk = New System.Windows.Forms.Label()
        Me.edtTUk = New System.Windows.Forms.TextBox()
        Me.lblTsUk = New System.Windows.Forms.Label()
        Me.edtTsUk = New System.Windows.Forms.TextBox()
        Me.pictTvarsnitt = New System.Windows.Forms.PictureBox()
        Me.btnBacka = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.grpOk.SuspendLayout()
        Me.grpUk.SuspendLayout()
        Me.SuspendLayout()
        Me.lblTyp.AutoSize = True
        Me.lblTyp.Location = New System.Drawing.Point(12, 15)
        Me.lblTyp.Name = "lblTyp"
        Me.lblTyp.Size = New System.Drawing.Size(70, 13)
        Me.lblTyp.TabIndex = 0
        Me.lblTyp.Text = "Type"
        Me.cmbTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTyp.Location = New System.Drawing.Point(90, 12)
        Me.cmbTyp.Name = "cmbTyp"
        Me.cmbTyp.Size = New System.Drawing.Size(170, 21)
        Me.cmbTyp.TabIndex = 1
        Me.lblBw.AutoSize = True
        Me.lblBw.Location = New System.Drawing.Point(12, 45)
        Me.lblBw.Name = "lblBw"
        Me.lblBw.Size = New System.Drawing.Size(70, 13)
        Me.lblBw.TabIndex = 2
        Me.lblBw.Text = "bw (mm)"
        Me.edtBw.Location = New System.Drawing.Point(90, 42)
        Me.edtBw.Name = "edtBw"
        Me.edtBw.Size = New System.Drawing.Size(80, 20)
        Me.edtBw.TabIndex = 3
        Me.lblH.AutoSize = True
        Me.lblH.Location = New System.Drawing.Point(12, 71)
        Me.lblH.Name = "lblH"
        Me.lblH.Size = New System.Drawing.Size(70, 13)
        Me.lblH.TabIndex = 4
        Me.lblH.Text = "h (mm)"
        Me.edtH.Location = New System.Drawing.Point(90, 68)
        Me.edtH.Name = "edtH"
        Me.edtH.Size = New System.Drawing.Size(80, 20)
        Me.edtH.TabIndex = 5
        Me.grpOk.Controls.Add(Me.lblBfOk)
        Me.grpOk.Controls.Add(Me.edtBfOk)
        Me.grpOk.Controls.Add(Me.lblTOk)
        Me.grpOk.Controls.Add(Me.edtTOk)
        Me.grpOk.Controls.Add(Me.lblTsOk)
        Me.grpOk.Controls.Add(Me.edtTsOk)
        Me.grpOk.Location = New System.Drawing.Point(12, 100)
        Me.grpOk.Name = "grpOk"
        Me.grpOk.Size = New System.Drawing.Size(250, 104)
        Me.grpOk.TabIndex = 6
        Me.grpOk.Text = "Top flange"
        Me.grpOk.TabStop = False
        Me.lblBfOk.AutoSize = True
        Me.lblBfOk.Location = New System.Drawing.Point(12, 24)
        Me.lblBfOk.Name = "lblBfOk"
        Me.lblBfOk.Size = New System.Drawing.Size(70, 13)
        Me.lblBfOk.TabIndex = 7
        Me.lblBfOk.Text = "bf (mm)"
        Me.edtBfOk.Location = New System.Drawing.Point(90, 20)
        Me.edtBfOk.Name = "edtBfOk"
        Me.edtBfOk.Size = New System.Drawing.Size(80, 20)
        Me.edtBfOk.TabIndex = 8
        Me.lblTOk.AutoSize = True
        Me.lblTOk.Location = New System.Drawing.Point(12, 50)
        Me.lblTOk.Name = "lblTOk"
        Me.lblTOk.Size = New System.Drawing.Size(70, 13)
        Me.lblTOk.TabIndex = 9
        Me.lblTOk.Text = "t (mm)"
        Me.edtTOk.Location = New System.Drawing.Point(90, 46)
        Me.edtTOk.Name = "edtTOk"
        Me.edtTOk.Size = New System.Drawing.Size(80, 20)
        Me.edtTOk.TabIndex = 10
        Me.lblTsOk.AutoSize = True
        Me.lblTsOk.Location = New System.Drawing.Point(12, 76)
        Me.lblTsOk.Name = "lblTsOk"
        Me.lblTsOk.Size = New System.Drawing.Size(70, 13)
        Me.lblTsOk.TabIndex = 11
        Me.lblTsOk.Text = "ts (mm)"
        Me.edtTsOk.Location = New System.Drawing.Point(90, 72)
        Me.edtTsOk.Name = "edtTsOk"
        Me.edtTsOk.Size = New System.Drawing.Size(80, 20)
        Me.edtTsOk.TabIndex = 12
        Me.grpUk.Controls.Add(Me.lblBfUk)
        Me.grpUk.Controls.Add(Me.edtBfUk)
        Me.grpUk.Controls.Add(Me.lblTUk)
        Me.grpUk.Controls.Add(Me.edtTUk)
        Me.grpUk.Controls.Add(Me.lblTsUk)
        Me.grpUk.Controls.Add(Me.edtTsUk)
        Me.grpUk.Location = New System.Drawing.Point(12, 212)
        Me.grpUk.Name = "grpUk"
        Me.grpUk.Size = New System.Drawing.Size(250, 104)
        Me.grpUk.TabIndex = 13
        Me.grpUk.Text = "Bottom flange"
        Me.grpUk.TabStop = False
        Me.lblBfUk.AutoSize = True
        Me.lblBfUk.Location = New System.Drawing.Point(12, 24)
        Me.lblBfUk.Name = "lblBfUk"
        Me.lblBfUk.Size = New System.Drawing.Size(70, 13)
        Me.lblBfUk.TabIndex = 14
        Me.lblBfUk.Text = "bf (mm)"
        Me.edtBfUk.Location = New System.Drawing.Point(90, 20)
        Me.edtBfUk.Name = "edtBfUk"
        Me.edtBfUk.Size = New System.Drawing.Size(80, 20)
        Me.edtBfUk.TabIndex = 15
        Me.lblTUk.AutoSize = True
        Me.lblTUk.Location = New System.Drawing.Point(12, 50)
        Me.lblTUk.Name = "lblTUk"
        Me.lblTUk.Size = New System.Drawing.Size(70, 13)
        Me.lblTUk.TabIndex = 16
        Me.lblTUk.Text = "t (mm)"
        Me.edtTUk.Location = New System.Drawing.Point(90, 46)
        Me.edtTUk.Name = "edtTUk"
        Me.edtTUk.Size = New System.Drawing.Size(80, 20)
        Me.edtTUk.TabIndex = 17
        Me.lblTsUk.AutoSize = True
        Me.lblTsUk.Location = New System.Drawing.Point(12, 76)
        Me.lblTsUk.Name = "lblTsUk"
        Me.lblTsUk.Size = New System.Drawing.Size(70, 13)
        Me.lblTsUk.TabIndex = 18
        Me.lblTsUk.Text = "ts (mm)"
        Me.edtTsUk.Location = New System.Drawing.Point(90, 72)
        Me.edtTsUk.Name = "edtTsUk"
        Me.edtTsUk.Size = New System.Drawing.Size(80, 20)
        Me.edtTsUk.TabIndex = 19
        Me.pictTvarsnitt.Location = New System.Drawing.Point(276, 12)
        Me.pictTvarsnitt.Name = "pictTvarsnitt"
        Me.pictTvarsnitt.Size = New System.Drawing.Size(260, 304)
        Me.pictTvarsnitt.TabIndex = 20
        Me.pictTvarsnitt.BackColor = System.Drawing.Color.White
        Me.pictTvarsnitt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnBacka.Location = New System.Drawing.Point(370, 330)
        Me.btnBacka.Name = "btnBacka"
        Me.btnBacka.Size = New System.Drawing.Size(80, 26)
        Me.btnBacka.TabIndex = 21
        Me.btnBacka.Text = "< Back"
        Me.btnBacka.UseVisualStyleBackColor = True
        Me.OKButton.Location = New System.Drawing.Point(456, 330)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(80, 26)
        Me.OKButton.TabIndex = 22
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(548, 368)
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgTvarsnitt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cross section"
        Me.grpOk.ResumeLayout(False)
        Me.grpOk.PerformLayout()
        Me.grpUk.ResumeLayout(False)
        Me.grpUk.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTyp As System.Windows.Forms.Label
    Friend WithEvents cmbTyp As System.Windows.Forms.ComboBox
    Friend WithEvents lblBw As System.Windows.Forms.Label
    Friend WithEvents edtBw As System.Windows.Forms.TextBox
    Friend WithEvents lblH As System.Windows.Forms.Label
    Friend WithEvents edtH As System.Windows.Forms.TextBox
    Friend WithEvents grpOk As System.Windows.Forms.GroupBox
    Friend WithEvents lblBfOk As System.Windows.Forms.Label
    Friend WithEvents edtBfOk As System.Windows.Forms.TextBox
    Friend WithEvents lblTOk As System.Windows.Forms.Label
    Friend WithEvents edtTOk As System.Windows.Forms.TextBox
    Friend WithEvents lblTsOk As System.Windows.Forms.Label
    Friend WithEvents edtTsOk As System.Windows.Forms.TextBox
    Friend WithEvents grpUk As System.Windows.Forms.GroupBox
    Friend WithEvents lblBfUk As System.Windows.Forms.Label
    Friend WithEvents edtBfUk As System.Windows.Forms.TextBox
    Friend WithEvents lblTUk As System.Windows.Forms.Label
    Friend WithEvents edtTUk As System.Windows.Forms.TextBox
    Friend WithEvents lblTsUk As System.Windows.Forms.Label
    Friend WithEvents edtTsUk As System.Windows.Forms.TextBox
    Friend WithEvents pictTvarsnitt As System.Windows.Forms.PictureBox
    Friend WithEvents btnBacka As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
