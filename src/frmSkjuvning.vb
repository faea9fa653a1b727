''' <summary>
''' Shear design (eShearCurves), opened as a modal window from the main window.
''' </summary>
Public Class frmSkjuvning
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eShearCurves
        End Get
    End Property

    Protected Overrides Sub ShowSettings()
        dlgInstAsvDiagram.SetAsvVdVcDiagram()
        synolorApp.frm.ShowDlgModal(Me, dlgInstAsvDiagram)
    End Sub
End Class
