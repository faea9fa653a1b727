''' <summary>
''' Bending reinforcement specification (eBendingSpecification), opened as a modal window from the main window.
''' </summary>
Public Class frmBojArmeringsSpec
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eBendingSpecification
        End Get
    End Property

    Protected Overrides Sub ShowSettings()
        synolorApp.frm.ShowDlgModal(Me, dlgInstAsDiagram)
    End Sub
End Class
