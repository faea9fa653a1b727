Imports System.Math

''' <summary>SLS stress limitation (7.2): σs ≤ 0.8 fyk, σc ≤ 0.6 fck at XD/XS edges.</summary>
Public Class clsSLSCrackControl
    Public Force As New clsSectionForce_bas(enumSectionForceType.SLSCrackControl)
    ''' <summary>Effective creep coefficient φeff.</summary>
    Public Fieff As New clsFlyttal(0, 5, "0.00", 0)
    ''' <summary>
    ''' NaN never equals a number, so before any Get or Set call Modifierad_SetIndataParam reports a
    ''' change and writes φeff.
    ''' </summary>
    Private m_fSaved As Single = Single.NaN

    ''' <summary>Result of one face: forces [MN, MNm], stresses and limits [MPa].</summary>
    Public Class Result
        Public MEd, NEd, sigs, sigsLim, sigc, sigcLim As Single
        Public Status As enumSLSStatusCode
    End Class

    ''' <summary>
    ''' A Structure key compares by field values, so a new Key with the same line, section and
    ''' envelope finds the stored entry.
    ''' </summary>
    Private Structure Key
        Dim Line, Section As Integer
        Dim Env As enumEnvelope
    End Structure

    Private m_Data As New Dictionary(Of Key, Result)

    Public Function Valid() As Boolean
        ' And, not AndAlso, so Force.Valid() is evaluated even when the option is off.
        Return synolorApp.Construction.omSLSCrackControl.Value And Force.Valid()
    End Function

    ''' <summary>
    ''' Returns False for any face Calc did not store, including every face after a Calc that found
    ''' Valid() false.
    ''' </summary>
    Public Function TryGet(line As Integer, section As Integer, env As enumEnvelope, ByRef r As Result) As Boolean
        Return m_Data.TryGetValue(New Key With {.Line = line, .Section = section, .Env = env}, r)
    End Function

    ''' <summary>True for XD1-3 and XS1-3.</summary>
    Public Shared Function StressLimitClass(e As eExponeringsklass) As Boolean
        Select Case e
            Case eExponeringsklass.eXD1, eExponeringsklass.eXD2, eExponeringsklass.eXD3,
                 eExponeringsklass.eXS1, eExponeringsklass.eXS2, eExponeringsklass.eXS3
                Return True
        End Select
        Return False
    End Function

    ''' <summary>Distance [m] from the face of env to its bars.</summary>
    Public Shared Function FaceA(sc As clsSectionCalc, line As Integer, i As Integer, env As enumEnvelope, uls As clsSectionConcreteULS) As Single
        ' Uses the ULS bending depth when it is positive, e.g. h = 0.5 and d = 0.45 give 0.05 m.
        Dim d As Single = synolorApp.Construction.ULSBending.AsCalc.GetD(line, i, env)
        If d > 0 Then Return sc.h - d
        ' Fallback is cover + stirrup diameter + half bar diameter, e.g. 0.035 + 0.01 + 0.02/2 =
        ' 0.055 m; the Cover argument is True for the min (top) face.
        Return uls.Section.Cover(env = enumEnvelope.min) + uls.FiW() + uls.Bar(env).fi / 2
    End Function

    ''' <summary>Stress checks of every line in Lines.SLSBending.</summary>
    Public Sub Calc()
        ' Clearing before the validity check means an invalid setup leaves no results from an
        ' earlier run.
        m_Data.Clear()
        If Not Valid() Then Return
        Dim C As clsConcreteDesigner = synolorApp.Construction
        Dim uls As clsSectionConcreteULS = C.DimConcreteULS
        Dim mat As clsConcreteMaterial = C.ConcreteMaterial
        uls.Refresh()
        ' Long-term modulus, e.g. Ecm = 33000 MPa and φeff = 2 give Ec = 11000 MPa.
        Dim Ec As Single = mat.Ecm / (1 + Fieff.num)
        Dim NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax As Single
        For Each line In C.CurrentReinforcment.Lines.SLSBending
            For i = 0 To clsULSBending.SectionCount(Force, line) - 1
                Dim sc As clsSectionCalc = clsSectionCalc.Load(line, i)
                Force.GetDimMd(line, i, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax)
                ' AsCheck gives the provided reinforcement if its curve is nonzero, else the
                ' larger of the ULS and crack-width requirements; min pairs with the top face and
                ' max with the bottom.
                Dim AsTop As Single = clsSectionCalc.AsCheck(line, i, enumEnvelope.min)
                Dim AsBot As Single = clsSectionCalc.AsCheck(line, i, enumEnvelope.max)
                Dim aTop As Single = FaceA(sc, line, i, enumEnvelope.min, uls)
                Dim aBot As Single = FaceA(sc, line, i, enumEnvelope.max, uls)
                For Each env In clsAsCalc.Envs
                    Dim M As Single = If(env = enumEnvelope.min, MEdmin, MEdmax)
                    Dim N As Single = If(env = enumEnvelope.min, NEdmin, NEdmax)
                    ' The min envelope takes Exponeringsklass_uk and the max takes
                    ' Exponeringsklass_ok; the class only decides through StressLimitClass whether
                    ' the concrete limit applies.
                    Dim eExpC As eExponeringsklass = If(env = enumEnvelope.min, mat.Exponeringsklass_uk, mat.Exponeringsklass_ok)
                    ' Both envelopes are stored for every section, including faces not in tension,
                    ' which CheckFace returns with zero stresses.
                    m_Data(New Key With {.Line = line, .Section = i, .Env = env}) =
                        CheckFace(sc, env, M, N, AsTop, aTop, AsBot, aBot, Ec, uls.Bar(env), mat, StressLimitClass(eExpC))
                Next
            Next
        Next
    End Sub

    ''' <summary>7.2 check of face env: σs ≤ 0.8 fyk; σc at the opposite edge ≤ 0.6 fck when bLimitC.</summary>
    Public Shared Function CheckFace(sc As clsSectionCalc, env As enumEnvelope, M As Single, N As Single,
            AsTop As Single, aTop As Single, AsBot As Single, aBot As Single,
            Ec As Single, bar As clsRebar_bas, mat As clsConcreteMaterial, bLimitC As Boolean) As Result
        Dim bBottomT As Boolean = (env = enumEnvelope.max)
        ' For example, fyk = 500 and fck = 30 give limits of 400 and 18 MPa; sigcLim is 0 when no
        ' concrete limit applies.
        Dim r As New Result With {.MEd = M, .NEd = N, .sigsLim = 0.8F * bar.fyk, .sigcLim = If(bLimitC, 0.6F * mat.fck, 0)}
        ' Moves the moment to the centroid axis, e.g. M = 0.1 MNm, N = -0.5 MN and nexc = 0.02 m
        ' give Mc = 0.09 MNm.
        Dim Mc As Single = M + N * sc.nexc
        Dim Mface As Single = If(bBottomT, Mc, -Mc)
        ' A face without tension returns zero stresses, and Status keeps its default value.
        If Mface <= 0 Then Return r
        Dim xn, ssT, ssB, scT, scB As Single
        Dim ok As Boolean = sc.StateII(N, Mc, AsTop, aTop, AsBot, aBot, Ec, bar.Es, xn, ssT, ssB, scT, scB)
        ' Steel stress comes from the tension face, and concrete stress from the opposite edge,
        ' negated so compression is positive; Max(0, …) drops the opposite sign.
        r.sigs = Max(0, If(bBottomT, ssB, ssT))
        r.sigc = Max(0, -If(bBottomT, scT, scB))
        ' NoSolution takes precedence, so the limit comparison is skipped when StateII reports no
        ' equilibrium.
        If Not ok Then
            r.Status = enumSLSStatusCode.NoSolution
        ElseIf r.sigs > r.sigsLim Or (bLimitC And r.sigc > r.sigcLim) Then
            r.Status = enumSLSStatusCode.StressExceeded
        End If
        Return r
    End Function

    ''' <summary>Stress table.</summary>
    Public Sub Report(lines As List(Of Integer), NoOfSections As Integer)
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        Dim head1 As String = If(sv, "Linj Sn Kant", "Line Sec Edg") & "     MEd     NEd  sig,s 0.8fyk  sig,c 0.6fck  St"
        Dim head2 As String = If(sv, "  nr nr     ", "  no  no    ") & "     kNm      kN    MPa    MPa    MPa    MPa    "
        ' Indexed by the envelope's integer value, matching CInt(env) in the row output.
        Dim edges As String() = If(sv, New String() {"Ök ", "Uk "}, New String() {"Top", "Bot"})
        Dim r As Result = Nothing
        Dim doc As clsDoc = synolorApp.Doc
        doc.AddRows(2)
        doc.AddText(If(sv, "SLS, Spänningsbegränsning (sprickkontroll), 7.2....@", "SLS, Stress limitation (crack control), 7.2....@"))
        doc.BeginTable(5)
        For Each line In lines
            For i = 0 To NoOfSections - 1
                ' Sections not selected for output are skipped, though their results stay stored.
                If Not synolorApp.Construction.Reportstd.omUtSnitt(i) Then Continue For
                For Each env In clsAsCalc.Envs
                    If Not TryGet(line, i, env, r) Then Continue For
                    If doc.PrintHeading(1) Then
                        doc.AddRows(1) : doc.AddText(head1) : doc.AddText(head2)
                    End If
                    ' Ok prints "OK", NoSolution prints "NOS", and any other status, including
                    ' StressExceeded, prints "NOK".
                    Dim szSt As String = If(r.Status = enumSLSStatusCode.Ok, "OK", If(r.Status = enumSLSStatusCode.NoSolution, "NOS", "NOK"))
                    ' Forces are stored in MN and MNm, so × 1000 prints kN and kNm; stresses are
                    ' already in MPa.
                    doc.AddWrite(New String() {"A", "I4", "1X", "A", "F8.1", "F8.1", "F7.1", "F7.1", "F7.1", "F7.1", "1X", "A"},
                        New Object() {clsLines.desc4(line), i + 1, edges(CInt(env)), r.MEd * 1000, r.NEd * 1000,
                                      r.sigs, r.sigsLim, r.sigc, r.sigcLim, szSt})
                Next
            Next
        Next
        doc.EndTable()
        doc.AddText(If(sv, "0.6fck = 0: ej XD/XS, ingen gräns. NOS = ingen jämvikt i stadium II.",
                       "0.6fck = 0: not XD/XS, no limit. NOS = no state II equilibrium."))
    End Sub

#Region "Indata"
    Public Sub SetIndataParam()
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Fieff_CrackControl, Fieff.num, 0, 0)
        m_fSaved = Fieff.num
    End Sub

    Public Sub GetIndataParam()
        ' An undefined parameter leaves the current φeff in place, and that value then becomes the
        ' saved baseline.
        If synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eParam_Fieff_CrackControl, 0, 0) Then Fieff.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Fieff_CrackControl, 0, 0)
        m_fSaved = Fieff.num
    End Sub

    ''' <summary>True (and written) when φeff changed.</summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        Fieff.Modifierad()
        ' Compares against the value last written or read; only a difference triggers the write.
        If Fieff.num = m_fSaved Then Return False
        SetIndataParam()
        Return True
    End Function
#End Region
End Class
