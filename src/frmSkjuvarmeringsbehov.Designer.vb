<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSkjuvarmeringsbehov
    Inherits frmDiagram_bas

    Private Sub InitializeComponent()
        Me.Name = "frmSkjuvarmeringsbehov"
        Me.Text = "Stirrups requirement"
    End Sub
End Class
