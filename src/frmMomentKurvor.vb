''' <summary>Moment curves window.</summary>
Public Class frmMomentKurvor
    ''' <summary>
    ''' Draws the moment curves. It has no settings override, so the settings menu only redraws.
    ''' </summary>
    Protected Overrides ReadOnly Property Kind As enumGraphics
        Get
            Return enumGraphics.eMomentGraph
        End Get
    End Property
End Class
