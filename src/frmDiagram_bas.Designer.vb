<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDiagram_bas
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.pict = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.pict, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettings, Me.mnuEdit, Me.mnuCopy, Me.mnuClose})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(984, 24)
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Text = "Settings..."
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Text = "Edit..."
        Me.mnuEdit.Visible = False
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Text = "Copy"
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Text = "Close"
        Me.pict.BackColor = System.Drawing.Color.White
        Me.pict.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pict.Location = New System.Drawing.Point(0, 24)
        Me.pict.Name = "pict"
        Me.pict.Size = New System.Drawing.Size(984, 587)
        Me.ClientSize = New System.Drawing.Size(984, 611)
        Me.Controls.Add(Me.pict)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.ShowInTaskbar = False
        Me.Size = New System.Drawing.Size(1000, 650)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.pict, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Protected WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pict As System.Windows.Forms.PictureBox
End Class
