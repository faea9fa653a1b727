''' <summary>Shear design window.</summary>
Public Class frmSkjuvning
    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eShearCurves
        End Get
    End Property

    ''' <summary>
    ''' Prepares the shared `dlgInstAsvDiagram` for the shear curves before showing it.
    ''' </summary>
    Protected Overrides Sub ShowSettings()
        dlgInstAsvDiagram.SetAsvVdVcDiagram()
        synolorApp.frm.ShowDlgModal(Me, dlgInstAsvDiagram)
    End Sub
End Class
