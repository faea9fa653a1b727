''' <summary>Model core: validity, path, bars, stirrups, generation.</summary>
Public Class ModelTests

    ''' <summary>New app with a rebuilt manual model: n sections over l m.</summary>
    Private Shared Function Manual(n As Integer, l As Single) As clsConcreteDesigner
        ' Each call replaces the shared app, so every test builds on a new construction rather
        ' than on one that another test changed.
        synolorApp = New clscaeApp()
        clsfrm.CurrentLanguage = enumLanguage.En
        Dim c As clsConcreteDesigner = synolorApp.Construction
        c.NoOfSections.num = n
        c.Length.num = l
        c.CheckModifierad(True)
        Assert.True(c.Valid, c.ToolTipMsg)
        Return c
    End Function

    <Fact>
    Public Sub SoundManualModel_IsValid_UnsoundIsNot()
        Dim c = Manual(5, 20)
        Assert.True(c.Valid, c.ToolTipMsg)
        Assert.Equal(5, c.CurrentReinforcment.NoOfSections)
        Assert.Equal(20.0F, c.CurrentReinforcment.Lengd)
        Assert.Equal({0}, c.CurrentReinforcment.Lines.ULSBending.ToArray())
        Assert.Equal(5, c.ULSBending.Force.Count(0))
        Assert.Equal(5, c.ULSShear.Force.count(0))
        Assert.True(c.Fatigue.CyclicShear.SetAndGetIndataParam)
        Assert.True(c.AsBendingMaxmm2 > 0)
        Assert.Empty(c.CurrentReinforcment.Lines.Fatigue)
        c.omFatigue.Value = True
        c.CheckModifierad(False)
        Assert.Equal({0}, c.CurrentReinforcment.Lines.Fatigue.ToArray())

        ' One section is too few: the model turns invalid with an "Incomplete" message and stays
        ' invalid on a repeated check, while seven sections make it valid again with seven force
        ' entries.
        c.NoOfSections.num = 1
        c.CheckModifierad(False)
        Assert.False(c.Valid)
        Assert.Contains("Incomplete", c.ToolTipMsg)
        c.CheckModifierad(False)
        Assert.False(c.Valid)
        c.NoOfSections.num = 7
        c.CheckModifierad(False)
        Assert.True(c.Valid)
        Assert.Equal(7, c.ULSBending.Force.Count(0))
    End Sub

    <Fact>
    Public Sub BuiltPath_GetMattLoadGetScrd_AndUserTable()
        Dim c = Manual(5, 20)
        ' Section type 2; GetMatt below is expected to return this type, with matt starting h, h,
        ' bw, bfo, tfo.
        c.Tvarsnitt.Typ = 2
        c.Tvarsnitt.h.num = 1.2F : c.Tvarsnitt.bw.num = 0.4F : c.Tvarsnitt.bfo.num = 2.0F : c.Tvarsnitt.tfo.num = 0.25F
        c.CheckModifierad(False)
        Dim p = c.Geometry.path
        ' Sections lie every 5 m, so section 2 is at 10 m and section 3 at 15 m; only the end
        ' sections 0 and 4 are supports.
        Assert.Equal(10.0F, p.GetScrd(0, 2))
        Assert.True(p.isSupport(0) And p.isSupport(4))
        Assert.False(p.isSupport(2))
        Dim typ As Integer, nexc As Single, x As Single, matt(8) As Single
        p.GetMatt(0, 3, x, enumEnvelope.min, typ, matt, nexc)
        Assert.Equal(2, typ)
        Assert.Equal(15.0F, x)
        Assert.Equal({1.2F, 1.2F, 0.4F, 2.0F, 0.25F}, matt.Take(5).ToArray())
        Dim hok, huk, scrd As Single
        ' For section 1, Load gives hok = h = 1.2, huk = 0 and scrd = 5 m, which is the section's
        ' own position.
        p.Load(0, 1, hok, huk, scrd, nexc, typ)
        Assert.Equal({1.2F, 0.0F, 5.0F}, {hok, huk, scrd})
        Assert.False(p.Valid())

        c.omGeometri.Value = True
        c.CheckModifierad(False)
        Assert.True(p.Valid())
        p.Line = 0
        p.Load(2)
        p.hok.num = 0.9F : p.huk.num = 0.6F : p.Nexc.num = 0.1F
        p.Save(2)
        c.CheckModifierad(False)
        Assert.Equal(1.5F, p.MaxHojd)
        p.GetMatt(0, 2, enumEnvelope.max, typ, matt, nexc)
        Assert.Equal({1.5F, 0.9F}, {matt(0), matt(1)})
        Assert.Equal(0.1F, nexc)
    End Sub

    <Fact>
    Public Sub Bars_LoadSaveDeleteWeight_AndZones()
        Dim c = Manual(5, 20)
        Dim bl = c.CurrentReinforcment.AsBending.BendingList
        bl.Antal.num = 4 : bl.Diam.num = 0.02F : bl.xBeg.num = 0 : bl.xEnd.num = 10 : bl.Kant = enumKant.euk
        bl.Save(bl.Count)
        ' This bar is entered from 12 m to 8 m and stored as 8 m to 12 m, as the xBeg of 8
        ' asserted below shows.
        bl.Antal.num = 2 : bl.Diam.num = 0.016F : bl.xBeg.num = 12 : bl.xEnd.num = 8 : bl.Kant = enumKant.eok
        bl.Save(bl.Count)
        Assert.Equal(2, bl.Count)
        Assert.Equal(8.0F, bl.Bar(1).xBeg)
        bl.Load(0)
        ' Steel at 7850 kg/m³: 4 Φ20 over 10 m weigh about 98.6 kg, and 2 Φ16 over the stored 4 m
        ' about 12.6 kg, together 111.3 kg.
        Dim w As Double = 4 * Math.PI * 0.02 ^ 2 / 4 * 10 * 7850 + 2 * Math.PI * 0.016 ^ 2 / 4 * 4 * 7850
        Assert.Equal(w, bl.Weight, 1)
        ' Desc writes the count, Φ and the diameter in mm, so 0.02 m becomes "4 Φ20".
        Assert.Contains("4 " & ChrW(934) & "20", bl.Desc(0))
        ' The result of the first Modifierad call is not checked; after it, saving bar 0 unchanged
        ' gives false, and saving it with a new xEnd gives true.
        bl.Modifierad()
        bl.Save(0)
        Assert.False(bl.Modifierad())
        bl.xEnd.num = 11
        bl.Save(0)
        Assert.True(bl.Modifierad())
        bl.Delete(1)
        Assert.Equal(1, bl.Count)

        Dim an As New List(Of Integer), a As New List(Of Single), xb As New List(Of Single), xe As New List(Of Single), d As New List(Of Single)
        c.CurrentReinforcment.AsBending.GetBendingList(an, a, xb, xe, d)
        Assert.True(a(0) < 0)

        ' 2 legs φ12 s150 on 0..6 m: 2·π·12²/4/0.15 = 1508 mm²/m, 0 beyond.
        With c.CurrentReinforcment.AsShear.Data
            .xBeg.num = 0 : .xEnd.num = 6 : .Diameter.num = 0.012F : .AntalSkar.num = 2
            .Delning = 150
            .Save(0)
        End With
        Dim sx As New List(Of Single), sy As New List(Of Single)
        ' One point per section; section 1 at 5 m lies inside the zone, and section 2 at 10 m lies
        ' beyond it.
        c.CurrentReinforcment.AsShear.GenTackKurvamm2(sx, sy)
        Assert.Equal(5, sx.Count)
        Assert.Equal(1508.0F, sy(1), 0)
        Assert.Equal(0.0F, sy(2))
        ' Zones 0..5 s150 and 5..20 s300 meet at section 1: the larger area counts there, not the sum.
        With c.CurrentReinforcment.AsShear.Data
            .xEnd.num = 5 : .Save(0)
            .xBeg.num = 5 : .xEnd.num = 20 : .Delning = 300 : .Save(1)
        End With
        sx.Clear() : sy.Clear()
        c.CurrentReinforcment.AsShear.GenTackKurvamm2(sx, sy)
        ' 754 is 1508 halved, because the spacing doubles to 300 mm.
        Assert.Equal({1508, 1508, 754}, sy.Take(3).Select(Function(v) CInt(v)).ToArray())
    End Sub

    <Fact>
    Public Sub CoverCurve_BuildsUpOverAnchorage_AndAsoNeedsExtension()
        Dim c = Manual(5, 20)
        Dim ab = c.CurrentReinforcment.AsBending
        Dim bl = ab.BendingList
        bl.Antal.num = 2 : bl.Diam.num = 0.02F : bl.xBeg.num = 5 : bl.xEnd.num = 15 : bl.Kant = enumKant.euk
        bl.Save(0)
        bl.xBeg.num = 0 : bl.xEnd.num = 4 : bl.Save(1)
        bl.xBeg.num = 9 : bl.xEnd.num = 10 : bl.Kant = enumKant.eok : bl.Save(2)
        ' full = 2 Φ20 = 628.3 mm²; a bottom bar starting at 5 m is expected to count 0 there,
        ' half at lb/2 and in full from 5 + lb, a linear build-up over its anchorage length.
        Dim lb As Single = ab.Lbd(0.02F, enumKant.euk)
        Dim full As Single = CSng(2 * Math.PI * 0.02 ^ 2 / 4 * 1000000.0)
        Assert.Equal(0.0F, ab.AsAtmm2(0, enumEnvelope.max, 5), 1)
        Assert.Equal(-full, ab.AsAtmm2(0, enumEnvelope.max, 5 + lb), 1)
        Assert.Equal(-full / 2, ab.AsAtmm2(0, enumEnvelope.max, 5 + lb / 2), 1)
        ' At x = 0, where the 0..4 m bar starts at the beam end, it is expected to count in full
        ' already.
        Assert.Equal(-full, ab.AsAtmm2(0, enumEnvelope.max, 0), 1)
        Assert.True(ab.AsAtmm2(0, enumEnvelope.min, 9.5F) < full)
        Dim X As New List(Of Single), Y As New List(Of Single)
        ab.CurveAsmm2(0, enumEnvelope.max, X, Y)
        Assert.Contains(5 + lb, X)
        Assert.True(X.SequenceEqual(X.OrderBy(Function(v) v)))
        ' Aso: 10 m bar reaches lbd + d past x; 1 m top bar nowhere.
        Assert.Equal(-full, ab.AsoAtmm2(0, enumEnvelope.max, 14.9F), 1)
        Assert.Equal(0.0F, ab.AsoAtmm2(0, enumEnvelope.min, 9.5F))
    End Sub

    <Fact>
    Public Sub Generate_CoversTheDemand()
        Dim c = Manual(5, 20)
        Dim ab = c.CurrentReinforcment.AsBending
        Dim DX As New List(Of Single) From {0, 5, 10, 15, 20}
        Dim DY As New List(Of Single) From {0, -1000, -2500, -1000, 0}
        Dim bars = ab.Cover(0, enumKant.euk, 0.02F, 4, DX, DY, New List(Of Single), New List(Of Single))
        ' 2500 mm² needs 8 φ20 = 2513 mm², ≤ 4 per group.
        Assert.Equal(8, bars.Sum(Function(b) b.Antal))
        Assert.True(bars.All(Function(b) b.Antal <= 4 And b.Kant = enumKant.euk))
        For Each b In bars
            ab.BendingList.Add(b)
        Next
        For x As Single = 0 To 20 Step 0.25F
            Dim need As Single = clsAsBending.Interpolate(DX, DY, x)
            Assert.True(Math.Abs(ab.AsAtmm2(0, enumEnvelope.max, x)) >= need - 0.5F, "x=" & x)
        Next

        ab.Generate()
        For Each e In {enumEnvelope.min, enumEnvelope.max}
            Dim ux As New List(Of Single), uy As New List(Of Single)
            c.ULSBending.AlCurve(e, 0, ux, uy)
            For k = 0 To ux.Count - 1
                Assert.True(Math.Abs(ab.AsAtmm2(0, e, ux(k))) >= Math.Abs(uy(k)) - 0.5F)
            Next
        Next
    End Sub

End Class
