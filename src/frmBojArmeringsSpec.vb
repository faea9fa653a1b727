''' <summary>Bending reinforcement specification window.</summary>
Public Class frmBojArmeringsSpec
    ''' <summary>
    ''' Selects the diagram the base class has `Graphics` create.
    ''' </summary>
    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eBendingSpecification
        End Get
    End Property

    ''' <summary>
    ''' Uses the same settings dialog as the bending requirement window.
    ''' </summary>
    Protected Overrides Sub ShowSettings()
        synolorApp.frm.ShowDlgModal(Me, dlgInstAsDiagram)
    End Sub
End Class
