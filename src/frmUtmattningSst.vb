''' <summary>
''' Fatigue (eFatigueSst), opened as a modal window from the main window.
''' </summary>
Public Class frmUtmattningSst
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eFatigueSst
        End Get
    End Property
End Class
