<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBojArmeringsSpec
    Inherits frmDiagram_bas

    Private Sub InitializeComponent()
        Me.Name = "frmBojArmeringsSpec"
        Me.Text = "Bending reinforcement specification"
    End Sub
End Class
