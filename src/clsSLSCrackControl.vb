Imports System.Math

''' <summary>
''' SLS stress limitation (crack control), EN 1992-1-1 7.2, characteristic forces (calc.md §10,
''' decision D2): state II with Ec = Ecm/(1 + φeff); σs ≤ 0.8 fyk (7.2(5)), σc ≤ 0.6 fck at an edge of
''' exposure class XD/XS (7.2(2)). Reinforcement: provided bars, else the required As (§4.6).
''' </summary>
Public Class clsSLSCrackControl
    Public Force As New clsSectionForce_bas(enumSectionForceType.SLSCrackControl)
    ''' <summary>Effective creep coefficient φeff.</summary>
    Public Fieff As New clsFlyttal(0, 5, "0.00", 0)
    Private m_fSaved As Single = Single.NaN

    ''' <summary>Result of one face: forces [MN, MNm], stresses and limits [MPa] (σc limit 0 = not checked).</summary>
    Public Class Result
        Public MEd As Single
        Public NEd As Single
        Public sigs As Single
        Public sigsLim As Single
        Public sigc As Single
        Public sigcLim As Single
        Public Status As enumSLSStatusCode
    End Class

    Private Structure Key
        Dim Line As Integer
        Dim Section As Integer
        Dim Env As enumEnvelope
    End Structure

    Private m_Data As New Dictionary(Of Key, Result)

    Public Function Valid() As Boolean
        Return synolorApp.Construction.omSLSCrackControl.Value And Force.Valid()
    End Function

    Public Function TryGet(ByVal line As Integer, ByVal section As Integer, ByVal env As enumEnvelope, ByRef r As Result) As Boolean
        Return m_Data.TryGetValue(New Key With {.Line = line, .Section = section, .Env = env}, r)
    End Function

    ''' <summary>True when XD1-3 or XS1-3 (the 0.6 fck limit applies).</summary>
    Public Shared Function StressLimitClass(ByVal e As eExponeringsklass) As Boolean
        Select Case e
            Case eExponeringsklass.eXD1, eExponeringsklass.eXD2, eExponeringsklass.eXD3,
                 eExponeringsklass.eXS1, eExponeringsklass.eXS2, eExponeringsklass.eXS3
                Return True
        End Select
        Return False
    End Function

    ''' <summary>Distance [m] from the face of env to its bars: from the ULS d when present, else one layer.</summary>
    Public Shared Function FaceA(ByVal sc As clsSectionCalc, ByVal line As Integer, ByVal i As Integer, ByVal env As enumEnvelope, ByVal uls As clsSectionConcreteULS) As Single
        Dim d As Single = synolorApp.Construction.ULSBending.AsCalc.GetD(line, i, env)
        If d > 0 Then Return sc.h - d
        Return uls.Section.Cover(env = enumEnvelope.min) + uls.FiW() + uls.Bar(env).fi / 2
    End Function

    ''' <summary>Runs the stress checks for every line in Lines.SLSBending (clears the old results first).</summary>
    Public Sub Calc()
        m_Data.Clear()
        If Not Valid() Then Return
        Dim C As clsConcreteDesigner = synolorApp.Construction
        Dim uls As clsSectionConcreteULS = C.DimConcreteULS
        Dim mat As clsConcreteMaterial = C.ConcreteMaterial
        uls.Refresh()
        Dim Ec As Single = mat.Ecm / (1 + Fieff.num)
        Dim NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax As Single
        For Each line As Integer In C.CurrentReinforcment.Lines.SLSBending
            For i As Integer = 0 To clsULSBending.SectionCount(Force, line) - 1
                Dim sc As clsSectionCalc = clsSectionCalc.Load(line, i)
                Force.GetDimMd(line, i, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax)
                Dim AsTop As Single = clsSectionCalc.AsCheck(line, i, enumEnvelope.min)
                Dim AsBot As Single = clsSectionCalc.AsCheck(line, i, enumEnvelope.max)
                Dim aTop As Single = FaceA(sc, line, i, enumEnvelope.min, uls)
                Dim aBot As Single = FaceA(sc, line, i, enumEnvelope.max, uls)
                For Each env As enumEnvelope In New enumEnvelope() {enumEnvelope.min, enumEnvelope.max}
                    Dim M As Single = If(env = enumEnvelope.min, MEdmin, MEdmax)
                    Dim N As Single = If(env = enumEnvelope.min, NEdmin, NEdmax)
                    Dim bExpC As eExponeringsklass = If(env = enumEnvelope.min, mat.Exponeringsklass_uk, mat.Exponeringsklass_ok)
                    m_Data(New Key With {.Line = line, .Section = i, .Env = env}) =
                        CheckFace(sc, env, M, N, AsTop, aTop, AsBot, aBot, Ec, uls.Bar(env), mat, StressLimitClass(bExpC))
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' 7.2 check of face T = env (min top, max bottom): σs at T ≤ 0.8 fyk; σc at the opposite edge ≤ 0.6 fck
    ''' when bLimitC. Mface ≤ 0 → Ok with σs = 0.
    ''' </summary>
    Public Shared Function CheckFace(ByVal sc As clsSectionCalc, ByVal env As enumEnvelope, ByVal M As Single, ByVal N As Single,
                                     ByVal AsTop As Single, ByVal aTop As Single, ByVal AsBot As Single, ByVal aBot As Single,
                                     ByVal Ec As Single, ByVal bar As clsRebar_bas, ByVal mat As clsConcreteMaterial, ByVal bLimitC As Boolean) As Result
        Dim bBottomT As Boolean = (env = enumEnvelope.max)
        Dim r As New Result With {.MEd = M, .NEd = N, .sigsLim = 0.8F * bar.fyk, .sigcLim = If(bLimitC, 0.6F * mat.fck, 0)}
        Dim Mc As Single = M + N * sc.nexc
        Dim Mface As Single = If(bBottomT, Mc, -Mc)
        If Mface <= 0 Then Return r
        Dim xn, ssT, ssB, scT, scB As Single
        Dim ok As Boolean = sc.StateII(N, Mc, AsTop, aTop, AsBot, aBot, Ec, bar.Es, xn, ssT, ssB, scT, scB)
        r.sigs = Max(0, If(bBottomT, ssB, ssT))
        r.sigc = Max(0, -If(bBottomT, scT, scB))
        If Not ok Then
            r.Status = enumSLSStatusCode.NoSolution
        ElseIf r.sigs > r.sigsLim Or (bLimitC And r.sigc > r.sigcLim) Then
            r.Status = enumSLSStatusCode.StressExceeded
        End If
        Return r
    End Function

    ''' <summary>Stress table (calc.md §14.6).</summary>
    Public Sub Report(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer)
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        Dim head1 As String = If(sv, "Linj Sn Kant", "Line Sec Edg") & "     MEd     NEd  sig,s 0.8fyk  sig,c 0.6fck  St"
        Dim head2 As String = If(sv, "  nr nr     ", "  no  no    ") & "     kNm      kN    MPa    MPa    MPa    MPa    "
        Dim edges As String() = If(sv, New String() {"Ök ", "Uk "}, New String() {"Top", "Bot"})
        Dim r As Result = Nothing
        synolorApp.Doc.AddRows(2)
        synolorApp.Doc.AddText(If(sv, "SLS, Spänningsbegränsning (sprickkontroll), 7.2....@", "SLS, Stress limitation (crack control), 7.2....@"))
        synolorApp.Doc.BeginTable(5)
        For Each line As Integer In lines
            For i As Integer = 0 To NoOfSections - 1
                If Not synolorApp.Construction.Reportstd.omUtSnitt(i) Then Continue For
                For Each env As enumEnvelope In New enumEnvelope() {enumEnvelope.min, enumEnvelope.max}
                    If Not TryGet(line, i, env, r) Then Continue For
                    If synolorApp.Doc.PrintHeading(1) Then
                        synolorApp.Doc.AddRows(1) : synolorApp.Doc.AddText(head1) : synolorApp.Doc.AddText(head2)
                    End If
                    Dim szSt As String = If(r.Status = enumSLSStatusCode.Ok, "OK", If(r.Status = enumSLSStatusCode.NoSolution, "NOS", "NOK"))
                    synolorApp.Doc.AddWrite(New String() {"A", "I4", "1X", "A", "F8.1", "F8.1", "F7.1", "F7.1", "F7.1", "F7.1", "1X", "A"},
                                            New Object() {clsLines.desc4(line), i + 1, edges(CInt(env)), r.MEd * 1000, r.NEd * 1000,
                                                          r.sigs, r.sigsLim, r.sigc, r.sigcLim, szSt})
                Next
            Next
        Next
        synolorApp.Doc.EndTable()
        synolorApp.Doc.AddText(If(sv, "0.6fck = 0: ej XD/XS, ingen gräns. NOS = ingen jämvikt i stadium II.",
                                      "0.6fck = 0: not XD/XS, no limit. NOS = no state II equilibrium."))
    End Sub

#Region "Indata"
    Public Sub SetIndataParam()
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Fieff_CrackControl, Fieff.num, 0, 0)
        m_fSaved = Fieff.num
    End Sub

    Public Sub GetIndataParam()
        If synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eParam_Fieff_CrackControl, 0, 0) Then Fieff.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Fieff_CrackControl, 0, 0)
        m_fSaved = Fieff.num
    End Sub

    ''' <summary>True (and written) when φeff changed since the last read or write.</summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        Fieff.Modifierad()
        If Fieff.num = m_fSaved Then Return False
        SetIndataParam()
        Return True
    End Function
#End Region
End Class
