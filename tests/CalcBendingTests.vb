' C30/37: fcd = 0.85·30/1.5 = 17.0; fyd = 500/1.15 = 434.78; a = 40 + 10 + 10 = 60 mm.
''' <summary>ULS bending, shift rule, SLS crack width against hand calculations.</summary>
Public Class CalcBendingTests

    Private Shared Function Mat() As clsConcreteMaterial
        Dim m As New clsConcreteMaterial
        m.Betongklass.text = "C30/37"
        Return m
    End Function

    Private Shared Function Uls() As clsSectionConcreteULS
        synolorApp = New clscaeApp()
        Dim u As New clsSectionConcreteULS
        ' Diameters and covers are in metres: a 10 mm stirrup, 20 mm top and bottom bars and 40 mm
        ' cover give the header's a = 40 + 10 + 10 = 60 mm, so a 0.5 m deep section has d = 0.44
        ' and d2 = 0.06.
        u.Stirrup.fi = 0.01F : u.AsTop.fi = 0.02F : u.AsBottom.fi = 0.02F
        u.Section.cTop.num = 0.04F : u.Section.cBottom.num = 0.04F
        ' Twenty bars per layer keeps every bending result in a single layer; the crack-width test
        ' later drops the bottom count to 2 to push the steel into more layers than allowed.
        u.Section.nPerLayerTop.num = 20 : u.Section.nPerLayerBottom.num = 20
        Return u
    End Function

    ''' <summary>
    ''' Each case varies only the section, envelope side, M and N; the model test shows 200 kNm
    ''' giving the same 1180.4 mm² as M = 0.2 here, so forces are in MN and MNm.
    ''' </summary>
    Private Shared Function Bend(sc As clsSectionCalc, env As enumEnvelope, M As Single, N As Single) As clsAsCalc.Result
        Return clsULSBending.CalcFace(sc, env, M, N, Uls(), Mat(), False)
    End Function

    <Fact>
    Public Sub Rectangle_PureBending_CompressionAndTension()
        Dim sc As New clsSectionCalc(0.5F, 0.3F)     ' d = 0.44, d2 = 0.06
        ' 0.8x·0.3·17·(0.44 − 0.4x) = 0.2 → x = 0.12579, As = 4.08x/434.78 = 1180.4 mm²
        Dim r = Bend(sc, enumEnvelope.max, 0.2F, 0)
        ' As_ comes back in m², so 1e6 turns it into mm² before comparing to the hand value with
        ' no decimals.
        Assert.Equal(1180.4, r.As_ * 1000000.0, 0)
        ' xd is the neutral-axis depth over d: 0.12579/0.44 = 0.2859.
        Assert.Equal(0.2859, r.xd, 3)
        Assert.Equal(0.44, r.d, 4)
        Assert.Equal(CInt(enumRebarStatusCode.Ok), r.Status)
        ' One 20 mm bar is π·10² = 314.16 mm², so 1180.4 mm² needs 3.76 bars, rounded up to 4.
        Assert.Equal(4, r.nBars)                      ' ceil(1180.4/314.16)
        ' hogging → top
        Assert.Equal(1180.4, Bend(sc, enumEnvelope.min, -0.2F, 0).As_ * 1000000.0, 0)
        ' Ms = 0.2 + 0.5·0.19 = 0.295 → x = 0.20109, As = (4.08x − 0.5)/434.78 = 737.0
        r = Bend(sc, enumEnvelope.max, 0.2F, -0.5F)
        ' The compressive N = −0.5 raises the moment taken about the tension steel to 0.295, but
        ' the 0.5 MN it supplies is then taken off the steel force, which leaves 737 mm².
        Assert.Equal(737.0, r.As_ * 1000000.0, 0)
        Assert.Equal(0.4570, r.xd, 3)
        ' Ms = 0.02 − 0.3·0.19 < 0: T1 = [0.3·(0.44 − 0.19 − 0.06) + 0.02]/0.38 = 0.20263 → As = 466.1
        r = Bend(sc, enumEnvelope.max, 0.02F, 0.3F)
        ' A small moment with tension N puts the whole section in tension, so there is no
        ' compression zone: xd is 0 and the force is split between the two layers by the lever arm
        ' d − d2 = 0.38.
        Assert.Equal(466.1, r.As_ * 1000000.0, 0)
        Assert.Equal(0.0F, r.xd)
    End Sub

    <Fact>
    Public Sub Rectangle_NeedsCompressionSteel()
        Dim sc As New clsSectionCalc(0.5F, 0.3F)
        ' xlim = 0.0035/(0.0035 + 434.78/200000)·0.44 = 0.27142; Mlim = 0.8·xlim·0.3·17·(0.44 − 0.4 xlim) = 0.36702;
        ' As2 = (0.6 − Mlim)/(434.78·0.38) = 1410.1; As = (1.10739 + As2·434.78)/434.78 = 3957.1
        Dim r = Bend(sc, enumEnvelope.max, 0.6F, 0)
        ' Past the limiting depth xlim = 0.27142, compression steel As2 carries the moment above
        ' Mlim over the lever arm 0.38, and the tension steel grows by the same force.
        Assert.Equal(1410.1, r.As2 * 1000000.0, 0)
        Assert.Equal(3957.1, r.As_ * 1000000.0, 0)
        ' xd stays at the limit xlim/d = 0.27142/0.44 = 0.6169 rather than the larger depth an
        ' unlimited block would need.
        Assert.Equal(0.6169, r.xd, 3)
        ' A 0.1 m deep section gives d = 0.1 − 0.06 = 0.04, which is less than d2 = 0.06; the test
        ' expects SectionError for it.
        Assert.Equal(CInt(enumRebarStatusCode.SectionError), Bend(New clsSectionCalc(0.1F, 0.3F), enumEnvelope.max, 0.1F, 0).Status)
    End Sub

    <Fact>
    Public Sub TSection_FlangeInCompressionOrWebInCompression()
        ' Typ = 2 with a 1.2 m top flange of 0.15 m makes a T-section; Gross is called to derive A
        ' and zc from these fields before they are read.
        Dim sc As New clsSectionCalc With {.h = 0.8F, .bw = 0.3F, .bfTop = 1.2F, .tTop = 0.15F, .tsTop = 0.15F, .Typ = 2}
        sc.Gross()
        ' A = 1.2·0.15 + 0.3·0.65 = 0.375, zc = (0.18·0.075 + 0.195·0.475)/0.375 = 0.283
        Assert.Equal(0.375, sc.A, 4)
        ' zc is measured from the top: the flange centroid is at 0.075 and the web centroid at
        ' 0.15 + 0.65/2 = 0.475.
        Assert.Equal(0.283, sc.zc, 3)
        ' 0.8x·1.2·17·(0.74 − 0.4x) = 0.8 → x = 0.0688, As = 0.8x·1.2·17/434.78 = 2582.5
        Dim r = Bend(sc, enumEnvelope.max, 0.8F, 0)
        Assert.Equal(2582.5, r.As_ * 1000000.0, 1)
        Assert.Equal(0.0930, r.xd, 3)
        ' hogging, web compressed: x = 0.10537, As = 988.7
        r = Bend(sc, enumEnvelope.min, -0.3F, 0)
        Assert.Equal(988.7, r.As_ * 1000000.0, 0)
        Assert.Equal(0.1424, r.xd, 3)
    End Sub

    <Fact>
    Public Sub ShiftRule_ShortCurve()
        ' As 0, 100, 0 at x 0, 1, 2, al 0.5: peak over [0.5, 1.5], ends As(0.5) = 50
        Dim X As New List(Of Single), Y As New List(Of Single)
        ' The curve is shifted outward by al on each side, so X gains the points 0.5 and 1.5 where
        ' the flat peak begins and ends; the −1 argument comes back as negated Y values.
        clsULSBending.ShiftCurve(New List(Of Single) From {0, 1, 2}, New List(Of Single) From {0, 100, 0},
                                 New List(Of Single) From {0.5F, 0.5F, 0.5F}, -1, X, Y)
        Assert.Equal({0.0F, 0.5F, 1.0F, 1.5F, 2.0F}, X.ToArray())
        Assert.Equal({-50.0F, -100.0F, -100.0F, -100.0F, -50.0F}, Y.ToArray())
    End Sub

    <Fact>
    Public Sub CrackWidth_AsGivesWkmax_AndUncracked()
        Dim u = Uls()
        Dim m = Mat()
        Dim sls As New clsSectionConcreteSLS
        Dim sc As New clsSectionCalc(0.5F, 0.3F)
        ' fctm = 0.3·30^(2/3) = 2.8965, Ecm = 22000·3.8^0.3 = 32837, αe = 6.0908; x = 0.13606,
        ' σs = 0.12/(0.0015·(0.44 − x/3)) = 202.71; hc,ef = (0.5 − x)/3 = 0.12131, ρp = 0.041216;
        ' sr,max = 3.4·0.05 + 0.425·0.8·0.5·0.02/ρp = 0.25249;
        ' εsm − εcm = (202.71 − 0.4·2.8965/ρp·(1 + αe ρp))/200000 = 0.83773‰; wk = 0.21152 mm
        Dim w As New clsSLSCrackWidth.WkResult
        ' The third argument is the tension steel area (1500 mm²) and the fifth the moment; w
        ' collects the intermediate values xn, σs, sr,max and εsm − εcm that the assertions check
        ' step by step.
        Dim wk = clsSLSCrackWidth.Wk(sc, True, 0.0015F, 0, 0.12F, 0, u, m, m.Ecm, False, w)
        Assert.Equal(0.13606, w.xn, 4)
        Assert.Equal(202.71, w.SST, 1)
        Assert.Equal(0.25249, w.SRM, 4)
        Assert.Equal(0.00083773, w.esmecm, 7)
        Assert.Equal(0.00021152, wk, 7)
        ' wk = wkmax = 0.3 mm
        Dim r = clsSLSCrackWidth.CalcFace(sc, enumEnvelope.max, 0.12F, 0, 0, u, sls, m, 0, False, w)
        Assert.Equal(CInt(enumSLSStatusCode.Ok), r.Status)
        Assert.Equal(0.0003, w.WK, 6)
        Assert.InRange(r.As_, 0.0008F, 0.0015F)
        ' This checks that the reported width is the product sr,max·(εsm − εcm) from the same
        ' result.
        Assert.Equal(w.SRM * w.esmecm, w.WK, 6)
        ' σct = 0.03·0.25/0.003125 = 2.4 < fctm; Mcr = fctm·I/y = 0.036206
        r = clsSLSCrackWidth.CalcFace(sc, enumEnvelope.max, 0.03F, 0, 0, u, sls, m, 0, False, w)
        ' At M = 0.03 the tensile stress 2.4 stays below fctm = 2.8965, so no steel is needed; Mcr
        ' = 2.8965·0.003125/0.25 with I = 0.3·0.5³/12.
        Assert.Equal(CInt(enumSLSStatusCode.Uncracked), r.Status)
        Assert.Equal(0.0F, r.As_)
        Assert.Equal(0.036206, w.MSPRIK, 5)
        ' two bars a layer: 4 layers > MaxLayers = 3
        u.Section.nPerLayerBottom.num = 2
        ' With only two bars per layer, the steel for 0.2 MNm needs four layers, one more than
        ' MaxLayers allows.
        r = clsSLSCrackWidth.CalcFace(sc, enumEnvelope.max, 0.2F, 0, 0, u, sls, m, 0, False, w)
        Assert.Equal(CInt(enumSLSStatusCode.ToManyLayers), r.Status)
    End Sub

    ''' <summary>Manual model: 5 sections over 20 m, 0.5 × 0.3.</summary>
    Private Shared Function Model(Mmax As Single()) As clsConcreteDesigner
        ' Every model starts from a new global application, so curves and results left by an
        ' earlier test cannot leak in.
        synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = synolorApp.Construction
        c.NoOfSections.num = 5 : c.Length.num = 20
        c.Tvarsnitt.Typ = 1 : c.Tvarsnitt.h.num = 0.5F : c.Tvarsnitt.bw.num = 0.3F
        c.ConcreteMaterial.Betongklass.text = "C30/37"
        c.DimConcreteULS.Stirrup.fi = 0.01F
        c.CheckModifierad(True)
        For Each f In {c.ULSBending.Force, c.SLSCrackWidth.Force, c.SLSCrackControl.Force}
            f.Line = 0
            For i = 0 To 4
                f.Load(i)
                f.MEdmax.num = Mmax(i) : f.MEdmin.num = -20 : f.NEdmax.num = 0 : f.NEdmin.num = 0
                f.Save(i)
            Next
        Next
        c.CheckModifierad(True)
        Return c
    End Function

    <Fact>
    Public Sub Recalculate_ManualModel_FillsCurvesAndReport()
        Dim c = Model({0, 100, 200, 100, 0})
        Assert.True(c.Valid, c.ToolTipMsg)
        ' 200 kNm → 1180.4 mm² as above
        Dim X As New List(Of Single), Y As New List(Of Single)
        ' Sections are 5 m apart over 20 m; section 2 carries 200 kNm and gets the 1180.4 mm² of
        ' the rectangle test, returned negated.
        c.ULSBending.AsCalc.Asmm2(enumEnvelope.max, 0, 5, X, Y)
        Assert.Equal({0.0F, 5, 10, 15, 20}, X.ToArray())
        Assert.Equal(-1180.4, Y(2), 0)
        ' al = d = 0.44 or 0.45·d·(cotθ − cotα) ≤ 0.495
        X.Clear() : Y.Clear()
        ' The shifted curve holds the peak over 10 ± al; since al ≤ 0.495, some point between 9.5
        ' and 9.6 must exist and carry the full peak value.
        c.ULSBending.AlCurve(enumEnvelope.max, 0, X, Y)
        Dim k = X.FindIndex(Function(v) v > 9.5 AndAlso v < 9.6)
        Assert.True(k >= 0, String.Join(" ", X))
        Assert.Equal(-1180.4, Y(k), 0)
        Assert.True(c.SLSCrackWidth.Valid(), "SLS")
        Assert.True(c.SLSCrackWidth.AsCalc.GetAsmm2(0, 2, enumEnvelope.max) > 0, "SLS As")
        ' The report document is cleared so the text searched below comes only from these two
        ' reports.
        synolorApp.Doc.Clear()
        c.ULSBending.AsCalc.ReportLayer(c.CurrentReinforcment.Lines.ULSBending, 5, c.DimConcreteULS.Section)
        c.SLSCrackWidth.Report(c.CurrentReinforcment.Lines.SLSBending, 5)
        Dim text = String.Join(vbLf, synolorApp.Doc.Pages.SelectMany(Function(p) p).Select(Function(l) l.Text))
        ' The row holds section 3 at x = 10.00 on the bottom face with M 200.0, N 0.0 and 1180
        ' mm²; Contains matches the exact spacing of the fixed-width columns.
        Assert.Contains("   1   3  10.00 Bot   200.0     0.0   1180", text)
        Assert.Contains("SLS, Crack width, 7.3.4", text)
        ' Fewer sections in Basic data: the force curve and its scale keep to them.
        c.NoOfSections.num = 2 : c.CheckModifierad(True)
        X.Clear() : Y.Clear()
        c.ULSBending.Force.MdCurve(enumEnvelope.max, 0, X, Y)
        Dim mm(1) As Single
        c.ULSBending.Force.MaxMin(mm)
        Assert.Equal(2, X.Count)
        Assert.True(mm(1) < 200, mm(1).ToString())
    End Sub

    <Fact>
    Public Sub MaxAndMedel_OverTwoLines()
        synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = synolorApp.Construction
        c.NoOfSections.num = 2 : c.Length.num = 10
        c.CheckModifierad(True)
        Dim a As New clsAsCalc
        a.Save(0, 0, enumEnvelope.max, New clsAsCalc.Result With {.As_ = 0.001F})
        a.Save(1, 0, enumEnvelope.max, New clsAsCalc.Result With {.As_ = 0.003F})
        a.Save(0, 1, enumEnvelope.max, New clsAsCalc.Result With {.As_ = 0.002F})
        Dim X As New List(Of Single), Y As New List(Of Single)
        a.MaxAsmm2(enumEnvelope.max, New List(Of Integer) From {0, 1}, 2, X, Y)
        Assert.Equal({-3000, -2000}, Y.Select(Function(v) CInt(v)).ToArray())
        Y.Clear()
        ' (1000 + 3000)/2, 2000
        a.MedelAsmm2(enumEnvelope.max, New List(Of Integer) From {0, 1}, 2, X, Y)
        Assert.Equal({-2000, -2000}, Y.Select(Function(v) CInt(v)).ToArray())
    End Sub

End Class
