<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMomentKurvor
    Inherits frmDiagram_bas

    Private Sub InitializeComponent()
        Me.mnuSettings.Visible = False
        Me.Name = "frmMomentKurvor"
        Me.Text = "Section forces moment"
    End Sub
End Class
