''' <summary>Provided longitudinal bars and cover curves (EN 1992-1-1 8.4, 9.2.1.3).</summary>
Public Class clsAsBending
    ''' <summary>
    ''' Holds the provided bars; other members read them by edge through BarsOf.
    ''' </summary>
    Public BendingList As New clsBendingList
    Public Actual As New clsAsActual
    ''' <summary>
    ''' Position tolerance in m, i.e. 1 mm.
    ''' </summary>
    Private Const ftol As Single = 0.001

    ''' <summary>Per bar group: count, signed area m² (+ top), start, end, diameter.</summary>
    Public Sub GetBendingList(ByRef lstAntal As List(Of Integer), ByRef lstAs As List(Of Single), ByRef lstXBeg As List(Of Single), ByRef lstXEnd As List(Of Single), ByRef lstDiam As List(Of Single))
        Dim bBalk As Boolean = synolorApp.Construction.Geometry.path.omBalk
        For i = 0 To BendingList.Count - 1
            Dim b = BendingList.Bar(i)
            lstAntal.Add(b.Antal)
            ' Sign carries the edge: top bars positive, bottom and stirrup bars negative.
            lstAs.Add(If(b.Kant = enumKant.eok, 1, -1) * clsBendingList.Area(b, bBalk))
            lstXBeg.Add(b.xBeg)
            lstXEnd.Add(b.xEnd)
            lstDiam.Add(b.Diam)
        Next
    End Sub

    Private Shared Function KantOf(e As enumEnvelope) As enumKant
        ' The min envelope is covered by top bars and the max envelope by bottom bars.
        Return If(e = enumEnvelope.min, enumKant.eok, enumKant.euk)
    End Function

    ''' <summary>Anchorage length lbd (m), EN 1992-1-1 8.4.</summary>
    Public Function Lbd(diam As Single, kant As enumKant) As Single
        Dim r As clsRebar_bas = If(kant = enumKant.eok, synolorApp.Construction.DimConcreteULS.AsTop, synolorApp.Construction.DimConcreteULS.AsBottom)
        Dim fyd As Single = r.fyd
        Dim fctd As Single = synolorApp.Construction.ConcreteMaterial.fctd
        ' Top bars get eta1 0.7; above 32 mm eta2 drops, e.g. 40 mm gives (132 − 40) / 100 = 0.92.
        Dim eta1 As Single = If(kant = enumKant.eok, 0.7F, 1.0F)
        Dim eta2 As Single = If(diam <= 0.032F, 1.0F, (132.0F - diam * 1000.0F) / 100.0F)
        Dim fbd As Single = 2.25F * eta1 * eta2 * fctd
        ' Example: ø 0.016, fyd 435, fctd 1.2, bottom bar gives fbd = 2.7 and lbrqd = 0.004 · 435
        ' / 2.7 ≈ 0.64 m.
        Dim lbrqd As Single = diam / 4.0F * fyd / fbd
        ' Never below 10 ø or 0.1 m, so a thin bar with a short lbrqd still gets 0.1 m.
        Return Math.Max(lbrqd, Math.Max(0.3F * lbrqd, Math.Max(10.0F * diam, 0.1F)))
    End Function

    Private Sub Range(line As Integer, ByRef x0 As Single, ByRef xn As Single)
        Dim N As Integer = synolorApp.Construction.CurrentReinforcment.NoOfSections
        x0 = synolorApp.Construction.Geometry.path.GetScrd(line, 0)
        ' With no sections N − 1 is clamped to 0, so both ends read section 0.
        xn = synolorApp.Construction.Geometry.path.GetScrd(line, Math.Max(N - 1, 0))
    End Sub

    Private Function Factor(b As clsBendingList.structBar, x As Single, lb As Single, x0 As Single, xn As Single) As Single
        If x < b.xBeg - ftol OrElse x > b.xEnd + ftol Then Return 0
        Dim f As Single = 1
        If b.xBeg > x0 + ftol Then f = Math.Min(f, (x - b.xBeg) / lb)
        If b.xEnd < xn - ftol Then f = Math.Min(f, (b.xEnd - x) / lb)
        Return Math.Max(0, Math.Min(1, f))
    End Function

    ''' <summary>Provided area at x (mm², + top/min, − bottom/max).</summary>
    Public Function AsAtmm2(line As Integer, e As enumEnvelope, x As Single) As Single
        ' Converts m² to mm² and applies the envelope sign from clsAsCalc.Sign.
        Return clsAsCalc.Sign(e) * ProvidedAt(BarsOf(KantOf(e)), line, x) * 1000000.0F
    End Function

    Private Function BarsOf(kant As enumKant) As List(Of clsBendingList.structBar)
        Dim l As New List(Of clsBendingList.structBar)
        For i = 0 To BendingList.Count - 1
            If BendingList.Bar(i).Kant = kant Then l.Add(BendingList.Bar(i))
        Next
        Return l
    End Function

    Private Function ProvidedAt(bars As List(Of clsBendingList.structBar), line As Integer, x As Single) As Single
        Dim x0, xn As Single
        Range(line, x0, xn)
        Dim bBalk As Boolean = synolorApp.Construction.Geometry.path.omBalk
        Dim a As Single = 0
        For Each b In bars
            a += clsBendingList.Area(b, bBalk) * Factor(b, x, Lbd(b.Diam, b.Kant), x0, xn)
        Next
        Return a
    End Function

    ''' <summary>
    ''' Breakpoints of the provided curve: every section, each bar end and, with bRamps, the ramp
    ''' ends and the midpoint, which is the peak when the ramps meet before full area. Points
    ''' outside the line are dropped; SortedSet sorts and removes duplicates.
    ''' </summary>
    Private Function Points(bars As List(Of clsBendingList.structBar), line As Integer, bRamps As Boolean) As List(Of Single)
        Dim x0, xn As Single
        Range(line, x0, xn)
        Dim pts As New SortedSet(Of Single)
        For s = 0 To synolorApp.Construction.CurrentReinforcment.NoOfSections - 1
            pts.Add(synolorApp.Construction.Geometry.path.GetScrd(line, s))
        Next
        For Each b In bars
            Dim lb As Single = Lbd(b.Diam, b.Kant)
            Dim cand As New List(Of Single) From {b.xBeg, b.xEnd}
            If bRamps Then cand.AddRange({b.xBeg + lb, b.xEnd - lb, (b.xBeg + b.xEnd) / 2})
            For Each x In cand
                If x >= x0 AndAlso x <= xn Then pts.Add(x)
            Next
        Next
        Return pts.ToList()
    End Function

    ''' <summary>Provided cover curve of side e (mm², signed).</summary>
    Public Sub CurveAsmm2(line As Integer, e As enumEnvelope, ByRef ScrdX As List(Of Single), ByRef AsY As List(Of Single))
        Dim bars As List(Of clsBendingList.structBar) = BarsOf(KantOf(e))
        ' Provided area is linear between breakpoints, so straight segments through these points
        ' reproduce it exactly.
        For Each x In Points(bars, line, True)
            ScrdX.Add(x)
            AsY.Add(clsAsCalc.Sign(e) * ProvidedAt(bars, line, x) * 1000000.0F)
        Next
    End Sub

    ''' <summary>Aso at x (mm², signed): bars reaching lbd + 0.9 h past x (6.2.2(1)).</summary>
    Public Function AsoAtmm2(line As Integer, e As enumEnvelope, x As Single) As Single
        Dim x0, xn As Single
        Range(line, x0, xn)
        Dim bBalk As Boolean = synolorApp.Construction.Geometry.path.omBalk
        ' 0.9 times the full depth of the section nearest x.
        Dim d As Single = 0.9F * Height(line, x)
        Dim a As Single = 0
        For Each b In BarsOf(KantOf(e))
            If x < b.xBeg - ftol OrElse x > b.xEnd + ftol Then Continue For
            Dim need As Single = Lbd(b.Diam, b.Kant) + d
            ' A bar counts toward Aso if it runs to an end of the line or extends at least lbd +
            ' 0.9 h past x on one side: with lbd 0.6 and h 0.5, a bar reaching 1.1 m beyond x
            ' counts.
            If b.xBeg <= x0 + ftol OrElse b.xEnd >= xn - ftol OrElse Math.Max(x - b.xBeg, b.xEnd - x) >= need - ftol Then
                a += clsBendingList.Area(b, bBalk)
            End If
        Next
        Return clsAsCalc.Sign(e) * a * 1000000.0F
    End Function

    Private Function Height(line As Integer, x As Single) As Single
        ' Nearest section by position; a tie keeps the earlier one, and with no sections h stays
        ' 0.
        Dim best As Single = Single.MaxValue, h As Single = 0
        For s = 0 To synolorApp.Construction.CurrentReinforcment.NoOfSections - 1
            Dim r As structGeomSection = synolorApp.Construction.Geometry.path.Record(line, s)
            If Math.Abs(r.scrd - x) < best Then
                best = Math.Abs(r.scrd - x)
                h = r.hok + r.huk
            End If
        Next
        Return h
    End Function

    ''' <summary>Aso curve of side e (mm², signed).</summary>
    Public Sub CurveAsomm2(line As Integer, e As enumEnvelope, ByRef ScrdX As List(Of Single), ByRef AsY As List(Of Single))
        For Each x In Points(BarsOf(KantOf(e)), line, False)
            ScrdX.Add(x)
            AsY.Add(AsoAtmm2(line, e, x))
        Next
    End Sub

    ''' <summary>Interpolated |Y| at x; 0 outside.</summary>
    Public Shared Function Interpolate(X As List(Of Single), Y As List(Of Single), xv As Single) As Single
        ' Uses the shorter list length; X must be ascending. Within 1 mm before the first point or
        ' after the last, the end value holds; further out the result is 0.
        Dim n As Integer = Math.Min(X.Count, Y.Count)
        If n = 0 Then Return 0
        If xv <= X(0) Then Return If(xv < X(0) - ftol, 0, Math.Abs(Y(0)))
        For k = 1 To n - 1
            If xv <= X(k) Then
                ' Two points at one x form a step; the larger side is returned so the jump is not
                ' averaged away.
                If X(k) - X(k - 1) < 0.000001 Then Return Math.Max(Math.Abs(Y(k - 1)), Math.Abs(Y(k)))
                Dim t As Single = (xv - X(k - 1)) / (X(k) - X(k - 1))
                ' X {0, 2}, Y {−100, −300}, xv 0.5: t = 0.25, result 100 + 0.25 · 200 = 150.
                Return Math.Abs(Y(k - 1)) + t * (Math.Abs(Y(k)) - Math.Abs(Y(k - 1)))
            End If
        Next
        Return If(xv > X(n - 1) + ftol, 0, Math.Abs(Y(n - 1)))
    End Function

    ''' <summary>Generates bars covering the current line's demand.</summary>
    Public Sub Generate()
        Dim c As clsConcreteDesigner = synolorApp.Construction
        Dim line As Integer = c.CurrentReinforcment.Lines.current
        Dim N As Integer = c.CurrentReinforcment.NoOfSections
        BendingList.Clear()
        For Each e In {enumEnvelope.min, enumEnvelope.max}
            Dim kant As enumKant = KantOf(e)
            ' An edge whose option is off gets no bars at all.
            If kant = enumKant.eok AndAlso Not c.omArmeringOk.Value Then Continue For
            If kant = enumKant.euk AndAlso Not c.omArmeringUk.Value Then Continue For
            Dim DX As New List(Of Single), DY As New List(Of Single), SX As New List(Of Single), SY As New List(Of Single)
            ' Demand counts only when the current line is in the ULS or SLS list; with neither,
            ' both curves are empty and Cover adds nothing.
            If c.CurrentReinforcment.Lines.ULSBending.Contains(line) Then c.ULSBending.AlCurve(e, line, DX, DY)
            If c.CurrentReinforcment.Lines.SLSBending.Contains(line) Then c.SLSCrackWidth.AsCalc.Asmm2(e, line, N, SX, SY)
            Dim diam As Single = c.DimConcreteULS.Bar(e).fi
            Dim nLayer As Integer = If(kant = enumKant.eok, c.DimConcreteULS.Section.nPerLayerTop.num, c.DimConcreteULS.Section.nPerLayerBottom.num)
            For Each b In Cover(line, kant, diam, nLayer, DX, DY, SX, SY)
                BendingList.Add(b)
            Next
        Next
        c.UpdateAsBendingMaxmm2()
    End Sub

    ''' <summary>Bar groups of one edge covering max(|D|, |S|) (mm²).</summary>
    Public Function Cover(line As Integer, kant As enumKant, diam As Single, nLayer As Integer,
                          DX As List(Of Single), DY As List(Of Single), SX As List(Of Single), SY As List(Of Single)) As List(Of clsBendingList.structBar)
        Dim bBalk As Boolean = synolorApp.Construction.Geometry.path.omBalk
        ' nLayer of 0 or less falls back to 4 bars for a beam and 150 for a slab.
        If nLayer <= 0 Then nLayer = If(bBalk, 4, 150)
        Dim x0, xn As Single
        Range(line, x0, xn)
        Dim lb As Single = Lbd(diam, kant)
        ' 0.5 mm² expressed in m², matching the m² units of def.
        Dim tol As Single = 0.0000005F
        Dim result As New List(Of clsBendingList.structBar)
        ' Unit group: one bar for a beam, a full layer of nLayer bars for a slab; aBar is its area
        ' in m².
        Dim unit As New clsBendingList.structBar With {.Antal = If(bBalk, 1, nLayer), .Diam = diam, .Kant = kant}
        Dim aBar As Single = clsBendingList.Area(unit, bBalk)
        ' Each pass measures deficit = demand − provided at the breakpoints of the current bars
        ' and of both demand curves, then adds one group per run of short points; passes stop when
        ' none is short, or after 100.
        For iter = 1 To 100
            Dim pts As List(Of Single) = Points(result, line, True)
            Dim ps As New SortedSet(Of Single)(pts)
            For Each x In DX.Concat(SX)
                If x >= x0 AndAlso x <= xn Then ps.Add(x)
            Next
            pts = ps.ToList()
            Dim def As New List(Of Single)
            For Each x In pts
                Dim dem As Single = Math.Max(Interpolate(DX, DY, x), Interpolate(SX, SY, x)) / 1000000.0F
                def.Add(dem - ProvidedAt(result, line, x))
            Next
            Dim added As Boolean = False
            Dim k As Integer = 0
            Dim newBars As New List(Of clsBendingList.structBar)
            While k < pts.Count
                If def(k) > tol Then
                    Dim k1 As Integer = k, maxdef As Single = 0
                    While k < pts.Count AndAlso def(k) > tol
                        maxdef = Math.Max(maxdef, def(k))
                        k += 1
                    End While
                    ' The group spans from the point before the run to the point after it, widened
                    ' by lbd, rounded outward to 0.05 m and clipped to the line: a = 3.03, b =
                    ' 4.21, lb 0.6 give 2.40 to 4.85.
                    Dim a As Single = pts(Math.Max(k1 - 1, 0)), b As Single = pts(Math.Min(k, pts.Count - 1))
                    Dim bar As clsBendingList.structBar = unit
                    ' Beam count is the worst deficit over twice the bar area, rounded up and kept
                    ' within 1..nLayer: 1000 mm² with 201 mm² bars gives ceil(2.49) = 3.
                    If bBalk Then bar.Antal = Math.Min(nLayer, Math.Max(1, CInt(Math.Ceiling(maxdef / aBar / 2))))
                    bar.xBeg = Math.Max(x0, CSng(Math.Floor((a - lb) * 20.0F) / 20.0F))
                    bar.xEnd = Math.Min(xn, CSng(Math.Ceiling((b + lb) * 20.0F) / 20.0F))
                    newBars.Add(bar)
                    added = True
                Else
                    k += 1
                End If
            End While
            ' A pass that adds nothing ends the loop; after 100 passes the bars found so far are
            ' returned whatever remains short.
            If Not added Then Exit For
            For Each nb In newBars
                ' Join a group over the same stretch while a layer holds both.
                Dim j As Integer = result.FindIndex(Function(r) bBalk AndAlso r.xBeg = nb.xBeg AndAlso r.xEnd = nb.xEnd AndAlso r.Antal + nb.Antal <= nLayer)
                If j >= 0 Then
                    Dim m As clsBendingList.structBar = result(j)
                    m.Antal += nb.Antal
                    result(j) = m
                Else
                    result.Add(nb)
                End If
            Next
        Next
        Return result
    End Function

    ''' <summary>
    ''' Writes the parameters back only when the list reports a change, and returns that flag.
    ''' </summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        Dim b As Boolean = BendingList.Modifierad()
        If b Then BendingList.SetIndataParam()
        Return b
    End Function

    Public Sub SetIndataParam()
        BendingList.SetIndataParam()
    End Sub

    Public Sub GetIndataParam()
        BendingList.GetIndataParam()
    End Sub
End Class
