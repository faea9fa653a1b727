''' <summary>Bending reinforcement requirement window.</summary>
Public Class frmAsDiagram
    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eBendingDemand
        End Get
    End Property

    Protected Overrides Sub ShowSettings()
        synolorApp.frm.ShowDlgModal(Me, dlgInstAsDiagram)
    End Sub

    Protected Overrides Sub EditData()
        dlgAsBojning.AsBending = synolorApp.Construction.CurrentReinforcment.AsBending
        synolorApp.frm.ShowDlgModal(Me, dlgAsBojning)
    End Sub
End Class
