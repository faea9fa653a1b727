''' <summary>Confirms Generate rebars; Generated tells whether it ran.</summary>
Public Class dlgGenAsBojning
    Public Property AsBojning As clsAsBending

    Public ReadOnly Property Generated As Boolean

    Private Sub dlgGenAsBojning_Shown() Handles MyBase.Shown
        ' Reset on each showing, so an earlier run is not reported again.
        _Generated = False
    End Sub

    Private Sub btnGenerera_Click() Handles btnGenerera.Click
        AsBojning.Generate()
        ' Set only after Generate returns. Closing the dialog any other way leaves it False.
        _Generated = True
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
