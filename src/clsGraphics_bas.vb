''' <summary>Base of clsGraphics: window check, symbol scale, print pages and page title.</summary>
Public Class clsGraphics_bas
    ''' <summary>Symbol scale handed to drawn objects as PixelPerPappersmm.</summary>
    Public Property Pixelmm As Single = 1.0F
    ''' <summary>Page numbers of the diagrams to print (set by InitDiagram).</summary>
    Public Property PageNumbers As List(Of Integer) = New List(Of Integer)
    ''' <summary>1-based page drawn by the printer branch of Create.</summary>
    Public Property pageNumber As Integer = 1

    ''' <summary>Builds the objects of the chosen diagram for the window size.</summary>
    Public Overridable Sub Create(xwindow As Integer, zwindow As Integer, drawObjects As List(Of clsDrawObject), Optional clipboard As Boolean = False)
    End Sub

    Protected Function Valid(xwindow As Integer, zwindow As Integer) As Boolean
        Return xwindow > 20 AndAlso zwindow > 20
    End Function

    ''' <summary>Adds the page title, centred at the top.</summary>
    Protected Sub Rub(xwindow As Integer, zwindow As Integer, text As String, drawObjects As List(Of clsDrawObject))
        drawObjects.Add(New clsDrawObject With {.xstartpaper = xwindow / 2, .zstartpaper = 0.02 * zwindow, .TextSize = 14, .text = text,
            .AlignHorizontalText = enumAlignHorizontalText.eCenter, .AlignVerticalText = enumAlignVerticalText.eTop})
    End Sub
End Class
