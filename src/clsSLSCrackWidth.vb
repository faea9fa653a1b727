Imports System.Math

''' <summary>SLS crack width (7.3.4): per face the least As with wk ≤ wkmax.</summary>
Public Class clsSLSCrackWidth
    Public Force As New clsSectionForce_bas(enumSectionForceType.SLSCrackWidth)
    Public AsCalc As New clsAsCalc(True)
    ''' <summary>Effective creep coefficient φeff.</summary>
    Public Fieff As New clsFlyttal(0, 5, "0.00", 0)
    ''' <summary>
    ''' Holds the per-face detail (k1, kt, srmax, Mcr, σs, εsm−εcm, wk, status) that Report reads
    ''' back with "LOAD".
    ''' </summary>
    Public Buffer As New clsRsprikBuffer
    ''' <summary>
    ''' kt of the mean-strain expression in Wk.
    ''' </summary>
    Public Const kt As Single = 0.4F
    Private m_fSaved As Single = Single.NaN

    ''' <summary>Crack-width result of one face.</summary>
    Public Class WkResult
        Public k1, SRM, MSPRIK, SST, esmecm, WK, xn, d As Single
        Public nBars, Layers As Integer
        Public Status As enumSLSStatusCode
    End Class

    Public Function Valid() As Boolean
        ' Unlike the guard in Calc, this also requires stored results, so it is False until Calc
        ' has saved at least one face.
        Return synolorApp.Construction.omSLSCrackWidth.Value And Force.Valid() And AsCalc.Count > 0
    End Function

    ''' <summary>Crack-width design of every line in Lines.SLSBending.</summary>
    Public Sub Calc()
        ' Both stores are cleared before the guard, so a disabled check leaves them empty.
        AsCalc.Clear()
        Buffer.clear()
        If Not synolorApp.Construction.omSLSCrackWidth.Value Or Not Force.Valid() Then Return
        Dim C As clsConcreteDesigner = synolorApp.Construction
        C.DimConcreteULS.Refresh()
        ' Non-beam paths count as slab, which changes the bars per layer used in Wk.
        Dim bSlab As Boolean = Not C.Geometry.path.omBalk
        Dim NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax As Single
        For Each line In C.CurrentReinforcment.Lines.SLSBending
            For i = 0 To clsULSBending.SectionCount(Force, line) - 1
                Dim sc As clsSectionCalc = clsSectionCalc.Load(line, i)
                Force.GetDimMd(line, i, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax)
                For Each env In clsAsCalc.Envs
                    Dim M As Single = If(env = enumEnvelope.min, MEdmin, MEdmax)
                    Dim N As Single = If(env = enumEnvelope.min, NEdmin, NEdmax)
                    Dim opp As enumEnvelope = If(env = enumEnvelope.min, enumEnvelope.max, enumEnvelope.min)
                    ' Opposite-face steel comes from the ULS bending result, converted from mm² to
                    ' m², e.g. 1257 → 0.001257.
                    Dim AsOpp As Single = C.ULSBending.AsCalc.GetAsmm2(line, i, opp) / 1000000.0F
                    Dim w As WkResult = Nothing
                    Dim r As clsAsCalc.Result = CalcFace(sc, env, M, N, AsOpp, C.DimConcreteULS, C.DimConcreteSLS, C.ConcreteMaterial, Fieff.num, bSlab, w)
                    AsCalc.Save(line, i, env, r)
                    ' CalcFace assigns w before any early return, so w is set here on every path.
                    Buffer.DataAccess(line, i, CInt(env), w.k1, kt, w.SRM, w.MSPRIK, w.SST, w.esmecm, w.WK, w.Status, "SAVE")
                Next
            Next
        Next
    End Sub

    ''' <summary>Crack-width As of face env for M [MNm], N [MN]: bisection on As ∈ [1e−7, 0.04 Ac].</summary>
    Public Shared Function CalcFace(sc As clsSectionCalc, env As enumEnvelope, M As Single, N As Single, AsOpp As Single,
            uls As clsSectionConcreteULS, sls As clsSectionConcreteSLS, mat As clsConcreteMaterial,
            fieff As Single, bSlab As Boolean, ByRef w As WkResult) As clsAsCalc.Result
        Dim bBottomT As Boolean = (env = enumEnvelope.max)
        Dim bar As clsRebar_bas = uls.Bar(env)
        Dim r As New clsAsCalc.Result With {.MEd = M, .NEd = N, .fi = bar.fi}
        ' w is created first so that every early return still hands back k1 and a status.
        w = New WkResult With {.k1 = K1Of(bar), .Status = enumSLSStatusCode.Ok}
        Dim Mc As Single = M + N * sc.nexc
        Dim Mface As Single = If(bBottomT, Mc, -Mc)
        Dim wkmax As Single = If(bBottomT, sls.wkmaxbottom, sls.wkmaxtop)
        Dim zeta As Single = If(bBottomT, sls.Zetabottom, sls.Zetatop)
        ' A non-positive ζ is replaced by 1 so that fctm/ζ stays finite.
        If zeta <= 0 Then zeta = 1
        If sc.h <= 0 Or sc.A <= 0 Or sc.I <= 0 Or bar.fi <= 0 Or wkmax <= 0 Then
            w.Status = enumSLSStatusCode.SectionError : r.Status = w.Status : Return r
        End If
        Dim yT As Single = If(bBottomT, sc.h - sc.zc, sc.zc)
        ' Cracking moment: the moment at which the tension edge reaches fctm/ζ under N, e.g. b =
        ' 1, h = 0.5, I = 0.0104, yT = 0.25, N = 0 and fctm = 2.9 give 0.121 MNm.
        w.MSPRIK = (mat.fctm / zeta - N / sc.A) * sc.I / yT
        ' With no tension from the moment and no axial tension, As_ stays 0 and the status stays
        ' Ok.
        If Mface <= 0 And N <= 0 Then r.Status = w.Status : Return r
        Dim sT, sB As Single
        sc.StateI(N, Mc, sT, sB)
        If If(bBottomT, sB, sT) <= mat.fctm / zeta Then
            w.Status = enumSLSStatusCode.Uncracked : r.Status = w.Status : Return r
        End If
        Dim Ec As Single = mat.Ecm / (1 + fieff)
        Dim Amax As Single = 0.04F * sc.A
        ' VB lambdas cannot use a ByRef parameter, so the lambda captures a local copy of the same
        ' object; each f call refills w's fields.
        Dim wr As WkResult = w
        Dim f As Func(Of Single, Single) = Function(x) Wk(sc, bBottomT, x, N, Mc, AsOpp, uls, mat, Ec, bSlab, wr)
        Dim lo As Single = 0.0000001F, hi As Single = Amax
        ' If even 4 % of Ac is too little, hi stays at Amax and the status becomes NoSolution.
        If f(hi) > wkmax Then
            w.Status = enumSLSStatusCode.NoSolution
        ElseIf f(lo) <= wkmax Then
            hi = lo
        Else
            ' Bisection keeps f(lo) > wkmax and f(hi) ≤ wkmax, taking wk to fall as As grows; 50
            ' halvings narrow the interval by 2^50.
            For it = 1 To 50
                Dim am As Single = (lo + hi) / 2
                If f(am) > wkmax Then lo = am Else hi = am
            Next
        End If
        ' Re-evaluating at hi leaves w describing the returned As, not the last midpoint tried.
        f(hi)
        ' The layer check runs only when no other failure was found.
        If w.Status = enumSLSStatusCode.Ok And w.Layers > uls.Section.MaxLayers Then w.Status = enumSLSStatusCode.ToManyLayers
        r.As_ = hi : r.d = w.d : r.nBars = w.nBars : r.Layers = w.Layers
        ' x/d is 0 when d is not positive.
        r.xd = If(w.d > 0, w.xn / w.d, 0)
        r.Status = w.Status
        Return r
    End Function

    ''' <summary>wk [m] for As [m²] at face T (7.8-7.11); fills w.</summary>
    Public Shared Function Wk(sc As clsSectionCalc, bBottomT As Boolean, As_ As Single, N As Single, Mc As Single, AsOpp As Single,
            uls As clsSectionConcreteULS, mat As clsConcreteMaterial, Ec As Single, bSlab As Boolean, w As WkResult) As Single
        Dim bar As clsRebar_bas = uls.Bar(If(bBottomT, enumEnvelope.max, enumEnvelope.min))
        Dim opp As clsRebar_bas = uls.Bar(If(bBottomT, enumEnvelope.min, enumEnvelope.max))
        Dim sec As clsDesignSection = uls.Section
        Dim fiw As Single = uls.FiW()
        ' Cover(True) belongs to the top face, the same convention FaceA uses.
        Dim cT As Single = sec.Cover(Not bBottomT)
        w.nBars = clsSectionCalc.NoOfBars(As_, bar.fi)
        ' Turns the bar count into layers and gives the distance from the face to the bar
        ' centroid.
        Dim a As Single = clsSectionCalc.BarCentre(cT, fiw, bar.fi, w.nBars, sec.BarsPerLayer(Not bBottomT, bSlab), sec.Gap(bar.fi), w.Layers)
        ' Opposite bars are placed as a single layer at cover + stirrup + half bar.
        Dim aOpp As Single = sec.Cover(bBottomT) + fiw + opp.fi / 2
        w.d = sc.h - a
        Dim xn, ssT, ssB, scT, scB As Single
        Dim ok As Boolean
        ' StateII takes top steel before bottom steel, so the trial As goes into the tension-face
        ' slot.
        If bBottomT Then
            ok = sc.StateII(N, Mc, AsOpp, aOpp, As_, a, Ec, bar.Es, xn, ssT, ssB, scT, scB)
        Else
            ok = sc.StateII(N, Mc, As_, a, AsOpp, aOpp, Ec, bar.Es, xn, ssT, ssB, scT, scB)
        End If
        w.xn = xn
        Dim ss As Single = If(bBottomT, ssB, ssT), sOpp As Single = If(bBottomT, ssT, ssB)
        w.SST = ss
        If Not ok Then
            ' With no equilibrium, 1 m is returned as wk, which exceeds any wkmax, so the
            ' bisection treats this As as failing.
            w.SRM = 0 : w.esmecm = 0 : w.WK = 1 : Return 1
        End If
        If ss <= 0 Then
            w.SRM = 0 : w.esmecm = 0 : w.WK = 0 : Return 0
        End If
        ' hc,ef = min(2.5(h − d), h/2), further limited to (h − x)/3 when a compression zone
        ' exists.
        Dim hcef As Single = Min(2.5F * (sc.h - w.d), sc.h / 2)
        Dim k2 As Single = 0.5F
        If xn > 0 Then
            hcef = Min(hcef, (sc.h - xn) / 3)
        Else
            ' xn = 0 comes from StateII's branch with both edges in tension; stresses stand in for
            ' strains, e.g. σs = 200 and σopp = 100 give k2 = 0.75, and σopp ≤ 0 gives 0.5.
            Dim e1 As Single = Max(ss, sOpp), e2 As Single = Max(0, Min(ss, sOpp))
            If e1 > 0 Then k2 = (e1 + e2) / (2 * e1)
        End If
        ' ρp,eff uses the section width at the tension edge.
        Dim rho As Single = As_ / (sc.EdgeWidth(Not bBottomT) * hcef)
        Dim c As Single = cT + fiw
        w.k1 = K1Of(bar)
        ' Example: c = 0.045, k1 = 0.8, k2 = 0.5, φ = 0.016 and ρ = 0.02 give sr,max = 0.153 +
        ' 0.136 = 0.289 m.
        w.SRM = 3.4F * c + 0.425F * w.k1 * k2 * bar.fi / rho
        Dim ae As Single = bar.Es / mat.Ecm
        ' Uses Ecm, not the creep-reduced Ec; for example σs = 250, fctm = 2.9, ρ = 0.02 and Es =
        ' 200000 give 0.000925, above the floor of 0.00075, so wk ≈ 0.27 mm.
        w.esmecm = Max((ss - kt * mat.fctm / rho * (1 + ae * rho)) / bar.Es, 0.6F * ss / bar.Es)
        w.WK = w.SRM * w.esmecm
        Return w.WK
    End Function

    ''' <summary>k1 of EC2 7.3.4(3): 0.8 ribbed, 1.6 plain (SS260S).</summary>
    Private Shared Function K1Of(bar As clsRebar_bas) As Single
        ' An exact, case-sensitive match on the description; any other bar gets 0.8.
        Return If(bar.Desc = "SS260S", 1.6F, 0.8F)
    End Function

    ''' <summary>Crack-width table.</summary>
    Public Sub Report(lines As List(Of Integer), NoOfSections As Integer)
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        Dim sls As clsSectionConcreteSLS = synolorApp.Construction.DimConcreteSLS
        Dim uls As clsSectionConcreteULS = synolorApp.Construction.DimConcreteULS
        Dim doc As clsDoc = synolorApp.Doc
        doc.AddRows(2)
        doc.AddText(If(sv, "SLS, Sprickbredd, 7.3.4....@", "SLS, Crack width, 7.3.4....@"))
        doc.AddWrite(New String() {"A", "T50", "F4.2", "A", "F4.2"}, New Object() {If(sv, "k1 ök / uk", "k1 top / bottom"), K1Of(uls.AsTop), " / ", K1Of(uls.AsBottom)})
        doc.AddWrite(New String() {"A", "T50", "F5.2"}, New Object() {"kt", kt})
        Dim head1 As String = If(sv, "Linj Sn Kant", "Line Sec Edg") & "     MEd     NEd     As    Mcr sig,s srmx   esm   wk wkmx  St"
        Dim head2 As String = If(sv, "  nr nr     ", "  no  no    ") & "     kNm      kN    mm2    kNm   MPa   mm  o/oo   mm   mm    "
        Dim edges As String() = If(sv, New String() {"Ök ", "Uk "}, New String() {"Top", "Bot"})
        Dim r As clsAsCalc.Result = Nothing
        Dim k1, ktv, SRM, MSPRIK, SST, esmecm, WK As Single
        Dim st As enumSLSStatusCode
        doc.BeginTable(5)
        For Each line In lines
            For i = 0 To NoOfSections - 1
                If Not synolorApp.Construction.Reportstd.omUtSnitt(i) Then Continue For
                For Each env In clsAsCalc.Envs
                    If Not AsCalc.TryGet(line, i, env, r) Then Continue For
                    Buffer.DataAccess(line, i, CInt(env), k1, ktv, SRM, MSPRIK, SST, esmecm, WK, st, "LOAD")
                    If doc.PrintHeading(1) Then
                        doc.AddRows(1) : doc.AddText(head1) : doc.AddText(head2)
                    End If
                    ' min pairs with the top face limit and max with the bottom limit.
                    Dim wkmax As Single = If(env = enumEnvelope.min, sls.wkmaxtop, sls.wkmaxbottom)
                    Dim szSt As String = AsCalc.StatusCode(st)
                    ' Scaling prints As in mm², Mcr in kNm, srmax in mm, εsm−εcm in per mille, and
                    ' wk and wkmax in mm.
                    doc.AddWrite(New String() {"A", "I4", "1X", "A", "F8.1", "F8.1", "I7", "F7.1", "F6.1", "I5", "F6.3", "F5.2", "F5.2", "1X", "A"},
                        New Object() {clsLines.desc4(line), i + 1, edges(CInt(env)), r.MEd * 1000, r.NEd * 1000, r.As_ * 1000000.0F,
                                      MSPRIK * 1000, SST, SRM * 1000, esmecm * 1000, WK * 1000, wkmax * 1000, szSt})
                Next
            Next
        Next
        doc.EndTable()
        doc.AddText(If(sv, "OK = wk <= wkmax, UNC = osprucket, NOS = ingen lösning inom 0.04 Ac, SEC = tvärsnittsfel",
                       "OK = wk <= wkmax, UNC = uncracked, NOS = no solution within 0.04 Ac, SEC = section error"))
        doc.AddText(If(sv, "LAY = för många lager", "LAY = too many layers"))
    End Sub

#Region "Indata"
    Public Sub SetIndataParam()
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Fieff_CrackWidth, Fieff.num, 0, 0)
        m_fSaved = Fieff.num
    End Sub

    Public Sub GetIndataParam()
        If synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eParam_Fieff_CrackWidth, 0, 0) Then Fieff.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Fieff_CrackWidth, 0, 0)
        m_fSaved = Fieff.num
    End Sub

    ''' <summary>True (and written) when φeff changed.</summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        Fieff.Modifierad()
        If Fieff.num = m_fSaved Then Return False
        SetIndataParam()
        Return True
    End Function
#End Region
End Class
