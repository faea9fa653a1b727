<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSkjuvning
    Inherits frmDiagram_bas

    Private Sub InitializeComponent()
        Me.Name = "frmSkjuvning"
        Me.Text = "Shear design"
    End Sub
End Class
