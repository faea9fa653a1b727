<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSnittkraftReduktion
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
        Me.lstStod = New System.Windows.Forms.ListBox()
        Me.lblMetod = New System.Windows.Forms.Label()
        Me.cmbMetod = New System.Windows.Forms.ComboBox()
        Me.lblUpplagsBredd = New System.Windows.Forms.Label()
        Me.edtUpplagsBredd = New System.Windows.Forms.TextBox()
        Me.chkVanster = New System.Windows.Forms.CheckBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lstStod.Location = New System.Drawing.Point(12, 12)
        Me.lstStod.Name = "lstStod"
        Me.lstStod.Size = New System.Drawing.Size(150, 160)
        Me.lstStod.TabIndex = 0
        Me.lblMetod.AutoSize = True
        Me.lblMetod.Location = New System.Drawing.Point(176, 15)
        Me.lblMetod.Name = "lblMetod"
        Me.lblMetod.Size = New System.Drawing.Size(200, 13)
        Me.lblMetod.TabIndex = 1
        Me.lblMetod.Text = "Method"
        Me.cmbMetod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetod.Location = New System.Drawing.Point(176, 32)
        Me.cmbMetod.Name = "cmbMetod"
        Me.cmbMetod.Size = New System.Drawing.Size(220, 21)
        Me.cmbMetod.TabIndex = 2
        Me.lblUpplagsBredd.AutoSize = True
        Me.lblUpplagsBredd.Location = New System.Drawing.Point(176, 64)
        Me.lblUpplagsBredd.Name = "lblUpplagsBredd"
        Me.lblUpplagsBredd.Size = New System.Drawing.Size(200, 13)
        Me.lblUpplagsBredd.TabIndex = 3
        Me.lblUpplagsBredd.Text = "Support width b (m)"
        Me.edtUpplagsBredd.Location = New System.Drawing.Point(176, 81)
        Me.edtUpplagsBredd.Name = "edtUpplagsBredd"
        Me.edtUpplagsBredd.Size = New System.Drawing.Size(80, 20)
        Me.edtUpplagsBredd.TabIndex = 4
        Me.chkVanster.AutoSize = True
        Me.chkVanster.Location = New System.Drawing.Point(176, 112)
        Me.chkVanster.Name = "chkVanster"
        Me.chkVanster.Size = New System.Drawing.Size(220, 17)
        Me.chkVanster.TabIndex = 5
        Me.chkVanster.Text = "Support edge on the left side"
        Me.chkVanster.UseVisualStyleBackColor = True
        Me.OKButton.Location = New System.Drawing.Point(316, 180)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(80, 26)
        Me.OKButton.TabIndex = 6
        Me.OKButton.Text = "Close"
        Me.OKButton.UseVisualStyleBackColor = True
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(408, 218)
        Me.Controls.Add(Me.lstStod)
        Me.Controls.Add(Me.lblMetod)
        Me.Controls.Add(Me.cmbMetod)
        Me.Controls.Add(Me.lblUpplagsBredd)
        Me.Controls.Add(Me.edtUpplagsBredd)
        Me.Controls.Add(Me.chkVanster)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSnittkraftReduktion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Moment reduction over supports"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lstStod As System.Windows.Forms.ListBox
    Friend WithEvents lblMetod As System.Windows.Forms.Label
    Friend WithEvents cmbMetod As System.Windows.Forms.ComboBox
    Friend WithEvents lblUpplagsBredd As System.Windows.Forms.Label
    Friend WithEvents edtUpplagsBredd As System.Windows.Forms.TextBox
    Friend WithEvents chkVanster As System.Windows.Forms.CheckBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
