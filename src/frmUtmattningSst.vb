''' <summary>Fatigue window.</summary>
Public Class frmUtmattningSst
    ''' <summary>
    ''' Draws the fatigue diagram. There is no settings override.
    ''' </summary>
    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eFatigueSst
        End Get
    End Property
End Class
