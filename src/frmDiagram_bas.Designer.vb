<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDiagram_bas
    Inherits Form

    Private Sub InitializeComponent()
        Me.MenuStrip1 = New MenuStrip()
        Me.mnuSettings = New ToolStripMenuItem()
        Me.mnuCopy = New ToolStripMenuItem()
        Me.mnuClose = New ToolStripMenuItem()
        Me.pict = New PictureBox()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.pict, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.MenuStrip1.Items.AddRange(New ToolStripItem() {Me.mnuSettings, Me.mnuCopy, Me.mnuClose})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New Size(984, 24)
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Text = "Settings..."
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Text = "Copy"
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Text = "Close"
        Me.pict.BackColor = Color.White
        Me.pict.Dock = DockStyle.Fill
        Me.pict.Location = New Point(0, 24)
        Me.pict.Name = "pict"
        Me.pict.Size = New Size(984, 587)
        Me.ClientSize = New Size(984, 611)
        Me.Controls.Add(Me.pict)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New Size(400, 300)
        Me.ShowInTaskbar = False
        Me.Size = New Size(1000, 650)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.pict, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Protected WithEvents mnuSettings As ToolStripMenuItem
    Protected WithEvents mnuCopy As ToolStripMenuItem
    Protected WithEvents mnuClose As ToolStripMenuItem
    Protected WithEvents pict As PictureBox
End Class
