<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSkjuvarmeringsbehov
    Inherits frmDiagram_bas

    Private Sub InitializeComponent()
        Me.mnuEdit.Text = "Edit stirrups..."
        Me.mnuEdit.Visible = True
        Me.Name = "frmSkjuvarmeringsbehov"
        Me.Text = "Stirrups requirement"
    End Sub
End Class
