''' <summary>
''' ULS shear (EN 1992-1-1 6.2.2, 6.2.3) and fatigue (6.8.5, 6.8.7) against hand calculations,
''' the combined shear curves, the getters before any calculation and a recalculation of a model.
''' </summary>
Public Class CalcShearFatigueTests

    ''' <summary>
    ''' Rectangle bw = 0.4 m, h = 1.0 m (Ac = 0.4 m²), d = 0.9 m, Asl = 3000 mm², C30/37, γc = 1.5,
    ''' fcd = 0.85·30/1.5 = 17 MPa, B500B stirrups fywd = 500/1.15 = 434.78 MPa.
    ''' </summary>
    Private Shared Function Rect() As clsULSShear.structShearInput
        Dim inp As New clsULSShear.structShearInput
        inp.bw = 0.4F : inp.d = 0.9F : inp.Ac = 0.4F : inp.Asl = 0.003F
        inp.fck = 30 : inp.gammaC = 1.5F : inp.fcd = 17 : inp.fywd = 500 / 1.15F
        inp.AlfaDeg = 90
        Return inp
    End Function

    <Fact>
    Public Sub VRdc_WithoutAndWithAxialForce()
        ' k = 1 + √(0.2/0.9) = 1.4714; ρl = 0.003/(0.4·0.9) = 0.008333; (100·ρl·fck)^(1/3) = 25^(1/3) = 2.9240
        ' vRd,c = 0.18/1.5·1.4714·2.9240 = 0.51629 MPa (vmin = 0.035·1.4714^1.5·√30 = 0.3422 is lower)
        ' VRd,c = 0.51629·0.4·0.9 = 0.18587 MN
        Dim rho, scp As Single
        Assert.Equal(0.18587, clsULSShear.VRdc(Rect(), 0, rho, scp), 4)
        Assert.Equal(0.008333, rho, 5)
        ' N = −1.0 MN (compression): σcp = min(1.0/0.4, 0.2·17) = 2.5 MPa;
        ' VRd,c = (0.51629 + 0.15·2.5)·0.36 = 0.32087 MN
        Assert.Equal(0.32087, clsULSShear.VRdc(Rect(), -1.0F, rho, scp), 4)
        Assert.Equal(2.5, scp, 4)
        ' N = +0.4 MN (tension): σcp = −1.0 MPa; (0.51629 − 0.15)·0.36 = 0.13187 MN
        ' (the vmin branch gives (0.3422 − 0.15)·0.36 = 0.0692, lower)
        Assert.Equal(0.13187, clsULSShear.VRdc(Rect(), 0.4F), 4)
        ' Large tension: both branches negative → 0.
        Assert.Equal(0.0, clsULSShear.VRdc(Rect(), 5.0F), 6)
    End Sub

    <Fact>
    Public Sub Stirrups_CotThetaAndAsw_AndProvidedVRds()
        ' VEd = 1.3, VpEd = 0.1 → V' = 1.2 MN > VRd,c. z = 0.81 m, ν = 0.6(1 − 30/250) = 0.528,
        ' bw z ν fcd = 0.4·0.81·0.528·17 = 2.90822 MN; r = 2.90822/1.2 = 2.42352 ≥ 2:
        ' cot θ = (r + √(r² − 4))/2 = (2.42352 + 1.36874)/2 = 1.89613 (VRd,max = V').
        ' Asw/s = 1.2/(0.81·434.78·1.89613) = 1.7970e-3 m²/m = 1797 mm²/m.
        ' Provided 2000 mm²/m at θ = 30° (cot 1.7321): VRd,s = 0.002·0.81·434.78·1.7321 = 1.21997 MN,
        ' VRd,max(1.7321) = 2.90822·1.7321/4 = 1.25930 → VRd,s = 1.21997 MN, status OK.
        Dim inp = Rect()
        inp.AswProv = 0.002F : inp.TetaProvDeg = 30
        Dim r = clsULSShear.ShearSection(inp, 0, 1.3F, 0.1F)
        Assert.Equal(1.89613, r.cotTeta, 3)
        Assert.Equal(1797.0, r.Aswreq * 1000000.0, 0)
        Assert.Equal(1.21997, r.VRds, 3)
        Assert.Equal(clsShearBuffer.enumShearStatus.Ok, r.Status)
        ' Without provided stirrups: PRV.
        Assert.Equal(clsShearBuffer.enumShearStatus.AswProvTooSmall, clsULSShear.ShearSection(Rect(), 0, 1.2F, 0).Status)
        ' Stirrups at α = 45°: VRd,max(2.5) = 2.90822·(2.5 + 1)/(1 + 6.25) = 1.40397 ≥ 1.2 → cot θ = 2.5;
        ' Asw/s = 1.2/(0.81·434.78·(2.5 + 1)·sin 45°) = 1.3768e-3 m²/m.
        inp = Rect() : inp.AlfaDeg = 45
        r = clsULSShear.ShearSection(inp, 0, 1.2F, 0)
        Assert.Equal(2.5, r.cotTeta, 4)
        Assert.Equal(1376.8, r.Aswreq * 1000000.0, 0)
        ' Below VRd,c: no stirrups, cot θ = 2.5.
        r = clsULSShear.ShearSection(Rect(), 0, 0.15F, 0)
        Assert.Equal(0.0, r.Aswreq, 9)
        Assert.Equal(2.5, r.cotTeta, 4)
    End Sub

    <Fact>
    Public Sub VRdmaxExceeded()
        ' V' = 1.6 MN: r = 2.90822/1.6 = 1.818 < 2, VRd,max(cot θ = 1) = 2.90822/2 = 1.45411 < 1.6 → MAX,
        ' cot θ = 1, Asw/s = 1.6/(0.81·434.78·1) = 4.5432e-3 m²/m.
        Dim r = clsULSShear.ShearSection(Rect(), 0, -1.6F, 0)
        Assert.Equal(clsShearBuffer.enumShearStatus.VRdmaxExceeded, r.Status)
        Assert.Equal(1.0, r.cotTeta, 6)
        Assert.Equal(1.45411, r.VRdmax, 4)
        Assert.Equal(4543.2, r.Aswreq * 1000000.0, 0)
        Assert.Equal("MAX", clsULSShear.StatusCode(r.Status))
    End Sub

    <Fact>
    Public Sub Fatigue_SteelAgainstDeltaFst()
        ' ΔσRsk(1e6)/γs,fat = 162.5/1.15 = 141.30 MPa (Table 6.3N).
        Dim allowed As Single = New clsRebar_bas().DeltaFst(1000000.0F)
        Assert.Equal(141.3, allowed, 1)
        ' σs 40 → 160 MPa, λs = 1.1: Δσs = 120, λsΔσs = 132 ≤ 141.3 → OK.
        Dim r = clsFatigue.BendSection(0, 40, 160, 0, 0, 1.1F, allowed, 15, 30)
        Assert.Equal(120.0, r.dss, 3)
        Assert.Equal(132.0, r.lds, 3)
        Assert.Equal(enumFatStatus.Status_Fat_NN106_OK, r.Status106)
        ' σs 40 → 180 MPa: λsΔσs = 1.1·140 = 154 > 141.3 → NOK.
        r = clsFatigue.BendSection(0, 40, 180, 0, 0, 1.1F, allowed, 15, 30)
        Assert.Equal(enumFatStatus.Status_Fat_NN106_NOK, r.Status106)
        ' At N = 1e5 cycles: 10^(log 162.5 + 0.2·1)/1.15 = 257.54/1.15 = 223.95 MPa.
        Assert.Equal(223.95, New clsRebar_bas().DeltaFst(100000.0F), 1)
    End Sub

    <Fact>
    Public Sub Fatigue_Concrete677_AndNN112()
        ' fcd,fat = 15 MPa, fck 30. σc 5 → 12 MPa: 12/15 = 0.80 > min(0.5 + 0.45·5/15, 0.9) = 0.65 → NOK.
        Dim r = clsFatigue.BendSection(0, 0, 0, 5, 12, 1, 141, 15, 30)
        Assert.Equal(0.8, r.Ratio, 4)
        Assert.Equal(0.65, r.Limit, 4)
        Assert.Equal(enumFatStatus.Status_Fat_687_NOK, r.Status687)
        ' NN.112: Ecd,max = 0.8, R = 0.3333/0.8 = 0.4167; 14·0.2/√0.5833 = 3.666 < 6 → NOK.
        Assert.Equal(3.666, r.NN112, 2)
        Assert.Equal(enumFatStatus.Status_Fat_NN112_NOK, r.Status112)
        ' σc 5 → 9 MPa: 0.60 ≤ 0.65 → OK; NN.112: 14·0.4/√(1 − 0.5556) = 8.40 ≥ 6 → OK.
        ' Tension at the edge counts 0: σc −2 → 9 gives σc,min = 0, limit 0.5 < 0.6 → NOK.
        r = clsFatigue.BendSection(0, 0, 0, 5, 9, 1, 141, 15, 30)
        Assert.Equal(enumFatStatus.Status_Fat_687_OK, r.Status687)
        Assert.Equal(8.4, r.NN112, 2)
        Assert.Equal(enumFatStatus.Status_Fat_NN112_OK, r.Status112)
        r = clsFatigue.BendSection(0, 0, 0, -2, 9, 1, 141, 15, 30)
        Assert.Equal(0.5, r.Limit, 4)
        Assert.Equal(enumFatStatus.Status_Fat_687_NOK, r.Status687)
    End Sub

    <Fact>
    Public Sub FatigueShear_WithoutStirrups_678_679()
        ' VRd,c = 0.2 MN, V 0.05 → 0.12 MN (same sign): 0.12/0.2 = 0.6 ≤ min(0.5 + 0.45·0.25, 0.9) = 0.6125 → OK.
        Dim r = clsFatigue.ShearSection(Rect(), 0.05F, 0.12F, 0.07F, 0.2F, 1, False, 1, 141.3F, 15)
        Assert.Equal(0.6125, r.Limit, 4)
        Assert.Equal(enumFatStatus.Status_FatShear_687_OK, r.StatusShear)
        Assert.Equal(0.0, r.Aswfat, 9)
        ' V −0.05 → 0.12 MN (6.79): 0.6 > 0.5 − 0.25 = 0.25 → NOK; then stirrups: cot θfat = √1 = 1,
        ' Asw,fat/s = 1·0.17/(0.81·1·141.3) = 1.4853e-3 m²/m; none provided → NOK.
        r = clsFatigue.ShearSection(Rect(), -0.05F, 0.12F, 0.17F, 0.2F, 1, False, 1, 141.3F, 15)
        Assert.Equal(enumFatStatus.Status_FatShear_687_NOK, r.StatusShear)
        Assert.Equal(1485.3, r.Aswfat * 1000000.0, 0)
        Assert.Equal(enumFatStatus.Status_FatShearRes_NOK, r.StatusRes)
    End Sub

    <Fact>
    Public Sub ShearBuffer_MaxAndMedelOverTwoLines()
        Dim b As New clsShearBuffer
        b.Save(0, 0, New clsShearBuffer.structShearResult With {.x = 0, .VEd = 0.3F, .Aswreq = 0.001F})
        b.Save(1, 0, New clsShearBuffer.structShearResult With {.x = 0, .VEd = -0.5F, .Aswreq = 0.0F})
        b.Save(0, 1, New clsShearBuffer.structShearResult With {.x = 5, .VEd = 0.1F, .Aswreq = 0.0005F})
        Dim lines As New List(Of Integer) From {0, 1}
        Dim X As New List(Of Single), Y As New List(Of Single)
        ' Max keeps the sign of the largest magnitude: section 0 → −500 kN; section 1 only line 0.
        b.GetVdMax(lines, 2, X, Y)
        Assert.Equal({0.0F, 5.0F}, X.ToArray())
        Assert.Equal({-500.0F, 100.0F}, Y.ToArray())
        X.Clear() : Y.Clear()
        b.GetVdMedel(lines, 2, X, Y)
        Assert.Equal(-100.0, Y(0), 3)
        ' Asw mean: a missing result counts 0 → section 1: (500 + 0)/2 = 250 mm²/m.
        X.Clear() : Y.Clear()
        b.GetAsvMedel(lines, 2, X, Y)
        Assert.Equal(500.0, Y(0), 2)
        Assert.Equal(250.0, Y(1), 2)
        Assert.Equal(1000.0, b.asvmax(2), 3)
    End Sub

    <Fact>
    Public Sub Getters_DoNotThrow_BeforeAnyCalculation()
        basSynolorApp.synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = basSynolorApp.synolorApp.Construction
        Dim lines As New List(Of Integer) From {0}
        Dim X As New List(Of Single), Y As New List(Of Single), fst As Single
        Dim b As clsShearBuffer = c.CurrentReinforcment.ShearBuffer
        b.GetVd(0, 5, X, Y) : b.GetVc(0, 5, X, Y) : b.GetVcpi(0, 5, X, Y) : b.GetVs(0, 5, X, Y) : b.GetAsv(0, 5, X, Y)
        b.GetVdMax(lines, 5, X, Y) : b.GetVdMedel(lines, 5, X, Y) : b.GetVcMedel(lines, 5, X, Y) : b.GetVsMedel(lines, 5, X, Y)
        b.GetAsvMax(lines, 5, X, Y) : b.GetAsvMedel(lines, 5, X, Y)
        c.Fatigue.Shear.FatAswMaxGraph(lines, 5, Y) : c.Fatigue.Shear.FatAswAverageGraph(lines, 5, Y)
        For Each k In {enumKurvaSst.eSst1, enumKurvaSst.eSst2, enumKurvaSst.eDeltaSst, enumKurvaSst.eMaxDeltaFst}
            c.Fatigue.KurvaSst = k
            c.Fatigue.GetPunkterSst(0, 5, enumEnvelope.min, fst, X, Y)
        Next
        Assert.Empty(X) : Assert.Empty(Y)
        Assert.Equal(0.0F, b.asvmax(5))
        Assert.Equal(0.0F, c.Fatigue.Shear.FatAswMaxmm2)
        Assert.Equal(141.3, c.Fatigue.GetMaxSst(), 1)
        Assert.Empty(c.Fatigue.StatusList)
        Assert.False(c.ULSShear.Valid())
        Assert.False(c.Fatigue.Valid())
    End Sub

    <Fact>
    Public Sub Recalculate_TwoLineModel_GivesShearAndFatigueResults()
        basSynolorApp.synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = basSynolorApp.synolorApp.Construction
        c.omFatigue.Value = True
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory, f As String = Nothing
        Do While dir IsNot Nothing AndAlso f Is Nothing
            If File.Exists(Path.Combine(dir, "tests", "data", "twolines.xml")) Then f = Path.Combine(dir, "tests", "data", "twolines.xml")
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Assert.True(c.ReadSectionForceFile(f))
        Assert.True(c.Valid, c.ToolTipMsg)
        Assert.True(c.ULSShear.Valid())
        Assert.True(c.Fatigue.Valid())

        ' Line 0, section 2 (support): VEd = -500 kN, no bars and no ShearDim row → ρl = 0, so
        ' VRd,c = vmin·bw·d = 0.035·k^1.5·√fck·bw·d; |VEd| > VRd,c: cot θ = 2.5 and
        ' Asw/s = 0.5/(0.9d·fywd·2.5). Line 1 has no ULS shear results.
        Dim r As clsShearBuffer.structShearResult
        Assert.True(c.ShearBuffer.TryGet(0, 2, r))
        Assert.Equal(-0.5, r.VEd, 5)
        Dim k As Double = 1 + Math.Sqrt(0.2 / r.d)
        Assert.Equal(0.035 * k ^ 1.5 * Math.Sqrt(c.ConcreteMaterial.fck) * r.bw * r.d, r.VRdc, 4)
        Assert.Equal(2.5, r.cotTeta, 4)
        Assert.Equal(0.5 / (0.9 * r.d * c.DimConcreteULS.Stirrup.fyd * 2.5), r.Aswreq, 6)
        Assert.Equal(clsShearBuffer.enumShearStatus.AswProvTooSmall, r.Status)
        Assert.False(c.ShearBuffer.TryGet(1, 2, r))
        ' A ShearDim row "Aso = 3000 mm2" for sections 1-5 (1-based) gives ρl = 0.003/(bw·d).
        Dim row As New clsShearDim
        row.SectionFrom.num = 1 : row.SectionToo.num = 5 : row.Aso.num = 0.003F
        c.CurrentReinforcment.ShearDimList.Add(row)
        c.ULSShear.Calc()
        Assert.True(c.ShearBuffer.TryGet(0, 2, r))
        Assert.Equal(0.003 / (r.bw * r.d), r.rhol, 5)
        c.CurrentReinforcment.ShearDimList.Clear()
        c.ULSShear.Calc()

        ' Fatigue, line 0, section 1, bottom (env max): cyclic M −50 → 300 kNm on zero permanent
        ' forces; λs = 1: λsΔσs = |σs,hi − σs,lo| > 141.3 MPa → NOK, and the section is marked.
        Dim fb As clsFatigue.structFatBend
        Assert.True(c.Fatigue.TryGet(0, 1, enumEnvelope.max, fb))
        Assert.True(fb.sshi > fb.sslo)
        Assert.Equal(fb.sshi - fb.sslo, fb.lds, 3)
        Assert.Equal(enumFatStatus.Status_Fat_NN106_NOK, fb.Status106)
        Assert.Equal(5, c.Fatigue.StatusList.Count)
        Assert.Contains(enumFatStatus.Status_Fat_NN106_NOK, c.Fatigue.StatusList(1))
        Assert.Empty(c.Fatigue.StatusList(3))
        ' Line 1, section 2: variable M +120 kNm sags a section whose bottom needs no bars (ULS and
        ' SLS hog there): no bottom bars → no bottom steel stress, the concrete by state I.
        Dim fb2 As clsFatigue.structFatBend
        Assert.True(c.Fatigue.TryGet(1, 2, enumEnvelope.max, fb2))
        Assert.Equal(0.0F, fb2.sshi)
        Assert.True(fb2.scmax < 5)
        Dim X As New List(Of Single), Y As New List(Of Single), fst As Single
        c.Fatigue.KurvaSst = enumKurvaSst.eDeltaSst
        c.Fatigue.GetPunkterSst(0, 5, enumEnvelope.max, fst, X, Y)
        Assert.Equal(5, Y.Count)
        Assert.Equal(fb.lds, Y(1), 3)

        ' The report carries the shear table and the three fatigue tables.
        basSynolorApp.synolorApp.Doc.Clear()
        c.WriteReport()
        Dim text As String = String.Join(vbLf, basSynolorApp.synolorApp.Doc.Pages.SelectMany(Function(p) p).Select(Function(d) d.Text))
        Assert.Contains("ULS, Shear design, 6.2.2 and 6.2.3", text)
        Assert.Contains("Fatigue, reinforcement 6.8.5", text)
        Assert.Contains("Section 2 NOK: Reinforcement 6.8.5", text)
    End Sub

End Class
