''' <summary>Provided stirrups: zones, curve, section drawing.</summary>
Public Class clsAsShear
    ''' <summary>
    ''' Stirrup zones; every method of this class works through this buffer.
    ''' </summary>
    Public Data As New clsAsShearBuffer
    ''' <summary>x (m) of the section in dlgTvarsnittVisa.</summary>
    Public Property KlickadX As Single

    ''' <summary>Appends x and provided Asw/s (mm²/m) per section.</summary>
    Public Sub GenTackKurvamm2(ByRef ScrdX As List(Of Single), ByRef AsvY As List(Of Single))
        ' Points are for the current line only. x comes from the path geometry, so the sections
        ' line up with the bending curves.
        Dim line As Integer = synolorApp.Construction.CurrentReinforcment.Lines.current
        For s = 0 To synolorApp.Construction.CurrentReinforcment.NoOfSections - 1
            Dim x As Single = synolorApp.Construction.Geometry.path.GetScrd(line, s)
            Dim fAsw As Single = 0, fteta As Single = 0
            Data.GetAsShearTeta(x, fAsw, fteta)
            ScrdX.Add(x)
            ' Converts m²/m to mm²/m.
            AsvY.Add(fAsw * 1000000.0F)
        Next
    End Sub

    ''' <summary>Draws the stirrup at KlickadX (h, bw in mm).</summary>
    Public Sub DrawStirrups(h As Single, bw As Single, AsTop As clsRebar_bas, AsBottom As clsRebar_bas, xstart As Integer, zstart As Integer, xyscale As Single, drawObjects As List(Of clsDrawObject))
        Dim fdiam, fbeta, fteta, fskar As Single
        ' When no stirrup is found at KlickadX, nothing is drawn.
        If Not Data.GetAsShearDiamBeta(KlickadX, fdiam, fbeta, fteta, fskar) Then Exit Sub
        Dim hm As Single = h / 1000.0F, bm As Single = bw / 1000.0F
        Dim c As clsConcreteDesigner = synolorApp.Construction
        ' zt, zb and xs are stirrup centreline positions in m: the cover plus half the bar
        ' diameter in from each face. Example: bw = 300 mm, side cover 0.035 m and fdiam 0.010 m
        ' give xs = 0.15 − 0.035 − 0.005 = 0.110 m.
        Dim zt As Single = c.CoverOf(enumKant.eok) + fdiam / 2
        Dim zb As Single = hm - c.CoverOf(enumKant.euk) - fdiam / 2
        Dim xs As Single = bm / 2 - c.CoverOf(enumKant.ebyg) - fdiam / 2
        ' A section too small for its covers would give an inverted rectangle, so nothing is
        ' drawn.
        If xs <= 0 OrElse zb <= zt Then Exit Sub
        Dim dr As New clsDrawObject With {.xstartpaper = xstart, .zstartpaper = zstart}
        ' Five points close the rectangle back at its start corner, centred on x = 0.
        dr.PolyLinje(xyscale, New List(Of Single) From {-xs, xs, xs, -xs, -xs}, New List(Of Single) From {zt, zt, zb, zb, zt})
        dr.LineColour = enumFarg.eGreen
        dr.LinjeTjocklek = enumLinjeTjocklek.etjock
        drawObjects.Add(dr)
    End Sub

    Public Function Modifierad_SetIndataParam() As Boolean
        ' Stores the buffer only when it has changed, and passes the flag up so the caller can
        ' decide whether to recalculate.
        Dim b As Boolean = Data.Modifierad()
        If b Then Data.SetIndataParam(0)
        Return b
    End Function

    Public Sub SetIndataParam()
        Data.SetIndataParam(0)
    End Sub

    Public Sub GetIndataParam()
        Data.GetIndataParam(0)
    End Sub
End Class
