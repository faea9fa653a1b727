<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSectionForces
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
        Me.cmbLinjeVal = New System.Windows.Forms.ComboBox()
        Me.GridEdit = New synolor.clsGridViewEdit()
        Me.btnBacka = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        CType(Me.GridEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.cmbLinjeVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLinjeVal.Location = New System.Drawing.Point(12, 12)
        Me.cmbLinjeVal.Name = "cmbLinjeVal"
        Me.cmbLinjeVal.Size = New System.Drawing.Size(200, 21)
        Me.cmbLinjeVal.TabIndex = 0
        Me.GridEdit.Location = New System.Drawing.Point(12, 42)
        Me.GridEdit.Name = "GridEdit"
        Me.GridEdit.Size = New System.Drawing.Size(400, 200)
        Me.GridEdit.TabIndex = 1
        Me.GridEdit.AllowUserToResizeColumns = False
        Me.GridEdit.AllowUserToResizeRows = False
        Me.GridEdit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridEdit.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.btnBacka.Location = New System.Drawing.Point(246, 254)
        Me.btnBacka.Name = "btnBacka"
        Me.btnBacka.Size = New System.Drawing.Size(80, 26)
        Me.btnBacka.TabIndex = 2
        Me.btnBacka.Text = "< Back"
        Me.btnBacka.UseVisualStyleBackColor = True
        Me.OKButton.Location = New System.Drawing.Point(332, 254)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(80, 26)
        Me.OKButton.TabIndex = 3
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(424, 292)
        Me.Controls.Add(Me.cmbLinjeVal)
        Me.Controls.Add(Me.GridEdit)
        Me.Controls.Add(Me.btnBacka)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSectionForces"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Section forces"
        CType(Me.GridEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmbLinjeVal As System.Windows.Forms.ComboBox
    Friend WithEvents GridEdit As synolor.clsGridViewEdit
    Friend WithEvents btnBacka As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
