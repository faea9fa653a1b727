''' <summary>
''' Provided stirrups: the zones (Data), the x of the last click on the beam, the provided-stirrup
''' curve and the stirrup drawn in the section at that x.
''' </summary>
Public Class clsAsShear
    Public Data As New clsAsShearBuffer
    ''' <summary>
    ''' x of the section shown by dlgTvarsnittVisa (m once GenereraTvarsnittVisa has run).
    ''' </summary>
    Public Property KlickadX As Single

    ''' <summary>
    ''' Appends, per section of the current line, x and the provided Asw/s in mm²/m.
    ''' </summary>
    Public Sub GenTackKurvamm2(ByRef ScrdX As List(Of Single), ByRef AsvY As List(Of Single))
        Dim line As Integer = synolorApp.Construction.CurrentReinforcment.Lines.current
        For s = 0 To synolorApp.Construction.CurrentReinforcment.NoOfSections - 1
            Dim x As Single = synolorApp.Construction.Geometry.path.GetScrd(line, s)
            Dim fAsw As Single = 0, fteta As Single = 0
            Data.GetAsShearTeta(x, fAsw, fteta)
            ScrdX.Add(x)
            AsvY.Add(fAsw * 1000000.0F)
        Next
    End Sub

    ''' <summary>
    ''' Draws the stirrup of the zone covering KlickadX as a closed line inside the section (h, bw in
    ''' mm; x from the centre line, z down from the top edge): the legs at the side cover, the top
    ''' and bottom at the cover of those edges. Nothing when no zone covers KlickadX.
    ''' </summary>
    Public Sub DrawStirrups(ByVal h As Single, ByVal bw As Single, ByVal AsTop As clsRebar_bas, ByVal AsBottom As clsRebar_bas, ByVal xstart As Integer, ByVal zstart As Integer, ByVal xyscale As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim fdiam, fbeta, fteta, fskar As Single
        If Not Data.GetAsShearDiamBeta(KlickadX, fdiam, fbeta, fteta, fskar) Then Exit Sub
        Dim hm As Single = h / 1000.0F, bm As Single = bw / 1000.0F
        Dim c As clsConcreteDesigner = synolorApp.Construction
        Dim zt As Single = c.CoverOf(enumKant.eok) + fdiam / 2
        Dim zb As Single = hm - c.CoverOf(enumKant.euk) - fdiam / 2
        Dim xs As Single = bm / 2 - c.CoverOf(enumKant.ebyg) - fdiam / 2
        If xs <= 0 OrElse zb <= zt Then Exit Sub
        Dim dr As New clsDrawObject
        dr.xstartpaper = xstart
        dr.zstartpaper = zstart
        dr.PolyLinje(xyscale, New List(Of Single) From {-xs, xs, xs, -xs, -xs}, New List(Of Single) From {zt, zt, zb, zb, zt})
        dr.LineColour = enumFarg.eGreen
        dr.LinjeTjocklek = enumLinjeTjocklek.etjock
        drawObjects.Add(dr)
    End Sub

    Public Function Modifierad_SetIndataParam() As Boolean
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
