''' <summary>Fatigue checks, EN 1992-1-1 6.8 (steel 6.8.5, concrete and shear 6.8.7); forces in MN.</summary>
Public Class clsFatigue

    ''' <summary>
    ''' Calc needs the permanent and cyclic holders for a section; a missing variable holder adds
    ''' zero forces.
    ''' </summary>
    Public PermBending As New clsSectionForce_bas(enumSectionForceType.FatPermBend)
    Public VarBending As New clsSectionForce_bas(enumSectionForceType.FatVarBend)
    Public CyclicBending As New clsSectionForce_bas(enumSectionForceType.FatCyclicBend)
    Public PermShear As New clsSectionForce_bas(enumSectionForceType.FatPermShear)
    Public VarShear As New clsSectionForce_bas(enumSectionForceType.FatVarShear)
    Public CyclicShear As New clsSectionForce_bas(enumSectionForceType.FatCyclicShear)

    ''' <summary>λs for every section.</summary>
    Public Lambda_s_span As New clsFlyttal(0, 5, "0.00", 1.0)
    ''' <summary>Number of cycles N for ΔσRsk(N).</summary>
    Public NoOfCycles As New clsFlyttal(1, 1000000000.0, "0", 1000000.0)
    ''' <summary>Curve of GetPunkterSst.</summary>
    Public Property KurvaSst As enumKurvaSst
    ''' <summary>
    ''' One governing shear result per (line, section), picked from the two envelopes by CalcShear.
    ''' </summary>
    Public Shear As New clsFatigueShear

    ''' <summary>NOK statuses per section.</summary>
    Public StatusList As New List(Of List(Of enumFatStatus))

    ''' <summary>Bending result [MPa]; steel face top for env min, concrete edge opposite.</summary>
    Public Structure structFatBend
        Public x As Single
        Public sslo As Single
        Public sshi As Single
        ''' <summary>
        ''' Steel stress range |sshi − sslo|, so the order of the two cyclic states does not matter.
        ''' </summary>
        Public dss As Single
        ''' <summary>
        ''' λs times dss, compared with Allowed for Status106.
        ''' </summary>
        Public lds As Single
        Public Allowed As Single
        Public scmin As Single
        Public scmax As Single
        ''' <summary>
        ''' scmax/fcdfat from Check677; Limit is the matching bound.
        ''' </summary>
        Public Ratio As Single
        Public Limit As Single
        ''' <summary>
        ''' Value from CheckNN112; 99 when the edge has no compression.
        ''' </summary>
        Public NN112 As Single
        Public Status106 As enumFatStatus
        Public Status687 As enumFatStatus
        Public Status112 As enumFatStatus
    End Structure

    ''' <summary>
    ''' Key of m_Bend; as a structure it compares by its three fields, so the same line, section and
    ''' envelope always reach the same entry.
    ''' </summary>
    Private Structure FatKey
        Dim Line As Integer
        Dim Section As Integer
        Dim Env As enumEnvelope
    End Structure

    ''' <summary>
    ''' Up to two entries per (line, section), one per envelope; a section lacking permanent or
    ''' cyclic bending forces has none.
    ''' </summary>
    Private m_Bend As New Dictionary(Of FatKey, structFatBend)

    Public Function TryGet(line As Integer, section As Integer, env As enumEnvelope, ByRef r As structFatBend) As Boolean
        Return m_Bend.TryGetValue(New FatKey With {.Line = line, .Section = section, .Env = env}, r)
    End Function

    Public Function Valid() As Boolean
        ' Needs the fatigue option, valid permanent and cyclic bending holders and at least one
        ' stored result, so it is False right after a Calc that found nothing.
        Return synolorApp.Construction.omFatigue.Value And PermBending.Valid() And CyclicBending.Valid() And (m_Bend.Count > 0 Or Shear.Count > 0)
    End Function

    ''' <summary>ΔσRsk(N)/γs,fat [MPa].</summary>
    Public Function DeltaFst() As Single
        ' Uses a newly created rebar object, so the value depends only on N; Calc uses the actual
        ' top and bottom steel instead.
        Return New clsRebar_bas().DeltaFst(NoOfCycles.num)
    End Function

#Region "Input file"
    Public Function Modifierad_SetIndataParam() As Boolean
        ' Or evaluates both operands, so both fields are asked whether they changed before the
        ' parameters are written back.
        Dim b As Boolean = Lambda_s_span.Modifierad() Or NoOfCycles.Modifierad()
        If b Then SetIndataParam()
        Return b
    End Function
    Public Sub SetIndataParam()
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_LambdaS, Lambda_s_span.num, 0, 0)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_NoOfCycles, NoOfCycles.num, 0, 0)
    End Sub
    Public Sub GetIndataParam()
        ' Each value is replaced only when the input file defines it; otherwise the field keeps
        ' its current value.
        If synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eParam_LambdaS, 0, 0) Then Lambda_s_span.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_LambdaS, 0, 0)
        If synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eParam_NoOfCycles, 0, 0) Then NoOfCycles.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_NoOfCycles, 0, 0)
    End Sub
#End Region

#Region "Curves"
    ''' <summary>Points of curve KurvaSst per section [MPa].</summary>
    Public Sub GetPunkterSst(line As Integer, NoOfSections As Integer, env As enumEnvelope, ByRef FatSst As Single, X As List(Of Single), Y As List(Of Single))
        ' Set even when no section has a result, giving the curve a reference level.
        FatSst = DeltaFst()
        Dim r As structFatBend
        For i = 0 To NoOfSections - 1
            ' Sections without a result are skipped, so X and Y stay the same length but may hold
            ' fewer than NoOfSections points.
            If TryGet(line, i, env, r) Then
                X.Add(r.x)
                Select Case KurvaSst
                    ' Negative steel stresses are plotted as 0.
                    Case enumKurvaSst.eSst1 : Y.Add(Math.Max(r.sslo, 0))
                    Case enumKurvaSst.eSst2 : Y.Add(Math.Max(r.sshi, 0))
                    Case enumKurvaSst.eDeltaSst : Y.Add(r.lds)
                    Case Else : Y.Add(r.Allowed)
                End Select
            End If
        Next
    End Sub

    ''' <summary>Largest stress of the curves [MPa], at least 1.</summary>
    Public Function GetMaxSst() As Single
        ' Starts from at least 1 so the result is never zero, even with no results.
        Dim m As Single = Math.Max(1, DeltaFst())
        For Each r In m_Bend.Values
            m = Math.Max(m, Math.Max(Math.Max(r.sslo, r.sshi), Math.Max(r.lds, r.Allowed)))
        Next
        Return m
    End Function
#End Region

#Region "Checks"
    ''' <summary>Concrete in compression (6.77), compression +.</summary>
    Public Shared Function Check677(scmin As Single, scmax As Single, fcdfat As Single, fck As Single, ByRef ratio As Single, ByRef limit As Single) As Boolean
        ' A zero or negative fcdfat fails the check with ratio and limit set to 0.
        If fcdfat <= 0 Then ratio = 0 : limit = 0 : Return False
        ratio = scmax / fcdfat
        ' Example: fcdfat 20, scmin 4, scmax 10 gives ratio 0.5 and limit min(0.5 + 0.45·0.2, 0.9)
        ' = 0.59, so it passes.
        limit = CSng(Math.Min(0.5 + 0.45 * scmin / fcdfat, If(fck <= 50, 0.9, 0.8)))
        Return ratio <= limit
    End Function

    ''' <summary>NN.112: 14(1 − Ecd,max)/√(1 − R) ≥ 6.</summary>
    Public Shared Function CheckNN112(scmin As Single, scmax As Single, fcdfat As Single, ByRef value As Single) As Boolean
        If fcdfat <= 0 Then value = 0 : Return False
        Dim emax As Double = scmax / fcdfat, emin As Double = scmin / fcdfat
        ' No compression at the edge passes with value 99, which also avoids dividing by emax.
        If emax <= 0 Then value = 99 : Return True
        ' R is capped below 1 so √(1 − R) never becomes zero when emin equals emax. Example: emax
        ' 0.5, emin 0.2 gives R 0.4 and value 14·0.5/√0.6 ≈ 9.04 ≥ 6, so it passes.
        Dim R As Double = Math.Min(emin / emax, 0.999999)
        value = CSng(14 * (1 - emax) / Math.Sqrt(1 - R))
        Return value >= 6
    End Function

    ''' <summary>One bending result: steel (6.71), concrete edge (6.77) and NN.112.</summary>
    Public Shared Function BendSection(x As Single, sslo As Single, sshi As Single, sclo As Single, schi As Single,
                                       lambda As Single, allowed As Single, fcdfat As Single, fck As Single) As structFatBend
        Dim r As New structFatBend
        r.x = x : r.sslo = sslo : r.sshi = sshi
        ' Example: sslo 100, sshi 180, λ 1.2 gives dss 80 and lds 96, which passes when allowed is
        ' 120.
        r.dss = Math.Abs(sshi - sslo)
        r.lds = lambda * r.dss
        r.Allowed = allowed
        r.Status106 = If(r.lds <= allowed, enumFatStatus.Status_Fat_NN106_OK, enumFatStatus.Status_Fat_NN106_NOK)
        ' Concrete stresses arrive compression-positive, since Calc negates them; tension is
        ' clipped to 0 before the two concrete checks.
        Dim c1 As Single = Math.Max(sclo, 0), c2 As Single = Math.Max(schi, 0)
        r.scmin = Math.Min(c1, c2) : r.scmax = Math.Max(c1, c2)
        r.Status687 = If(Check677(r.scmin, r.scmax, fcdfat, fck, r.Ratio, r.Limit), enumFatStatus.Status_Fat_687_OK, enumFatStatus.Status_Fat_687_NOK)
        r.Status112 = If(CheckNN112(r.scmin, r.scmax, fcdfat, r.NN112), enumFatStatus.Status_Fat_NN112_OK, enumFatStatus.Status_Fat_NN112_NOK)
        Return r
    End Function

    ''' <summary>Shear fatigue of one section: (6.78)/(6.79) or strut (6.77), stirrups 6.8.2(3).</summary>
    Public Shared Function ShearSection(inp As clsULSShear.structShearInput, Vlo As Single, Vhi As Single, dV As Single, VRdc As Single,
                                        cotTeta As Single, bStirrups As Boolean, lambda As Single, allowed As Single, fcdfat As Single) As clsFatigueShear.structFatShear
        Dim r As New clsFatigueShear.structFatShear
        Dim alfa As Double = inp.AlfaDeg * Math.PI / 180
        ' An angle of exactly 90° gives cotA = 0 directly instead of the tiny residue 1/tan(π/2)
        ' would return.
        Dim cotA As Double = If(Math.Abs(inp.AlfaDeg - 90) < 0.001, 0, 1 / Math.Tan(alfa))
        Dim z As Double = 0.9 * inp.d
        Dim cap As Double = If(inp.fck <= 50, 0.9, 0.8)
        r.Vmin = Vlo : r.Vmax = Vhi : r.dV = dV : r.VRdc = VRdc : r.Aswprov = inp.AswProv
        ' Only magnitudes enter the checks; signs matter only for the same-sign test below.
        Dim big As Double = Math.Max(Math.Abs(Vlo), Math.Abs(Vhi)), small As Double = Math.Min(Math.Abs(Vlo), Math.Abs(Vhi))
        Dim needs As Boolean = bStirrups Or inp.AswProv > 0
        If Not needs Then
            ' No required or provided stirrups: the concrete shear check uses VRd,c, and a zero
            ' VRd,c fails with Check 99.
            If VRdc <= 0 Then
                r.Check = 99 : r.Limit = 0
            ElseIf Vlo * Vhi >= 0 Then
                ' Example, same signs: VRdc 0.2, Vlo 0.05, Vhi 0.1 gives Check 0.5 and Limit
                ' min(0.5 + 0.1125, cap) = 0.6125, so it passes.
                r.Check = CSng(big / VRdc) : r.Limit = CSng(Math.Min(0.5 + 0.45 * small / VRdc, cap))
            Else
                ' Example, opposite signs: Vlo −0.05, Vhi 0.1, VRdc 0.2 gives Check 0.5 and Limit
                ' 0.5 − 0.25 = 0.25, so it fails.
                r.Check = CSng(big / VRdc) : r.Limit = CSng(0.5 - small / VRdc)
            End If
            ' A failed concrete check makes the stirrup fatigue area below be computed even
            ' without stirrups.
            needs = r.Check > r.Limit
        Else
            Dim nu As Double = 0.6 * (1 - inp.fck / 250)
            ' Converts shear force to strut stress. Example: bw 0.3, d 0.5 (z 0.45), cotθ 1, cotA
            ' 0 gives f = 2/0.135 ≈ 14.8, so 0.2 MN gives about 2.96 MPa.
            Dim f As Double = (1 + cotTeta * cotTeta) / (inp.bw * z * (cotTeta + cotA))
            Dim smax As Double = big * f, smin As Double = small * f
            If fcdfat <= 0 Or nu <= 0 Then
                r.Check = 99 : r.Limit = 0
            Else
                r.Check = CSng(smax / (nu * fcdfat)) : r.Limit = CSng(Math.Min(0.5 + 0.45 * smin / (nu * fcdfat), cap))
            End If
        End If
        r.StatusShear = If(r.Check <= r.Limit, enumFatStatus.Status_FatShear_687_OK, enumFatStatus.Status_FatShear_687_NOK)
        ' Reduced strut angle: √cotθ, at least 1; cotθ 2.5 gives 1.58.
        r.cotTetaFat = CSng(Math.Sqrt(Math.Max(cotTeta, 1)))
        ' Aswfat stays 0 when not needed, so StatusRes then passes for any provided area.
        If needs And allowed > 0 And z > 0 Then
            ' Example: λ 1, dV 0.1, z 0.45, cot sum 1, sin 1, allowed 100 gives about 0.00222
            ' m²/m, printed as 2222 mm²/m.
            r.Aswfat = CSng(lambda * dV / (z * (r.cotTetaFat + cotA) * Math.Sin(alfa) * allowed))
        End If
        r.StatusRes = If(r.Aswprov >= r.Aswfat, enumFatStatus.Status_FatShearRes_OK, enumFatStatus.Status_FatShearRes_NOK)
        Return r
    End Function
#End Region

#Region "Calculation"
    ''' <summary>Forces of a holder at (line, section) [MN]; False when absent.</summary>
    Private Shared Function HolderForces(h As clsSectionForce_bas, line As Integer, section As Integer, ByRef f As clsSectionForce_bas.structSectionForce_NMV) As Boolean
        ' f is reset before any early return, so an absent holder yields all-zero forces.
        f = New clsSectionForce_bas.structSectionForce_NMV
        Try
            ' Count throws KeyNotFoundException for a line the holder does not store; that line is
            ' treated as absent.
            If Not h.Valid() OrElse section >= h.Count(line) Then Return False
        Catch ex As KeyNotFoundException
            Return False
        End Try
        h.GetDimMd(line, section, f.NEdmin, f.MEdmin, f.VEdmin, f.NEdmax, f.MEdmax, f.VEdmax)
        Return True
    End Function

    ''' <summary>Computes bending and shear fatigue of all fatigue lines, then StatusList.</summary>
    Public Sub Calc()
        ' Results are cleared before the option test, so turning fatigue off leaves nothing stale
        ' and Valid returns False.
        m_Bend.Clear()
        Shear.Clear()
        StatusList.Clear()
        Dim cd = synolorApp.Construction
        If Not cd.omFatigue.Value Then Exit Sub
        Dim NoOfSections As Integer = cd.CurrentReinforcment.NoOfSections
        Dim lambda As Single = Lambda_s_span.num
        Dim nCyc As Single = NoOfCycles.num
        Dim fcdfat As Single = cd.ConcreteMaterial.fcdfat
        Dim fck As Single = cd.ConcreteMaterial.fck
        ' Only fatigue lines are computed; bending needs both the permanent and cyclic forces.
        For Each line In cd.CurrentReinforcment.Lines.Fatigue
            For i = 0 To NoOfSections - 1
                Dim fp, fv, fc As clsSectionForce_bas.structSectionForce_NMV
                If HolderForces(PermBending, line, i, fp) And HolderForces(CyclicBending, line, i, fc) Then
                    ' The result is ignored: without variable forces fv stays zero.
                    HolderForces(VarBending, line, i, fv)
                    For Each env In {enumEnvelope.min, enumEnvelope.max}
                        Dim Nb, Mb As Single
                        If env = enumEnvelope.min Then
                            ' Base load is permanent plus variable of the same envelope; the
                            ' cyclic min and max are then added to form the two stress states.
                            Nb = fp.NEdmin + fv.NEdmin : Mb = fp.MEdmin + fv.MEdmin
                        Else
                            Nb = fp.NEdmax + fv.NEdmax : Mb = fp.MEdmax + fv.MEdmax
                        End If
                        Dim lo As structStateII = StateIIFatigue(line, i, Nb + fc.NEdmin, Mb + fc.MEdmin)
                        Dim hi As structStateII = StateIIFatigue(line, i, Nb + fc.NEdmax, Mb + fc.MEdmax)
                        ' The min envelope checks top steel and the bottom concrete edge; the max
                        ' envelope checks bottom steel and the top edge.
                        Dim steel As clsRebar_bas = If(env = enumEnvelope.min, cd.DimConcreteULS.AsTop, cd.DimConcreteULS.AsBottom)
                        Dim r As structFatBend
                        If env = enumEnvelope.min Then
                            ' Concrete stresses are negated here because state II gives tension
                            ' positive while BendSection expects compression positive.
                            r = BendSection(cd.Geometry.path.GetScrd(line, i), lo.sigmasTop, hi.sigmasTop, -lo.sigmacBottom, -hi.sigmacBottom, lambda, steel.DeltaFst(nCyc), fcdfat, fck)
                        Else
                            r = BendSection(cd.Geometry.path.GetScrd(line, i), lo.sigmasBottom, hi.sigmasBottom, -lo.sigmacTop, -hi.sigmacTop, lambda, steel.DeltaFst(nCyc), fcdfat, fck)
                        End If
                        ' Assigning through the indexer overwrites any entry with the same key.
                        m_Bend(New FatKey With {.Line = line, .Section = i, .Env = env}) = r
                    Next
                End If
                ' Shear runs for every fatigue section, even when no bending result exists.
                CalcShear(line, i, lambda, nCyc, fcdfat)
            Next
        Next
        ' StatusList is rebuilt only after both bending and shear results exist.
        BuildStatusList(NoOfSections)
    End Sub

    ''' <summary>Steel and edge concrete stresses of state II [MPa, tension +].</summary>
    Public Structure structStateII
        ''' <summary>
        ''' All four stresses: tension positive, MPa.
        ''' </summary>
        Public sigmasTop As Single
        Public sigmasBottom As Single
        Public sigmacTop As Single
        Public sigmacBottom As Single
    End Structure

    ''' <summary>State II of (line, section) for N, M [MN, MNm].</summary>
    ' A face in tension without bars cannot crack: state I then.
    Private Function StateIIFatigue(line As Integer, i As Integer, N As Single, M As Single) As structStateII
        Dim cd = synolorApp.Construction
        Dim r As New structStateII
        Dim sc As clsSectionCalc = clsSectionCalc.Load(line, i)
        ' Envelope min gives the top reinforcement area and its face distance, envelope max the
        ' bottom.
        Dim AsT As Single = clsSectionCalc.AsCheck(line, i, enumEnvelope.min), aT As Single = clsULSShear.FaceDistance(line, i, enumEnvelope.min, sc)
        Dim AsB As Single = clsSectionCalc.AsCheck(line, i, enumEnvelope.max), aB As Single = clsULSShear.FaceDistance(line, i, enumEnvelope.max, sc)
        Dim Ec As Single = cd.ConcreteMaterial.Ecm, Es As Single = cd.DimConcreteULS.AsBottom.Es
        Dim Mc As Single = M + N * sc.nexc
        Dim sT, sB, xn As Single
        sc.StateI(N, Mc, sT, sB)
        If (sT > 0 And AsT <= 0) Or (sB > 0 And AsB <= 0) Then
            r.sigmacTop = sT : r.sigmacBottom = sB
            ' With zero h or Ec the steel stresses stay 0.
            If sc.h > 0 And Ec > 0 Then
                ' Example: sT −2, sB 3, aT 0.05, h 0.5 gives −2 + 5·0.1 = −1.5 MPa times Es/Ec.
                r.sigmasTop = Es / Ec * (sT + (sB - sT) * aT / sc.h)
                r.sigmasBottom = Es / Ec * (sB + (sT - sB) * aB / sc.h)
            End If
        Else
            sc.StateII(N, Mc, AsT, aT, AsB, aB, Ec, Es, xn, r.sigmasTop, r.sigmasBottom, r.sigmacTop, r.sigmacBottom)
        End If
        ' A face without bars gets zero steel stress, so it shows no range.
        If AsT <= 0 Then r.sigmasTop = 0
        If AsB <= 0 Then r.sigmasBottom = 0
        Return r
    End Function

    Private Sub CalcShear(line As Integer, i As Integer, lambda As Single, nCyc As Single, fcdfat As Single)
        Dim cd = synolorApp.Construction
        Dim fp, fv, fc As clsSectionForce_bas.structSectionForce_NMV
        If Not (HolderForces(PermShear, line, i, fp) And HolderForces(CyclicShear, line, i, fc)) Then Exit Sub
        HolderForces(VarShear, line, i, fv)
        Dim uls As clsShearBuffer.structShearResult
        ' The ULS shear result gives cotθ and whether stirrups are needed; without it cotθ is 1
        ' and the stirrup angle is set to 90°.
        Dim hasUls As Boolean = cd.CurrentReinforcment.ShearBuffer.TryGet(line, i, uls)
        Dim cotT As Single = If(hasUls, uls.cotTeta, 1.0F)
        ' Stirrups are checked against the stirrup's own allowed range, not the longitudinal
        ' steel's.
        Dim allowed As Single = cd.DimConcreteULS.Stirrup.DeltaFst(nCyc)
        Dim best As clsFatigueShear.structFatShear = Nothing
        Dim bFirst As Boolean = True
        For Each env In {enumEnvelope.min, enumEnvelope.max}
            Dim Vb, Nb, Mb As Single
            If env = enumEnvelope.min Then
                Vb = fp.VEdmin + fv.VEdmin : Nb = fp.NEdmin + fv.NEdmin : Mb = fp.MEdmin + fv.MEdmin
            Else
                Vb = fp.VEdmax + fv.VEdmax : Nb = fp.NEdmax + fv.NEdmax : Mb = fp.MEdmax + fv.MEdmax
            End If
            Dim Vlo As Single = Vb + fc.VEdmin, Vhi As Single = Vb + fc.VEdmax
            ' The normal force for VRd,c comes from whichever cyclic extreme gives the larger |V|.
            Dim Ngov As Single = If(Math.Abs(Vhi) >= Math.Abs(Vlo), Nb + fc.NEdmax, Nb + fc.NEdmin)
            Dim inp As clsULSShear.structShearInput = cd.ULSShear.SectionInput(line, i, Mb)
            If Not hasUls Then inp.AlfaDeg = 90
            Dim vrdc As Single = clsULSShear.VRdc(inp, Ngov)
            ' dV is the cyclic range alone; the permanent and variable parts cancel in it.
            Dim r As clsFatigueShear.structFatShear = ShearSection(inp, Vlo, Vhi, Math.Abs(fc.VEdmax - fc.VEdmin), vrdc, cotT, hasUls AndAlso uls.Aswreq > 0, lambda, allowed, fcdfat)
            r.x = cd.Geometry.path.GetScrd(line, i)
            ' Keeps the envelope needing more fatigue stirrups; on a tie, the one with the larger
            ' Check − Limit. Example: Aswfat equal, excesses −0.1 and 0.05 keeps the second.
            If bFirst OrElse r.Aswfat > best.Aswfat OrElse (r.Aswfat = best.Aswfat AndAlso r.Check - r.Limit > best.Check - best.Limit) Then best = r
            bFirst = False
        Next
        Shear.Save(line, i, best)
    End Sub

    Private Sub BuildStatusList(NoOfSections As Integer)
        ' With no results StatusList stays empty, so Result reports all checks OK.
        If m_Bend.Count = 0 And Shear.Count = 0 Then Exit Sub
        ' One list per section index; failures from all lines and envelopes merge per section.
        For i = 0 To NoOfSections - 1
            StatusList.Add(New List(Of enumFatStatus))
        Next
        For Each p In m_Bend
            AddNok(p.Key.Section, p.Value.Status106)
            AddNok(p.Key.Section, p.Value.Status687)
            AddNok(p.Key.Section, p.Value.Status112)
        Next
        Dim rs As clsFatigueShear.structFatShear
        For Each line In synolorApp.Construction.CurrentReinforcment.Lines.Fatigue
            For i = 0 To NoOfSections - 1
                If Shear.TryGet(line, i, rs) Then
                    AddNok(i, rs.StatusShear)
                    AddNok(i, rs.StatusRes)
                End If
            Next
        Next
    End Sub

    ''' <summary>NOK statuses are odd.</summary>
    Private Sub AddNok(section As Integer, st As enumFatStatus)
        ' Only odd (NOK) statuses are added, each once per section; indexes beyond StatusList are
        ' ignored.
        If CInt(st) Mod 2 = 1 AndAlso section < StatusList.Count AndAlso Not StatusList(section).Contains(st) Then StatusList(section).Add(st)
    End Sub
#End Region

#Region "Report"
    ''' <summary>Input part of the report.</summary>
    Public Sub Report(lines As List(Of Integer), NoOfSections As Integer)
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        Dim doc = synolorApp.Doc
        doc.AddRows(2)
        doc.AddText(If(sv, "Utmattning, parametrar....@", "Fatigue, parameters....@"))
        doc.AddRows(1)
        doc.AddWrite({"A", "T50", "F8.2"}, "Lambda,s (λs)", Lambda_s_span.num)
        doc.AddWrite({"A", "T50", "F12.0"}, If(sv, "Antal lastcykler N", "Number of cycles N"), NoOfCycles.num)
        ' Printed as a fixed 1.0; the calculations here apply no such factor.
        doc.AddWrite({"A", "T50", "F8.2"}, "γF,fat", 1.0)
        doc.AddWrite({"A", "T50", "F8.1", "A"}, "ΔσRsk(N)/γs,fat", DeltaFst(), " MPa")
        Dim caps As String()
        If sv Then
            caps = {"Utmattning, permanenta böjkrafter....@", "Utmattning, variabla böjkrafter....@", "Utmattning, cykliska böjkrafter....@",
                    "Utmattning, permanenta tvärkrafter....@", "Utmattning, variabla tvärkrafter....@", "Utmattning, cykliska tvärkrafter....@"}
        Else
            caps = {"Fatigue, permanent bending forces....@", "Fatigue, variable bending forces....@", "Fatigue, cyclic bending forces....@",
                    "Fatigue, permanent shear forces....@", "Fatigue, variable shear forces....@", "Fatigue, cyclic shear forces....@"}
        End If
        ' The order must match caps so each holder gets its caption.
        Dim holders() As clsSectionForce_bas = {PermBending, VarBending, CyclicBending, PermShear, VarShear, CyclicShear}
        For k = 0 To 5
            If holders(k).Valid() Then
                Dim ok As New List(Of Integer)
                For Each l In lines
                    Try
                        ' Lines a holder lacks throw KeyNotFoundException and are left out of its
                        ' report.
                        If holders(k).Count(l) > 0 Then ok.Add(l)
                    Catch ex As KeyNotFoundException
                    End Try
                Next
                holders(k).Report(ok, caps(k))
            End If
        Next
    End Sub

    ''' <summary>Results part of the report.</summary>
    Public Sub Result(lines As List(Of Integer), NoOfSections As Integer, fcdfat As Single, Stirrup As clsRebar_bas)
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        Dim doc = synolorApp.Doc
        Dim nCyc As Single = NoOfCycles.num
        doc.AddRows(2)
        doc.AddText(If(sv, "Utmattning, resultat....@", "Fatigue, results....@"))
        doc.AddRows(1)
        doc.AddWrite({"A", "T50", "F8.1", "A"}, "fcd,fat", fcdfat, " MPa")
        doc.AddWrite({"A", "T50", "F8.1", "A"}, If(sv, "Bygel Ø", "Stirrup Ø"), Stirrup.fi * 1000, " mm")
        doc.AddWrite({"A", "T50", "F8.1", "A"}, If(sv, "Bygel ΔσRsk(N)/γs,fat", "Stirrup ΔσRsk(N)/γs,fat"), Stirrup.DeltaFst(nCyc), " MPa")
        Dim edges() As String = If(sv, {"Ök ", "Uk "}, {"Top", "Bot"})
        Dim r As structFatBend

        ' Column positions passed to HeadRow for this table's two heading rows.
        Dim e1() As Integer = {4, 8, 12, 20, 28, 36, 44, 52, 56}
        doc.AddRows(2)
        doc.AddText(If(sv, "Utmattning, armering 6.8.5....@", "Fatigue, reinforcement 6.8.5....@"))
        doc.BeginTable(5)
        For Each line In lines
            For i = 0 To NoOfSections - 1
                For Each env In {enumEnvelope.min, enumEnvelope.max}
                    ' Only sections selected for output that have a result are printed.
                    If synolorApp.Construction.Reportstd.omUtSnitt(i) AndAlso TryGet(line, i, env, r) Then
                        If doc.PrintHeading(1) Then
                            doc.AddRows(1)
                            doc.AddText(clsULSShear.HeadRow(If(sv, {"Linj", "Snt", "Knt", "ss,lo", "ss,hi", "Dss", "ls*Dss", "Dfst", "St"}, {"Line", "Sec", "Edg", "ss,lo", "ss,hi", "Dss", "ls*Dss", "Dfst", "St"}), e1))
                            doc.AddText(clsULSShear.HeadRow(If(sv, {" nr", " nr", "", "MPa", "MPa", "MPa", "MPa", "MPa", ""}, {" no", " no", "", "MPa", "MPa", "MPa", "MPa", "MPa", ""}), e1))
                        End If
                        ' Steel rows label the edge by the envelope's integer value; the concrete
                        ' table uses 1 minus it, the opposite edge.
                        doc.AddWrite({"A", "I4", "1X", "A", "F8.1", "F8.1", "F8.1", "F8.1", "F8.1", "1X", "A"},
                                     New Object() {clsLines.desc4(line), i + 1, edges(CInt(env)), r.sslo, r.sshi, r.dss, r.lds, r.Allowed, OkText(r.Status106)})
                    End If
                Next
            Next
        Next
        doc.EndTable()

        Dim e2() As Integer = {4, 8, 12, 20, 28, 35, 42, 50, 54, 58}
        doc.AddRows(2)
        doc.AddText(If(sv, "Utmattning, betong 6.8.7....@", "Fatigue, concrete 6.8.7....@"))
        doc.BeginTable(5)
        For Each line In lines
            For i = 0 To NoOfSections - 1
                For Each env In {enumEnvelope.min, enumEnvelope.max}
                    If synolorApp.Construction.Reportstd.omUtSnitt(i) AndAlso TryGet(line, i, env, r) Then
                        If doc.PrintHeading(1) Then
                            doc.AddRows(1)
                            doc.AddText(clsULSShear.HeadRow(If(sv, {"Linj", "Snt", "Knt", "sc,min", "sc,max", "s/fcd", "gräns", "NN.112", "677", "112"}, {"Line", "Sec", "Edg", "sc,min", "sc,max", "s/fcd", "limit", "NN.112", "677", "112"}), e2))
                            doc.AddText(clsULSShear.HeadRow(If(sv, {" nr", " nr", "", "MPa", "MPa", "", "", ">=6", "", ""}, {" no", " no", "", "MPa", "MPa", "", "", ">=6", "", ""}), e2))
                        End If
                        ' NN.112 is clamped to ±99 to fit the F8.2 field.
                        doc.AddWrite({"A", "I4", "1X", "A", "F8.1", "F8.1", "F7.3", "F7.3", "F8.2", "1X", "A", "1X", "A"},
                                     New Object() {clsLines.desc4(line), i + 1, edges(1 - CInt(env)), r.scmin, r.scmax, r.Ratio, r.Limit, Math.Max(Math.Min(r.NN112, 99.0F), -99.0F), OkText(r.Status687), OkText(r.Status112)})
                    End If
                Next
            Next
        Next
        doc.EndTable()

        Dim rs As clsFatigueShear.structFatShear
        If Shear.Count > 0 Then
            Dim e3() As Integer = {4, 8, 16, 24, 31, 39, 45, 51, 56, 62, 68, 72, 76}
            doc.AddRows(2)
            doc.AddText(If(sv, "Utmattning, tvärkraft 6.8.7....@", "Fatigue, shear 6.8.7....@"))
            doc.BeginTable(5)
            For Each line In lines
                For i = 0 To NoOfSections - 1
                    If synolorApp.Construction.Reportstd.omUtSnitt(i) AndAlso Shear.TryGet(line, i, rs) Then
                        If doc.PrintHeading(1) Then
                            doc.AddRows(1)
                            doc.AddText(clsULSShear.HeadRow(If(sv, {"Linj", "Snt", "Vmin", "Vmax", "DV", "VRd,c", "värde", "gräns", "cotf", "Asw,f", "inl.", "V", "Asw"}, {"Line", "Sec", "Vmin", "Vmax", "DV", "VRd,c", "value", "limit", "cotf", "Asw,f", "prov", "V", "Asw"}), e3))
                            doc.AddText(clsULSShear.HeadRow(If(sv, {" nr", " nr", "kN", "kN", "kN", "kN", "", "", "", "mm2/m", "mm2/m", "", ""}, {" no", " no", "kN", "kN", "kN", "kN", "", "", "", "mm2/m", "mm2/m", "", ""}), e3))
                        End If
                        ' Forces are converted from MN to kN (×1000) and areas from m²/m to mm²/m
                        ' (×1e6); Check is capped at 99.
                        doc.AddWrite({"A", "I4", "F8.1", "F8.1", "F7.1", "F8.1", "F6.3", "F6.3", "F5.2", "I6", "I6", "1X", "A", "1X", "A"},
                                     New Object() {clsLines.desc4(line), i + 1, rs.Vmin * 1000, rs.Vmax * 1000, rs.dV * 1000, rs.VRdc * 1000, Math.Min(rs.Check, 99.0F), rs.Limit,
                                                   rs.cotTetaFat, rs.Aswfat * 1000000.0, rs.Aswprov * 1000000.0, OkText(rs.StatusShear), OkText(rs.StatusRes)})
                    End If
                Next
            Next
            doc.EndTable()
        End If

        doc.AddRows(1)
        Dim bAllOk As Boolean = True
        ' Prints every section with a failure; if none has any, the all-OK line follows.
        For i = 0 To StatusList.Count - 1
            If StatusList(i).Count > 0 Then
                bAllOk = False
                doc.AddText(If(sv, "Snitt ", "Section ") & CStr(i + 1) & " NOK: " & String.Join(", ", StatusList(i).Select(Function(st) StatusText(st))))
            End If
        Next
        If bAllOk Then doc.AddText(If(sv, "Alla utmattningskontroller OK", "All fatigue checks OK"))
    End Sub

    Private Shared Function OkText(st As enumFatStatus) As String
        ' Odd status values are the failing ones.
        Return If(CInt(st) Mod 2 = 1, "NOK", "OK")
    End Function

    ''' <summary>Status text.</summary>
    Public Shared Function StatusText(st As enumFatStatus) As String
        Dim sv As Boolean = (clsfrm.CurrentLanguage = enumLanguage.Sv)
        ' Integer division pairs each OK status with its NOK partner; 2 and 3 both map to case 1.
        Select Case CInt(st) \ 2
            Case 0 : Return If(sv, "Armering 6.8.5", "Reinforcement 6.8.5")
            Case 1 : Return If(sv, "Betong 6.8.7(2)", "Concrete 6.8.7(2)")
            Case 2 : Return If(sv, "Betong 6.8.7(1)/NN.112", "Concrete 6.8.7(1)/NN.112")
            Case 3 : Return If(sv, "Tvärkraft, betong 6.8.7", "Shear, concrete 6.8.7")
            Case Else : Return If(sv, "Skjuvarmering", "Shear reinforcement")
        End Select
    End Function
#End Region

End Class
