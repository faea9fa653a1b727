''' <summary>
''' Base of clsGraphics: window check, symbol scale, print page list and the page title.
''' </summary>
Public Class clsGraphics_bas
    ''' <summary>Symbol scale handed to every drawn object as PixelPerPappersmm.</summary>
    Public Property Pixelmm As Single = 1.0F
    ''' <summary>Page numbers of the diagrams to print, one per diagram (set by InitDiagram).</summary>
    Public Property PageNumbers As List(Of Integer) = New List(Of Integer)
    ''' <summary>1-based page drawn by the printer branch of Create.</summary>
    Public Property pageNumber As Integer = 1

    ''' <summary>Builds the objects of the chosen diagram for a window of the given size.</summary>
    Public Overridable Sub Create(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal drawObjects As List(Of clsDrawObject), Optional ByVal clipboard As Boolean = False)
    End Sub

    ''' <summary>False for a minimised or degenerate window.</summary>
    Protected Function Valid(ByVal xwindow As Integer, ByVal zwindow As Integer) As Boolean
        Return xwindow > 20 AndAlso zwindow > 20
    End Function

    ''' <summary>Adds the page title, centred at the top of the window.</summary>
    Protected Sub Rub(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal text As String, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As New clsDrawObject
        dr.xstartpaper = xwindow / 2
        dr.zstartpaper = 0.02 * zwindow
        dr.AlignHorizontalText = enumAlignHorizontalText.eCenter
        dr.AlignVerticalText = enumAlignVerticalText.eTop
        dr.TextSize = 14
        dr.LineColour = enumFarg.eBlack
        dr.text = text
        drawObjects.Add(dr)
    End Sub
End Class
