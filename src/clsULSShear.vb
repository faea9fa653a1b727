''' <summary>ULS shear design, EN 1992-1-1 6.2.2 and 6.2.3; results to ShearBuffer.</summary>
Public Class clsULSShear

    ''' <summary>
    ''' Supplies the section forces. Its count(line) can throw KeyNotFoundException for a line it
    ''' does not hold, which HasForce relies on.
    ''' </summary>
    Public Force As New clsSectionShearForce_bas

    ''' <summary>Section data of one shear check (m, m², MPa, MN; AswProv m²/m).</summary>
    Public Structure structShearInput
        Public bw As Single
        Public d As Single
        Public Ac As Single
        Public Asl As Single
        Public fck As Single
        Public gammaC As Single
        Public fcd As Single
        Public fywd As Single
        ''' <summary>
        ''' Angle in degrees that ShearSection turns into cot α and sin α. SectionInput sets it to
        ''' 90 unless positive stirrup data replaces it.
        ''' </summary>
        Public AlfaDeg As Single
        ''' <summary>
        ''' Stays 0 when no provided data is found for the section, and then ShearSection leaves
        ''' VRd,s at 0.
        ''' </summary>
        Public AswProv As Single
        Public TetaProvDeg As Single
    End Structure

    ''' <summary>Forces of (line, section); 0 when missing.</summary>
    Public Sub Load(line As Integer, section As Integer, ByRef NEd As Single, ByRef MEd As Single, ByRef VEd As Single, Optional szEnhet As String = Nothing)
        Dim vp As Single
        ' The outputs are zeroed first, so a section with no force returns zeros rather than the
        ' caller's old values.
        NEd = 0 : MEd = 0 : VEd = 0
        If HasForce(line, section) Then Force.Load(line, section, NEd, MEd, VEd, vp, szEnhet)
    End Sub

    ''' <summary>True when Force holds (line, section).</summary>
    Public Function HasForce(line As Integer, section As Integer) As Boolean
        Try
            ' A negative section gives False without touching Force. An unknown line throws inside
            ' count and lands in the Catch.
            Return section >= 0 AndAlso section < Force.count(line)
        Catch ex As KeyNotFoundException
            Return False
        End Try
    End Function

    Public Function Valid() As Boolean
        ' Both Force and a non-empty ShearBuffer must hold, so this is False until Calc has saved
        ' at least one section.
        Return Force.Valid() And synolorApp.Construction.CurrentReinforcment.ShearBuffer.Count > 0
    End Function

    ''' <summary>Fills ShearBuffer for the ULS shear lines.</summary>
    Public Sub Calc()
        Dim reinf As clsReinforcement = synolorApp.Construction.CurrentReinforcment
        ' Old results are cleared first, so sections no longer in the force data do not stay in
        ' the buffer.
        reinf.ShearBuffer.Clear()
        For Each line In reinf.Lines.ULSShear
            For i = 0 To reinf.NoOfSections - 1
                ' The first missing section ends that line, so any later sections of the same line
                ' are not checked.
                If Not HasForce(line, i) Then Exit For
                Dim N, M, V, Vp As Single
                ' Force.Load is called directly, not this class's Load, because the prestress
                ' shear Vp is needed and HasForce has already passed.
                Force.Load(line, i, N, M, V, Vp)
                ' The sign of M chooses the tension face used for d and Asl.
                Dim inp As structShearInput = SectionInput(line, i, M)
                Dim r As clsShearBuffer.structShearResult = ShearSection(inp, N, V, Vp)
                r.x = synolorApp.Construction.Geometry.path.GetScrd(line, i)
                r.MEd = M
                reinf.ShearBuffer.Save(line, i, r)
            Next
        Next
    End Sub

    ''' <summary>Section data of (line, section); tension face bottom when MEd ≥ 0.</summary>
    Public Function SectionInput(line As Integer, section As Integer, MEd As Single) As structShearInput
        Dim inp As structShearInput
        Dim cd = synolorApp.Construction
        ' Non-negative moment uses the max envelope, negative uses min. The same env goes to both
        ' FaceDistance and Asl, so d and Asl refer to one face.
        Dim env As enumEnvelope = If(MEd >= 0, enumEnvelope.max, enumEnvelope.min)
        Dim x As Single = cd.Geometry.path.GetScrd(line, section)
        Dim sc As clsSectionCalc = clsSectionCalc.Load(line, section)
        inp.bw = sc.bw
        inp.Ac = sc.A
        ' FaceDistance returns the distance from the face to the bar centroid, so h minus it is
        ' the effective depth.
        inp.d = sc.h - FaceDistance(line, section, env, sc)
        inp.fck = cd.ConcreteMaterial.fck
        inp.gammaC = cd.ConcreteMaterial.gammaC
        inp.fcd = cd.ConcreteMaterial.fcd
        inp.fywd = cd.DimConcreteULS.Stirrup.fyd
        inp.Asl = Asl(line, section, env, x)
        Dim fdiam, fAlfa, fTeta, fSkar As Single
        inp.AlfaDeg = 90
        ' The stirrup angle is taken only when the lookup succeeds and gives a positive angle.
        ' Otherwise 90° keeps cot α at 0.
        If cd.CurrentReinforcment.AsShear.Data.GetAsShearDiamBeta(x, fdiam, fAlfa, fTeta, fSkar) AndAlso fAlfa > 0 Then inp.AlfaDeg = fAlfa
        Dim fAsw, fTetaP As Single
        ' Without provided data AswProv and TetaProvDeg keep their default 0.
        If cd.CurrentReinforcment.AsShear.Data.GetAsShearTeta(x, fAsw, fTetaP) Then
            inp.AswProv = fAsw
            inp.TetaProvDeg = fTetaP
        End If
        Return inp
    End Function

    ''' <summary>Distance from face env to its bar centroid [m].</summary>
    Public Shared Function FaceDistance(line As Integer, section As Integer, env As enumEnvelope, sc As clsSectionCalc) As Single
        Dim cd = synolorApp.Construction
        ' A depth from the bending design is used only when it lies strictly between 0 and h. Then
        ' h − d is returned, so SectionInput gets that same d back.
        Dim d As Single = cd.ULSBending.AsCalc.GetD(line, section, env)
        If d > 0 And d < sc.h Then Return sc.h - d
        ' The fallback is cover + stirrup diameter + half the bar diameter. For example, 0.035 +
        ' 0.010 + 0.020/2 = 0.055, so with h = 0.50 SectionInput gets d = 0.445.
        Return cd.DimConcreteULS.Section.Cover(env = enumEnvelope.min) + cd.DimConcreteULS.Stirrup.fi + cd.DimConcreteULS.Bar(env).fi / 2
    End Function

    ''' <summary>Tensile reinforcement for rho_l [m²], from the last matching ShearDim row.</summary>
    Public Function Asl(line As Integer, section As Integer, env As enumEnvelope, x As Single) As Single
        Dim cd = synolorApp.Construction
        Dim row As clsShearDim
        For Each sd In cd.CurrentReinforcment.ShearDimList
            ' The loop does not stop at a match, so when ranges overlap the last matching row
            ' wins. section + 1 compares the 0-based index with the rows' 1-based numbers.
            If section + 1 >= sd.SectionFrom.num And section + 1 <= sd.SectionToo.num Then row = sd
        Next
        If row IsNot Nothing AndAlso row.eAlternative = enumShearDim.eAso Then Return row.Aso.num
        If row IsNot Nothing AndAlso row.eAlternative = enumShearDim.eBeta Then
            ' beta scales the bending As given in mm², and /1e6 gives m². For example, 0.5 × 1000
            ' mm² gives 0.0005 m².
            Return row.beta.num * cd.ULSBending.AsCalc.GetAsmm2(line, section, env) / 1000000.0F
        End If
        Dim aso As Single = AnchoredAs(line, env, x)
        ' The row's ki factor scales the curve value and is clamped at 0, so a negative ki yields
        ' no reinforcement.
        If row IsNot Nothing Then Return Math.Max(row.ki.num, 0) * aso
        Return aso
    End Function

    ''' <summary>|CurveAsomm2| of the face at x [m²].</summary>
    Private Function AnchoredAs(line As Integer, env As enumEnvelope, x As Single) As Single
        ' The result is linearly interpolated on the curve's points, with the end values held
        ' outside its range.
        Dim xs As New List(Of Single), ys As New List(Of Single)
        synolorApp.Construction.CurrentReinforcment.AsBending.CurveAsomm2(line, env, xs, ys)
        If xs.Count = 0 Then Return 0
        If x <= xs(0) Then Return Math.Abs(ys(0)) / 1000000.0F
        For k = 1 To xs.Count - 1
            If x <= xs(k) Then
                ' A near-zero interval takes the right point instead of dividing by almost
                ' nothing.
                If xs(k) - xs(k - 1) < 0.000001 Then Return Math.Abs(ys(k)) / 1000000.0F
                ' Example: points (0, −400) and (2, −800) at x = 1 give −600, so |−600|/1e6 =
                ' 0.0006 m².
                Return Math.Abs(ys(k - 1) + (ys(k) - ys(k - 1)) * (x - xs(k - 1)) / (xs(k) - xs(k - 1))) / 1000000.0F
            End If
        Next
        Return Math.Abs(ys(ys.Count - 1)) / 1000000.0F
    End Function

    ''' <summary>VRd,c (6.2.a/b) [MN], NEd tension +.</summary>
    Public Shared Function VRdc(inp As structShearInput, NEd As Single, Optional ByRef rhol As Single = 0, Optional ByRef sigmacp As Single = 0) As Single
        ' Zero width or depth returns 0 before any division. ShearSection then treats any nonzero
        ' |V| as needing stirrups.
        If inp.bw <= 0 Or inp.d <= 0 Then Return 0
        ' This is k = 1 + √(200/d) with d in mm, written with d in m, capped at 2. For example, d
        ' = 0.45 gives 1 + 0.667 = 1.667.
        Dim k As Double = Math.Min(1 + Math.Sqrt(0.2 / inp.d), 2.0)
        ' The ratio is capped at 0.02. It is also handed back through rhol for the report.
        rhol = CSng(Math.Min(inp.Asl / (inp.bw * inp.d), 0.02))
        ' The sign is flipped because NEd is tension positive, so compression gives a positive
        ' σcp, capped at 0.2 fcd. Tension gives a negative value with no lower cap.
        sigmacp = If(inp.Ac > 0, CSng(Math.Min(-NEd / inp.Ac, 0.2 * inp.fcd)), 0)
        ' 0.18/γc is the resistance coefficient. MPa times m² gives MN.
        Dim v1 As Double = (0.18 / inp.gammaC * k * Math.Pow(100 * rhol * inp.fck, 1 / 3.0) + 0.15 * sigmacp) * inp.bw * inp.d
        Dim v2 As Double = (0.035 * Math.Pow(k, 1.5) * Math.Sqrt(inp.fck) + 0.15 * sigmacp) * inp.bw * inp.d
        ' The larger of the formula value and the minimum value is taken, floored at 0 because a
        ' tensile σcp can push both below zero.
        Return CSng(Math.Max(Math.Max(v1, v2), 0))
    End Function

    ''' <summary>VRd,max (6.14) [MN].</summary>
    Public Shared Function VRdmax(inp As structShearInput, cotTeta As Double, cotAlfa As Double) As Single
        ' Strength reduction factor. For example, fck = 30 gives 0.6 × 0.88 = 0.528.
        Dim nu As Double = 0.6 * (1 - inp.fck / 250)
        ' The lever arm is 0.9d, the same z that ShearSection uses.
        Return CSng(inp.bw * 0.9 * inp.d * nu * inp.fcd * (cotTeta + cotAlfa) / (1 + cotTeta * cotTeta))
    End Function

    ''' <summary>Shear check of one section, 6.2.2/6.2.3 (MN, tension +).</summary>
    Public Shared Function ShearSection(inp As structShearInput, NEd As Single, VEd As Single, VpEd As Single) As clsShearBuffer.structShearResult
        Dim r As New clsShearBuffer.structShearResult
        Dim alfa As Double = inp.AlfaDeg * Math.PI / 180
        ' Angles within 0.001° of 90 get cot α of exactly 0, avoiding a tiny residue from Tan.
        Dim cotA As Double = If(Math.Abs(inp.AlfaDeg - 90) < 0.001, 0, 1 / Math.Tan(alfa))
        Dim sinA As Double = Math.Sin(alfa)
        Dim z As Double = 0.9 * inp.d
        ' Only the net magnitude |VEd − VpEd| is checked. The raw signed forces are stored
        ' separately for the report.
        Dim V As Double = Math.Abs(VEd - VpEd)
        r.NEd = NEd : r.VEd = VEd : r.VpEd = VpEd
        r.d = inp.d : r.z = CSng(z) : r.bw = inp.bw : r.Ac = inp.Ac : r.Asl = inp.Asl
        r.cotAlfa = CSng(cotA) : r.sinAlfa = CSng(sinA)
        r.VRdc = VRdc(inp, NEd, r.rhol, r.sigmacp)
        ' cot θ = 2.5 remains when V ≤ VRd,c, and Aswreq stays 0.
        Dim cotT As Double = 2.5
        r.Status = clsShearBuffer.enumShearStatus.Ok
        If V > r.VRdc AndAlso z > 0 Then
            ' With cot α ≥ 0, VRd,max falls as cot θ rises from 1 to 2.5. The flattest angle,
            ' which needs the least stirrups, is therefore taken whenever it still resists V.
            If VRdmax(inp, 2.5, cotA) >= V Then
                cotT = 2.5
            ElseIf VRdmax(inp, 1.0, cotA) < V Then
                cotT = 1.0
                r.Status = clsShearBuffer.enumShearStatus.VRdmaxExceeded
            Else
                ' Bisection for VRd,max = |V'|.
                Dim lo As Double = 1.0, hi As Double = 2.5
                ' lo always satisfies VRd,max ≥ V and hi never does. 60 halvings of the 1.5-wide
                ' interval leave lo as the flattest angle that still resists V.
                For it = 1 To 60
                    Dim m As Double = (lo + hi) / 2
                    If VRdmax(inp, m, cotA) >= V Then lo = m Else hi = m
                Next
                cotT = lo
            End If
            ' Aswreq = V/(z·fywd·(cot θ+cot α)·sin α) in m²/m. For example, 0.3/(0.405·435·2.5·1)
            ' = 0.000681, which is 681 mm²/m.
            r.Aswreq = CSng(V / (z * inp.fywd * (cotT + cotA) * sinA))
        End If
        r.cotTeta = CSng(cotT)
        r.VRdmax = VRdmax(inp, cotT, cotA)
        r.Aswprov = inp.AswProv
        If inp.AswProv > 0 And inp.TetaProvDeg > 0 Then
            ' The provided angle's cot θ is clamped to 1..2.5 before use.
            Dim cotP As Double = Math.Min(Math.Max(1 / Math.Tan(inp.TetaProvDeg * Math.PI / 180), 1.0), 2.5)
            ' The provided stirrup capacity is capped by VRd,max at the same angle.
            r.VRds = CSng(Math.Min(inp.AswProv * z * inp.fywd * (cotP + cotA) * sinA, VRdmax(inp, cotP, cotA)))
        End If
        ' PRV is set only when no MAX was found and stirrups are required. With no provided data
        ' VRd,s is 0, so any required section gets PRV.
        If r.Status = clsShearBuffer.enumShearStatus.Ok And r.Aswreq > 0 And r.VRds < V Then
            r.Status = clsShearBuffer.enumShearStatus.AswProvTooSmall
        End If
        Return r
    End Function

    ''' <summary>Report table.</summary>
    Public Sub Result(lines As List(Of Integer), NoOfSections As Integer)
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        Dim buffer As clsShearBuffer = synolorApp.Construction.CurrentReinforcment.ShearBuffer
        ' End column of each heading, used by HeadRow for right alignment.
        Dim ends() As Integer = {4, 8, 14, 19, 24, 30, 37, 44, 51, 56, 62, 68, 75, 82, 86}
        Dim h1() As String = If(sv,
            {"Linj", "Snt", "x", "d", "rhol", "scp", "VEd", "VpEd", "VRd,c", "cot", "Asw/s", "inl.", "VRd,s", "VRdmax", "St"},
            {"Line", "Sec", "x", "d", "rhol", "scp", "VEd", "VpEd", "VRd,c", "cot", "Asw/s", "prov", "VRd,s", "VRdmax", "St"})
        Dim h2() As String = If(sv,
            {" nr", " nr", "m", "mm", "%", "MPa", "kN", "kN", "kN", "θ", "mm2/m", "mm2/m", "kN", "kN", ""},
            {" no", " no", "m", "mm", "%", "MPa", "kN", "kN", "kN", "θ", "mm2/m", "mm2/m", "kN", "kN", ""})
        ' Holds 16 entries for 15 values: "1X" adds a space before the status text.
        Dim fmt() As String = {"A", "I4", "F6.2", "I5", "F5.2", "F6.2", "F7.1", "F7.1", "F7.1", "F5.2", "I6", "I6", "F7.1", "F7.1", "1X", "A"}
        Dim r As clsShearBuffer.structShearResult
        Dim doc = synolorApp.Doc
        doc.AddRows(2)
        doc.AddText(If(sv, "ULS, Tvärkraft, 6.2.2 och 6.2.3....@", "ULS, Shear design, 6.2.2 and 6.2.3....@"))
        doc.BeginTable(5)
        For Each line In lines
            For i = 0 To NoOfSections - 1
                ' A section is printed only when the report settings include it and Calc saved a
                ' result for it.
                If synolorApp.Construction.Reportstd.omUtSnitt(i) AndAlso buffer.TryGet(line, i, r) Then
                    If doc.PrintHeading(1) Then
                        doc.AddRows(1)
                        doc.AddText(HeadRow(h1, ends))
                        doc.AddText(HeadRow(h2, ends))
                    End If
                    ' Values are converted for printing: MN to kN ×1000, m to mm ×1000, m²/m to
                    ' mm²/m ×1e6, rhol to %, and the section index to a 1-based number.
                    doc.AddWrite(fmt, New Object() {clsLines.desc4(line), i + 1, r.x, r.d * 1000, r.rhol * 100, r.sigmacp,
                        r.VEd * 1000, r.VpEd * 1000, r.VRdc * 1000, r.cotTeta, r.Aswreq * 1000000.0, r.Aswprov * 1000000.0,
                        r.VRds * 1000, r.VRdmax * 1000, StatusCode(r.Status)})
                End If
            Next
        Next
        doc.EndTable()
        doc.AddText(If(sv, "MAX = VRd,max överskriden, PRV = VRd,s < |VEd-VpEd|",
                           "MAX = VRd,max exceeded, PRV = VRd,s < |VEd-VpEd|"))
    End Sub

    Public Shared Function StatusCode(e As clsShearBuffer.enumShearStatus) As String
        Select Case e
            Case clsShearBuffer.enumShearStatus.VRdmaxExceeded : Return "MAX"
            Case clsShearBuffer.enumShearStatus.AswProvTooSmall : Return "PRV"
            ' Ok, and any other status, prints "OK".
            Case Else : Return "OK"
        End Select
    End Function

    ''' <summary>Heading row, names right-aligned to their end columns.</summary>
    Public Shared Function HeadRow(names() As String, ends() As Integer) As String
        Dim s As String = ""
        For k = 0 To names.Length - 1
            Dim n As String = names(k)
            If k = 0 Then
                s = n
            ElseIf k = names.Length - 1 Then
                ' The last name starts one column after the previous end, not right-aligned.
                s = s.PadRight(ends(k - 1) + 1) & n
            Else
                ' Each middle name is padded so it ends at its end column, but s never shrinks.
                ' For example, "Line" followed by "Sec" with end 8 gives "Line Sec". An overlong
                ' name pushes the later ones right.
                s = s.PadRight(Math.Max(s.Length, ends(k) - n.Length)) & n
            End If
        Next
        Return s
    End Function

End Class
