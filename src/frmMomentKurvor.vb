''' <summary>
''' Section forces moment (eMomentGraph), opened as a modal window from the main window.
''' </summary>
Public Class frmMomentKurvor
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eMomentGraph
        End Get
    End Property
End Class
