<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmUtmattningSst
    Inherits frmDiagram_bas

    Private Sub InitializeComponent()
        Me.mnuSettings.Visible = False
        Me.Name = "frmUtmattningSst"
        Me.Text = "Fatigue"
    End Sub
End Class
