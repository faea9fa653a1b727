<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgSectionForces
    Inherits Form

    Private Sub InitializeComponent()
        Me.GridEdit = New synolor.clsGridViewEdit()
        Me.btnBacka = New Button()
        Me.OKButton = New Button()
        CType(Me.GridEdit, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.GridEdit.Location = New Point(12, 42)
        Me.GridEdit.Name = "GridEdit"
        Me.GridEdit.Size = New Size(400, 200)
        Me.GridEdit.TabIndex = 1
        Me.GridEdit.AllowUserToResizeColumns = False
        Me.GridEdit.AllowUserToResizeRows = False
        Me.GridEdit.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridEdit.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.btnBacka.Location = New Point(246, 254)
        Me.btnBacka.Name = "btnBacka"
        Me.btnBacka.Size = New Size(80, 26)
        Me.btnBacka.TabIndex = 2
        Me.btnBacka.Text = "< Back"
        Me.OKButton.Location = New Point(332, 254)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(80, 26)
        Me.OKButton.TabIndex = 3
        Me.OKButton.Text = "OK"
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New Size(424, 292)
        Me.Controls.Add(Me.GridEdit)
        Me.Controls.Add(Me.btnBacka)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSectionForces"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Section forces"
        CType(Me.GridEdit, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents GridEdit As synolor.clsGridViewEdit
    Friend WithEvents btnBacka As Button
    Friend WithEvents OKButton As Button
End Class
