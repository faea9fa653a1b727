<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAsDiagram
    Inherits frmDiagram_bas

    Private Sub InitializeComponent()
        Me.Name = "frmAsDiagram"
        Me.Text = "Bending reinforcement requirement"
    End Sub
End Class
