''' <summary>Bars of ActualSection (m), drawn as circles.</summary>
Public Class clsDrawReinforcement
    ''' <summary>
    ''' Bars DrawBars reads: position xkrd, zkrd and diameter fi, in the section's length units.
    ''' </summary>
    Public Bars As New List(Of TypeBar)

    Public Sub DrawBars(xstart As Integer, zstart As Integer, xyscale As Single, drawObjects As List(Of clsDrawObject))
        Const nPoints As Integer = 12
        For Each bar As TypeBar In Bars
            ' Radius is half the diameter but at least 1.5/xyscale, so thin bars stay visible; fi
            ' 0.01 at xyscale 100 gives max(0.005, 0.015) = 0.015.
            Dim r As Single = Math.Max(bar.fi / 2, 1.5F / Math.Max(xyscale, 0.001F))
            Dim xy(1, nPoints + 1) As Single
            ' Points fill slots 1 to 13 and slot 0 stays unused; k = 12 repeats the k = 0 point,
            ' closing the 12-sided outline.
            For k = 0 To nPoints
                Dim a As Double = 2 * Math.PI * k / nPoints
                xy(0, k + 1) = bar.xkrd + r * CSng(Math.Cos(a))
                xy(1, k + 1) = bar.zkrd + r * CSng(Math.Sin(a))
            Next
            Dim dr As New clsDrawObject With {.xstartpaper = xstart, .zstartpaper = zstart}
            dr.Geometri(1, xyscale, xy, nPoints + 1, False)
            dr.FillColour = enumFarg.eRed
            dr.LineColour = enumFarg.eRed
            drawObjects.Add(dr)
        Next
    End Sub
End Class
