''' <summary>ULS shear and fatigue against hand calculations.</summary>
Public Class CalcShearFatigueTests

    ' bw 0.4, d 0.9, Ac 0.4, Asl 0.003; C30/37 fcd = 0.85·30/1.5 = 17; fywd = 500/1.15 = 434.78
    Private Shared Function Rect() As clsULSShear.structShearInput
        Dim inp As New clsULSShear.structShearInput
        inp.bw = 0.4F : inp.d = 0.9F : inp.Ac = 0.4F : inp.Asl = 0.003F
        inp.fck = 30 : inp.gammaC = 1.5F : inp.fcd = 17 : inp.fywd = 500 / 1.15F
        ' AlfaDeg 90 means vertical stirrups; provided stirrups and θ stay at their defaults
        ' unless a test sets them.
        inp.AlfaDeg = 90
        Return inp
    End Function

    <Fact>
    Public Sub VRdc_WithoutAndWithAxialForce()
        ' k = 1 + √(0.2/0.9) = 1.4714; ρl = 0.003/0.36 = 0.008333; 25^(1/3) = 2.9240
        ' vRd,c = 0.18/1.5·1.4714·2.9240 = 0.51629 (vmin 0.3422); ·0.36 = 0.18587
        Dim rho, scp As Single
        ' rho and scp receive ρl and σcp; without axial force vmin = 0.3422 is below 0.51629, so
        ' the formula value governs.
        Assert.Equal(0.18587, clsULSShear.VRdc(Rect(), 0, rho, scp), 4)
        Assert.Equal(0.008333, rho, 5)
        ' N = −1: σcp = min(1/0.4, 0.2·17) = 2.5; (0.51629 + 0.15·2.5)·0.36 = 0.32087
        Assert.Equal(0.32087, clsULSShear.VRdc(Rect(), -1.0F, rho, scp), 4)
        Assert.Equal(2.5, scp, 4)
        ' N = 0.4: σcp = −1; (0.51629 − 0.15)·0.36 = 0.13187 (vmin: 0.0692)
        Assert.Equal(0.13187, clsULSShear.VRdc(Rect(), 0.4F), 4)
        ' Both branches negative → 0
        Assert.Equal(0.0, clsULSShear.VRdc(Rect(), 5.0F), 6)
    End Sub

    <Fact>
    Public Sub Stirrups_CotThetaAndAsw_AndProvidedVRds()
        ' V' = 1.3 − 0.1 = 1.2; z = 0.81, ν = 0.528; bw z ν fcd = 2.90822; r = 2.90822/1.2 = 2.42352
        ' cot θ = (r + √(r² − 4))/2 = 1.89613; Asw/s = 1.2/(0.81·434.78·1.89613) = 1797 mm²/m
        ' θ = 30°: VRd,s = 0.002·0.81·434.78·1.7321 = 1.21997 < VRd,max 2.90822·1.7321/4 = 1.25930
        Dim inp = Rect()
        ' AswProv = 0.002 m²/m is 2000 mm²/m, with the provided strut angle at 30°.
        inp.AswProv = 0.002F : inp.TetaProvDeg = 30
        ' The fourth argument is subtracted from the shear, giving V' = 1.3 − 0.1 = 1.2 for the
        ' design.
        Dim r = clsULSShear.ShearSection(inp, 0, 1.3F, 0.1F)
        ' cot θ solves bw z ν fcd/(cot θ + tan θ) = V', a quadratic in cot θ with r = 2.42352.
        Assert.Equal(1.89613, r.cotTeta, 3)
        Assert.Equal(1797.0, r.Aswreq * 1000000.0, 0)
        Assert.Equal(1.21997, r.VRds, 3)
        ' At 30° the provided stirrups give 1.21997 ≥ 1.2 and stay below VRd,max, so the status is
        ' Ok.
        Assert.Equal(clsShearBuffer.enumShearStatus.Ok, r.Status)
        ' θ = 45°: VRd,s = 0.002·0.81·434.78 = 0.70435 < 1.2, though 2000 ≥ 1797 mm²/m
        inp.TetaProvDeg = 45
        ' The status follows capacity, not area: at 45° 2000 mm²/m gives only 0.70435 against 1.2.
        Assert.Equal(clsShearBuffer.enumShearStatus.AswProvTooSmall, clsULSShear.ShearSection(inp, 0, 1.3F, 0.1F).Status)
        ' Rect() provides no stirrups at all, so any shear needing them is reported as too small.
        Assert.Equal(clsShearBuffer.enumShearStatus.AswProvTooSmall, clsULSShear.ShearSection(Rect(), 0, 1.2F, 0).Status)
        ' α = 45°: VRd,max(2.5) = 2.90822·3.5/7.25 = 1.40397 ≥ 1.2; Asw/s = 1.2/(0.81·434.78·3.5·sin 45°) = 1376.8
        inp = Rect() : inp.AlfaDeg = 45
        ' With α = 45° cot θ stays at its upper limit 2.5, because VRd,max(2.5) = 1.40397 already
        ' covers 1.2.
        r = clsULSShear.ShearSection(inp, 0, 1.2F, 0)
        Assert.Equal(2.5, r.cotTeta, 4)
        Assert.Equal(1376.8, r.Aswreq * 1000000.0, 0)
        ' 0.15 is below VRd,c = 0.18587, so no stirrups are needed and cot θ remains 2.5.
        r = clsULSShear.ShearSection(Rect(), 0, 0.15F, 0)
        Assert.Equal(0.0, r.Aswreq, 9)
        Assert.Equal(2.5, r.cotTeta, 4)
    End Sub

    <Fact>
    Public Sub VRdmaxExceeded()
        ' VRd,max(1) = 2.90822/2 = 1.45411 < 1.6 → MAX; Asw/s = 1.6/(0.81·434.78) = 4543.2
        Dim r = clsULSShear.ShearSection(Rect(), 0, -1.6F, 0)
        Assert.Equal(clsShearBuffer.enumShearStatus.VRdmaxExceeded, r.Status)
        ' A negative VEd counts by its size; even at the smallest cot θ = 1 VRd,max is 1.45411 <
        ' 1.6, and Aswreq is still given at cot θ = 1.
        Assert.Equal(1.0, r.cotTeta, 6)
        Assert.Equal(1.45411, r.VRdmax, 4)
        Assert.Equal(4543.2, r.Aswreq * 1000000.0, 0)
        Assert.Equal("MAX", clsULSShear.StatusCode(r.Status))
    End Sub

    <Fact>
    Public Sub Fatigue_SteelAgainstDeltaFst()
        ' 162.5/1.15 = 141.30
        Dim allowed As Single = New clsRebar_bas().DeltaFst(1000000.0F)
        Assert.Equal(141.3, allowed, 1)
        ' λs = 1.1: 1.1·(160 − 40) = 132 ≤ 141.3
        Dim r = clsFatigue.BendSection(0, 40, 160, 0, 0, 1.1F, allowed, 15, 30)
        Assert.Equal(120.0, r.dss, 3)
        Assert.Equal(132.0, r.lds, 3)
        Assert.Equal(enumFatStatus.Status_Fat_NN106_OK, r.Status106)
        ' 1.1·140 = 154 > 141.3
        r = clsFatigue.BendSection(0, 40, 180, 0, 0, 1.1F, allowed, 15, 30)
        Assert.Equal(enumFatStatus.Status_Fat_NN106_NOK, r.Status106)
        ' N = 1e5: 10^(log 162.5 + 0.2)/1.15 = 223.95
        Assert.Equal(223.95, New clsRebar_bas().DeltaFst(100000.0F), 1)
    End Sub

    <Fact>
    Public Sub Fatigue_Concrete677_AndNN112()
        ' 12/15 = 0.80 > min(0.5 + 0.45·5/15, 0.9) = 0.65
        Dim r = clsFatigue.BendSection(0, 0, 0, 5, 12, 1, 141, 15, 30)
        Assert.Equal(0.8, r.Ratio, 4)
        Assert.Equal(0.65, r.Limit, 4)
        Assert.Equal(enumFatStatus.Status_Fat_687_NOK, r.Status687)
        ' R = 0.3333/0.8 = 0.4167; 14·0.2/√0.5833 = 3.666 < 6
        Assert.Equal(3.666, r.NN112, 2)
        Assert.Equal(enumFatStatus.Status_Fat_NN112_NOK, r.Status112)
        ' 9/15 = 0.60 ≤ 0.65; 14·0.4/√(1 − 0.5556) = 8.40 ≥ 6; σc −2 → 0: limit 0.5 < 0.6
        r = clsFatigue.BendSection(0, 0, 0, 5, 9, 1, 141, 15, 30)
        Assert.Equal(enumFatStatus.Status_Fat_687_OK, r.Status687)
        Assert.Equal(8.4, r.NN112, 2)
        Assert.Equal(enumFatStatus.Status_Fat_NN112_OK, r.Status112)
        ' A compressive minimum of −2 counts as 0, so the limit drops to 0.5 and the ratio 0.6
        ' fails.
        r = clsFatigue.BendSection(0, 0, 0, -2, 9, 1, 141, 15, 30)
        Assert.Equal(0.5, r.Limit, 4)
        Assert.Equal(enumFatStatus.Status_Fat_687_NOK, r.Status687)
    End Sub

    <Fact>
    Public Sub FatigueShear_WithoutStirrups_678_679()
        ' 0.12/0.2 = 0.6 ≤ min(0.5 + 0.45·0.25, 0.9) = 0.6125
        Dim r = clsFatigue.ShearSection(Rect(), 0.05F, 0.12F, 0.07F, 0.2F, 1, False, 1, 141.3F, 15)
        Assert.Equal(0.6125, r.Limit, 4)
        Assert.Equal(enumFatStatus.Status_FatShear_687_OK, r.StatusShear)
        Assert.Equal(0.0, r.Aswfat, 9)
        ' (6.79): 0.6 > 0.5 − 0.25; Asw,fat/s = 0.17/(0.81·1·141.3) = 1485.3 mm²/m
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
        b.GetVdMax(lines, 2, X, Y)
        Assert.Equal({0.0F, 5.0F}, X.ToArray())
        Assert.Equal({-500.0F, 100.0F}, Y.ToArray())
        X.Clear() : Y.Clear()
        b.GetVdMedel(lines, 2, X, Y)
        Assert.Equal(-100.0, Y(0), 3)
        ' (500 + 0)/2 = 250
        X.Clear() : Y.Clear()
        ' Here the average divides by both lines at each section: section 0 (1000 + 0)/2 = 500,
        ' section 1 (500 + 0)/2 = 250.
        b.GetAsvMedel(lines, 2, X, Y)
        Assert.Equal(500.0, Y(0), 2)
        Assert.Equal(250.0, Y(1), 2)
        Assert.Equal(1000.0, b.asvmax(2), 3)
    End Sub

    <Fact>
    Public Sub Recalculate_TwoLineModel_GivesShearAndFatigueResults()
        ' The two-line model is read from ModelIOTests with the flag set, and the test expects it
        ' to be computed and valid.
        Dim c = ModelIOTests.ReadTwoLines(True)
        Assert.True(c.Valid, c.ToolTipMsg)
        Assert.True(c.ULSShear.Valid())
        Assert.True(c.Fatigue.Valid())

        ' Line 0, section 2: ρl = 0 → VRd,c = 0.035·k^1.5·√fck·bw·d; Asw/s = 0.5/(0.9d·fywd·2.5)
        Dim r As clsShearBuffer.structShearResult
        Assert.True(c.ShearBuffer.TryGet(0, 2, r))
        Assert.Equal(-0.5, r.VEd, 5)
        ' With ρl = 0 the expected VRd,c is the vmin formula, using k from the d stored in the
        ' result.
        Dim k As Double = 1 + Math.Sqrt(0.2 / r.d)
        Assert.Equal(0.035 * k ^ 1.5 * Math.Sqrt(c.ConcreteMaterial.fck) * r.bw * r.d, r.VRdc, 4)
        Assert.Equal(2.5, r.cotTeta, 4)
        Assert.Equal(0.5 / (0.9 * r.d * c.DimConcreteULS.Stirrup.fyd * 2.5), r.Aswreq, 6)
        Assert.Equal(clsShearBuffer.enumShearStatus.AswProvTooSmall, r.Status)
        Assert.False(c.ShearBuffer.TryGet(1, 2, r))
        ' ShearDim Aso row: ρl = 0.003/(bw·d)
        Dim row As New clsShearDim
        ' An Aso row over sections 1 to 5 supplies ρl; it is removed and Calc rerun so the later
        ' checks see the model as read.
        row.SectionFrom.num = 1 : row.SectionToo.num = 5 : row.Aso.num = 0.003F
        c.CurrentReinforcment.ShearDimList.Add(row)
        c.ULSShear.Calc()
        Assert.True(c.ShearBuffer.TryGet(0, 2, r))
        Assert.Equal(0.003 / (r.bw * r.d), r.rhol, 5)
        c.CurrentReinforcment.ShearDimList.Clear()
        c.ULSShear.Calc()

        ' Line 0, section 1, bottom: λs = 1, |σs,hi − σs,lo| > 141.3
        Dim fb As clsFatigue.structFatBend
        Assert.True(c.Fatigue.TryGet(0, 1, enumEnvelope.max, fb))
        Assert.True(fb.sshi > fb.sslo)
        Assert.Equal(fb.sshi - fb.sslo, fb.lds, 3)
        Assert.Equal(enumFatStatus.Status_Fat_NN106_NOK, fb.Status106)
        ' StatusList holds one list per section: section 1 has the steel failure and section 3
        ' none.
        Assert.Equal(5, c.Fatigue.StatusList.Count)
        Assert.Contains(enumFatStatus.Status_Fat_NN106_NOK, c.Fatigue.StatusList(1))
        Assert.Empty(c.Fatigue.StatusList(3))
        ' Line 1, section 2: no bottom bars → no steel stress, concrete by state I
        Dim fb2 As clsFatigue.structFatBend
        Assert.True(c.Fatigue.TryGet(1, 2, enumEnvelope.max, fb2))
        Assert.Equal(0.0F, fb2.sshi)
        Assert.True(fb2.scmax < 5)
        Dim X As New List(Of Single), Y As New List(Of Single), fst As Single
        ' eDeltaSst selects the Δσs curve, so the point at section 1 must equal that section's
        ' λs·Δσs.
        c.Fatigue.KurvaSst = enumKurvaSst.eDeltaSst
        c.Fatigue.GetPunkterSst(0, 5, enumEnvelope.max, fst, X, Y)
        Assert.Equal(5, Y.Count)
        Assert.Equal(fb.lds, Y(1), 3)

        ' The shared report document is cleared so the full report's text is searched alone.
        basSynolorApp.synolorApp.Doc.Clear()
        c.WriteReport()
        Dim text As String = String.Join(vbLf, basSynolorApp.synolorApp.Doc.Pages.SelectMany(Function(p) p).Select(Function(d) d.Text))
        Assert.Contains("ULS, Shear design, 6.2.2 and 6.2.3", text)
        Assert.Contains("Fatigue, reinforcement 6.8.5", text)
        Assert.Contains("Section 2 NOK: Reinforcement 6.8.5", text)
    End Sub

End Class
