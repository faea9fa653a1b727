''' <summary>
''' Stirrups requirement (eShearDemand), opened as a modal window from the main window.
''' </summary>
Public Class frmSkjuvarmeringsbehov
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eShearDemand
        End Get
    End Property

    Protected Overrides Sub ShowSettings()
        dlgInstAsvDiagram.SetAsvDiagram()
        synolorApp.frm.ShowDlgModal(Me, dlgInstAsvDiagram)
    End Sub

    Protected Overrides Sub EditData()
        dlgAsSkjuvning.AsSkjuvning = synolorApp.Construction.CurrentReinforcment.AsShear
        synolorApp.frm.ShowDlgModal(Me, dlgAsSkjuvning)
    End Sub
End Class
