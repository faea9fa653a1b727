''' <summary>Model core: input file, path, bars, stirrups, generation.</summary>
Public Class ModelTests

    ''' <summary>New app with a rebuilt manual model: n sections over l m.</summary>
    Private Shared Function Manual(n As Integer, l As Single) As clsConcreteDesigner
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
        c.Tvarsnitt.Typ = 2
        c.Tvarsnitt.h.num = 1.2F : c.Tvarsnitt.bw.num = 0.4F : c.Tvarsnitt.bfo.num = 2.0F : c.Tvarsnitt.tfo.num = 0.25F
        c.CheckModifierad(False)
        Dim p = c.Geometry.path
        Assert.Equal(10.0F, p.GetScrd(0, 2))
        Assert.True(p.isSupport(0) And p.isSupport(4))
        Assert.False(p.isSupport(2))
        Dim typ As Integer, nexc As Single, x As Single, r1(8) As Single
        p.GetMatt(0, 3, x, enumEnvelope.min, typ, r1, nexc)
        Assert.Equal(2, typ)
        Assert.Equal(15.0F, x)
        Assert.Equal({1.2F, 1.2F, 0.4F, 2.0F, 0.25F}, r1.Take(5).ToArray())
        Dim hok, huk, scrd As Single
        p.Load(0, 1, hok, huk, scrd, nexc, typ)
        Assert.Equal({1.2F, 0.0F, 5.0F}, {hok, huk, scrd})
        Assert.Equal(1.2F, p.MaxHojd)
        Assert.True(p.omBalk)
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
        p.GetMatt(0, 2, enumEnvelope.max, typ, r1, nexc)
        Assert.Equal({1.5F, 0.9F}, {r1(0), r1(1)})
        Assert.Equal(0.1F, nexc)
        p.Load(3)
        Assert.False(p.Modifierad_SetIndataParam())
    End Sub

    <Fact>
    Public Sub Bars_LoadSaveDeleteWeight_AndZones()
        Dim c = Manual(5, 20)
        Dim bl = c.CurrentReinforcment.AsBending.BendingList
        bl.Antal.num = 4 : bl.Diam.num = 0.02F : bl.xBeg.num = 0 : bl.xEnd.num = 10 : bl.Kant = enumKant.euk
        bl.Save(bl.Count)
        bl.Antal.num = 2 : bl.Diam.num = 0.016F : bl.xBeg.num = 12 : bl.xEnd.num = 8 : bl.Kant = enumKant.eok
        bl.Save(bl.Count)
        Assert.Equal(2, bl.Count)
        Assert.Equal(8.0F, bl.Bar(1).xBeg)
        bl.Load(0)
        Assert.Equal(4, bl.Antal.num)
        Dim w As Double = 4 * Math.PI * 0.02 ^ 2 / 4 * 10 * 7850 + 2 * Math.PI * 0.016 ^ 2 / 4 * 4 * 7850
        Assert.Equal(w, bl.Weight, 1)
        Assert.Contains("4 " & ChrW(934) & "20", bl.Desc(0))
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
            .Load(0)
            Assert.Equal(150, .Delning)
        End With
        Dim sx As New List(Of Single), sy As New List(Of Single)
        c.CurrentReinforcment.AsShear.GenTackKurvamm2(sx, sy)
        Assert.Equal(5, sx.Count)
        Assert.Equal(1508.0F, sy(1), 0)
        Assert.Equal(0.0F, sy(2))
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
        Dim lb As Single = ab.Lbd(0.02F, enumKant.euk)
        Dim full As Single = CSng(2 * Math.PI * 0.02 ^ 2 / 4 * 1000000.0)
        Assert.Equal(0.0F, ab.AsAtmm2(0, enumEnvelope.max, 5), 1)
        Assert.Equal(-full, ab.AsAtmm2(0, enumEnvelope.max, 5 + lb), 1)
        Assert.Equal(-full / 2, ab.AsAtmm2(0, enumEnvelope.max, 5 + lb / 2), 1)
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
        Assert.True(ab.BendingList.Count > 0)
        For Each e In {enumEnvelope.min, enumEnvelope.max}
            Dim ux As New List(Of Single), uy As New List(Of Single)
            c.ULSBending.AlCurve(e, 0, ux, uy)
            For k = 0 To ux.Count - 1
                Assert.True(Math.Abs(ab.AsAtmm2(0, e, ux(k))) >= Math.Abs(uy(k)) - 0.5F)
            Next
        Next
    End Sub

    <Fact>
    Public Sub InputFile_RoundTrip_KeepsTheModel()
        Dim c = Manual(6, 15)
        c.omSLSCrackWidth.Value = False : c.omFatigue.Value = True : c.omGeometri.Value = True : c.omBygel.Value = False
        c.Tvarsnitt.Typ = 6 : c.Tvarsnitt.h.num = 1.4F : c.Tvarsnitt.bfu.num = 1.1F : c.Tvarsnitt.tfu.num = 0.2F
        c.CheckModifierad(False)
        c.Geometry.path.Line = 0
        c.Geometry.path.Load(3) : c.Geometry.path.Nexc.num = -0.2F : c.Geometry.path.Save(3)
        With c.CurrentReinforcment
            .AsBending.BendingList.Antal.num = 3 : .AsBending.BendingList.Diam.num = 0.025F
            .AsBending.BendingList.xBeg.num = 1 : .AsBending.BendingList.xEnd.num = 9 : .AsBending.BendingList.Kant = enumKant.eok
            .AsBending.BendingList.Save(0)
            .AsShear.Data.xBeg.num = 2 : .AsShear.Data.xEnd.num = 5 : .AsShear.Data.Area.num = 0.001F : .AsShear.Data.Save(0)
            .ShearDimList.Add(New clsShearDim With {.eAlternative = enumShearDim.eBeta})
            .ShearDimList(0).beta.num = 0.5F : .ShearDimList(0).SectionToo.num = 3
        End With
        c.ULSBending.Force.Line = 0
        c.ULSBending.Force.Load(2) : c.ULSBending.Force.MEdmax.num = 1234 : c.ULSBending.Force.Save(2)

        Dim f As String = Path.Combine(Path.GetTempPath(), "b1_roundtrip.syn")
        c.CheckModifierad(False)
        synolorApp.InputParam.Clear()
        c.SetIndataParam()
        Assert.True(synolorApp.InputParam.Save(f))

        synolorApp = New clscaeApp()
        Assert.True(synolorApp.InputParam.Load(f))
        Dim r As clsConcreteDesigner = synolorApp.Construction
        r.GetIndataParam()
        r.CheckModifierad(False)
        Assert.True(r.Valid, r.ToolTipMsg)
        Assert.Equal({6, 15}, {r.NoOfSections.num, CInt(r.Length.num)})
        Assert.Equal({False, True, True, False}, {r.omSLSCrackWidth.Value, r.omFatigue.Value, r.omGeometri.Value, r.omBygel.Value})
        Assert.Equal(6, r.Tvarsnitt.Typ)
        Assert.Equal({1.4F, 1.1F, 0.2F}, {r.Tvarsnitt.h.num, r.Tvarsnitt.bfu.num, r.Tvarsnitt.tfu.num})
        Dim typ As Integer, nexc As Single, r1(8) As Single
        r.Geometry.path.GetMatt(0, 3, enumEnvelope.min, typ, r1, nexc)
        Assert.Equal(-0.2F, nexc)
        Assert.Equal(6, typ)
        With r.CurrentReinforcment
            Assert.Equal(1, .AsBending.BendingList.Count)
            Dim b = .AsBending.BendingList.Bar(0)
            Assert.Equal({3.0F, 0.025F, 1.0F, 9.0F}, {CSng(b.Antal), b.Diam, b.xBeg, b.xEnd})
            Assert.Equal(enumKant.eok, b.Kant)
            Assert.Equal(1, .AsShear.Data.count)
            .AsShear.Data.Load(0)
            Assert.Equal({2.0F, 5.0F, 0.001F}, {.AsShear.Data.xBeg.num, .AsShear.Data.xEnd.num, .AsShear.Data.Area.num})
            Assert.Single(.ShearDimList)
            Assert.Equal(enumShearDim.eBeta, .ShearDimList(0).eAlternative)
            Assert.Equal(0.5F, .ShearDimList(0).beta.num)
        End With
        Assert.Equal(1234.0F, r.ULSBending.Force.GetForce(0, 2).MEdmax)
        File.Delete(f)
    End Sub
    <Fact>
    Public Sub PlanView_ColoursEachSegmentByItsClass()
        synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = synolorApp.Construction
        Dim f As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "data", "twolines.xml")
        Assert.True(c.ReadSectionForceFile(Path.GetFullPath(f)))
        Assert.True(c.Valid, c.ToolTipMsg)
        Assert.True(c.Geometry.Valid)
        Assert.Equal(20.0F, c.CurrentReinforcment.Lengd)
        Assert.True(c.Geometry.path.isSupport(2))
        Dim g = c.Geometry
        g.as_init()
        Assert.Equal(8, g.Legend.Count)
        Assert.Equal(Math.Ceiling(c.AsBendingMaxmm2 / 100) * 100, g.Legend(7), 1)
        Dim objs As New List(Of clsDrawObject)
        g.Shapes.Scale(800, 600)
        g.amount_as(c.ULSBending.AsCalc, c.SLSCrackWidth.AsCalc, 800, 600, 0, 0, 10, objs)
        Assert.Equal(c.CurrentReinforcment.Lines.ULSBending.Count * 4, objs.Count)
        Dim v As Single = Math.Max(c.ULSBending.AsCalc.GetAsmm2(0, 2, enumEnvelope.min), c.ULSBending.AsCalc.GetAsmm2(0, 2, enumEnvelope.max))
        Dim k As Integer = Enumerable.Range(0, 8).First(Function(i) v <= g.Legend(i) Or i = 7)
        Assert.Equal(g.Colourmap(k), objs(2).LineColour)
        objs.Clear()
        g.linno(800, 600, 0, 0, 10, objs)
        g.path_selected(800, 600, 0, 0, 10, 1, objs)
        Assert.Equal(clsLines.Count + 1, objs.Count)
    End Sub
End Class
