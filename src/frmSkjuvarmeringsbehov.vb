''' <summary>Stirrups requirement window.</summary>
Public Class frmSkjuvarmeringsbehov
    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eShearDemand
        End Get
    End Property

    ''' <summary>
    ''' Prepares the shared `dlgInstAsvDiagram` for this diagram before showing it. `frmSkjuvning`
    ''' prepares it differently.
    ''' </summary>
    Protected Overrides Sub ShowSettings()
        dlgInstAsvDiagram.SetAsvDiagram()
        synolorApp.frm.ShowDlgModal(Me, dlgInstAsvDiagram)
    End Sub
End Class
