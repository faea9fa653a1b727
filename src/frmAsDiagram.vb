''' <summary>Bending reinforcement requirement window.</summary>
Public Class frmAsDiagram
    ''' <summary>
    ''' Selects the diagram the base class has `Graphics` create.
    ''' </summary>
    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eBendingDemand
        End Get
    End Property

    ''' <summary>
    ''' Opens `dlgInstAsDiagram` modally. The base class redraws afterwards.
    ''' </summary>
    Protected Overrides Sub ShowSettings()
        synolorApp.frm.ShowDlgModal(Me, dlgInstAsDiagram)
    End Sub
End Class
