Imports System.Math

''' <summary>ULS bending design (6.1) and the shift rule curve (9.2.1.3(2)).</summary>
Public Class clsULSBending
    ''' <summary>
    ''' Force supplies the design forces per line and section. AsCalc holds the results per line,
    ''' section and envelope.
    ''' </summary>
    Public Force As New clsSectionForce_bas(enumSectionForceType.ULSBending)
    Public AsCalc As New clsAsCalc

    ''' <summary>Sections of line to calculate; 0 for a line without forces.</summary>
    Public Shared Function SectionCount(f As clsSectionForce_bas, line As Integer) As Integer
        Try
            ' Limited by the force data, so a line with fewer force sections is designed only that
            ' far. A line absent from the forces makes f.Count throw, which gives 0.
            Return Min(synolorApp.Construction.CurrentReinforcment.NoOfSections, f.Count(line))
        Catch ex As KeyNotFoundException
            Return 0
        End Try
    End Function

    ''' <summary>ULS bending design of every line in Lines.ULSBending.</summary>
    Public Sub Calc()
        ' Cleared first, so invalid forces leave AsCalc empty rather than holding old results.
        AsCalc.Clear()
        If Not Force.Valid() Then Return
        Dim C As clsConcreteDesigner = synolorApp.Construction
        Dim uls As clsSectionConcreteULS = C.DimConcreteULS
        uls.Refresh()
        ' A path that is not a beam is treated as a slab, which changes the bars per layer that
        ' CalcFace uses.
        Dim bSlab As Boolean = Not C.Geometry.path.omBalk
        Dim NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax As Single
        For Each line In C.CurrentReinforcment.Lines.ULSBending
            For i = 0 To SectionCount(Force, line) - 1
                Dim sc As clsSectionCalc = clsSectionCalc.Load(line, i)
                Force.GetDimMd(line, i, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax)
                ' The min envelope designs the top face with MEdmin and NEdmin; the max envelope
                ' designs the bottom face.
                AsCalc.Save(line, i, enumEnvelope.min, CalcFace(sc, enumEnvelope.min, MEdmin, NEdmin, uls, C.ConcreteMaterial, bSlab))
                AsCalc.Save(line, i, enumEnvelope.max, CalcFace(sc, enumEnvelope.max, MEdmax, NEdmax, uls, C.ConcreteMaterial, bSlab))
            Next
        Next
    End Sub

    ''' <summary>As of face env for M [MNm], N [MN], repeated until the layer count repeats.</summary>
    Public Shared Function CalcFace(sc As clsSectionCalc, env As enumEnvelope, M As Single, N As Single,
            uls As clsSectionConcreteULS, mat As clsConcreteMaterial, bSlab As Boolean) As clsAsCalc.Result
        Dim bBottomT As Boolean = (env = enumEnvelope.max)
        Dim bar As clsRebar_bas = uls.Bar(env)
        Dim opp As clsRebar_bas = uls.Bar(If(bBottomT, enumEnvelope.min, enumEnvelope.max))
        Dim sec As clsDesignSection = uls.Section
        Dim fiw As Single = uls.FiW()
        ' Moves the moment by N times sc.nexc: M = 0.5, N = 1.0 and nexc = 0.1 give Mc = 0.6.
        Dim Mc As Single = M + N * sc.nexc
        ' Negated for the top face, so ULSAs gets the moment in the sign convention of the face
        ' being designed.
        Dim Mface As Single = If(bBottomT, Mc, -Mc)
        Dim nPer As Integer = sec.BarsPerLayer(Not bBottomT, bSlab)
        Dim c As Single = sec.Cover(Not bBottomT)
        ' d2 is the distance from the opposite face to the centre of its bar: cover, plus stirrup,
        ' plus half the opposite bar.
        Dim d2 As Single = sec.Cover(bBottomT) + fiw + opp.fi / 2
        Dim r As New clsAsCalc.Result With {.MEd = M, .NEd = N, .fi = bar.fi, .Layers = 1}
        Dim layers As Integer = 1, nb As Integer = 0
        ' The first pass assumes one layer: cover, plus stirrup, plus half the bar.
        Dim a As Single = c + fiw + bar.fi / 2
        ' Layer counts already tried. The loop ends when BarCentre returns one of them, which
        ' stops a 1→2→1 oscillation.
        Dim seen As New List(Of Integer)
        Dim st As enumRebarStatusCode = enumRebarStatusCode.InternalError
        Dim AsT, As2, xu As Single
        For pass = 1 To 10
            r.d = sc.h - a
            st = sc.ULSAs(Mface, N, bBottomT, r.d, d2, mat.fcd, bar.fyd, bar.Es, mat.lambda, mat.eta, mat.ecu3, AsT, As2, xu)
            seen.Add(layers)
            ' A failed design exits with the status from ULSAs, and r.d stays at the last tried
            ' depth.
            If st <> enumRebarStatusCode.Ok Then Exit For
            nb = clsSectionCalc.NoOfBars(AsT, bar.fi)
            Dim newLayers As Integer
            Dim aNew As Single = clsSectionCalc.BarCentre(c, fiw, bar.fi, nb, nPer, sec.Gap(bar.fi), newLayers)
            If seen.Contains(newLayers) Then Exit For
            layers = newLayers : a = aNew
            ' Reached only when ten passes produced no repeated layer count.
            If pass = 10 Then st = enumRebarStatusCode.InternalError
        Next
        ' Layers is reported as 0 when no bars are needed.
        r.As_ = AsT : r.As2 = As2 : r.nBars = nb : r.Layers = If(nb = 0, 0, layers)
        ' xd is the compression depth relative to d, and 0 when d is not positive.
        r.xd = If(r.d > 0, xu / r.d, 0)
        ' The layer limit only replaces an Ok status and never hides an earlier error.
        If st = enumRebarStatusCode.Ok And layers > sec.MaxLayers Then st = enumRebarStatusCode.ToManyLayers
        r.Status = st
        Return r
    End Function

    ''' <summary>Shift al [m] at (line, i) for depth d (6.2.2(5)).</summary>
    Private Shared Function Shift(line As Integer, i As Integer, d As Single) As Single
        Dim Asw, cotT, cotA As Single
        If synolorApp.Construction.ShearBuffer.TryGetCot(line, i, Asw, cotT, cotA) AndAlso Asw > 0 Then
            ' al = 0.45·d·(cotθ − cotα), never negative. Example: d = 0.5, cotθ = 2.5 and cotα = 0
            ' give 0.5625 m.
            Return Max(0, 0.45F * d * (cotT - cotA))
        End If
        ' Without a shear result or required shear reinforcement, the shift is d.
        Return d
    End Function

    ''' <summary>Shifted As curve of one line (mm², +top / −bottom).</summary>
    Public Sub AlCurve(env As enumEnvelope, line As Integer, X As List(Of Single), Y As List(Of Single))
        Dim xs As New List(Of Single), ys As New List(Of Single), als As New List(Of Single)
        Dim r As clsAsCalc.Result = Nothing
        For i = 0 To synolorApp.Construction.CurrentReinforcment.NoOfSections - 1
            If AsCalc.TryGet(line, i, env, r) Then
                xs.Add(synolorApp.Construction.Geometry.path.GetScrd(line, i))
                ' Converts m² to mm² for the curve.
                ys.Add(r.As_ * 1000000.0F)
                als.Add(Shift(line, i, r.d))
            End If
        Next
        ShiftCurve(xs, ys, als, clsAsCalc.Sign(env), X, Y)
    End Sub

    ''' <summary>Shifted curve of the max (or mean) As over lines.</summary>
    Public Sub AlCurve(env As enumEnvelope, lines As List(Of Integer), X As List(Of Single), Y As List(Of Single), bAverage As Boolean)
        If lines Is Nothing OrElse lines.Count = 0 Then Return
        Dim xs As New List(Of Single), ys As New List(Of Single), als As New List(Of Single)
        Dim r As clsAsCalc.Result = Nothing
        For i = 0 To synolorApp.Construction.CurrentReinforcment.NoOfSections - 1
            Dim n As Integer = 0, sum As Single = 0, mx As Single = 0, al As Single = 0
            For Each line In lines
                If AsCalc.TryGet(line, i, env, r) Then
                    n += 1 : sum += r.As_ : mx = Max(mx, r.As_)
                    ' The shift is the largest over the lines that have a result, even when ys
                    ' holds their mean.
                    al = Max(al, Shift(line, i, r.d))
                End If
            Next
            If n = 0 Then Continue For
            ' x comes from the first listed line's path coordinate, whichever lines had results.
            xs.Add(synolorApp.Construction.Geometry.path.GetScrd(lines(0), i))
            ys.Add(If(bAverage, sum / n, mx) * 1000000.0F)
            als.Add(al)
        Next
        ShiftCurve(xs, ys, als, clsAsCalc.Sign(env), X, Y)
    End Sub

    ''' <summary>Shift rule: appends (x, sign·max{As(ξ) : |ξ − x| ≤ al(x)}) at x_i and x_i ± al_i.</summary>
    Public Shared Sub ShiftCurve(xs As List(Of Single), ys As List(Of Single), als As List(Of Single), sign As Single,
            X As List(Of Single), Y As List(Of Single))
        Dim n As Integer = xs.Count
        If n = 0 Then Return
        Dim x0 As Single = xs(0), x1 As Single = xs(n - 1)
        Dim pts As New SortedSet(Of Single)
        For i = 0 To n - 1
            For Each p In New Single() {xs(i), xs(i) - als(i), xs(i) + als(i)}
                ' Candidates are each section and each ±al, clamped to the curve's range.
                ' SortedSet drops duplicates and returns them in ascending order.
                pts.Add(Min(Max(p, x0), x1))
            Next
        Next
        For Each p In pts
            ' The shift at p is interpolated between neighbouring sections.
            Dim al As Single = At(xs, als, p)
            Dim lo As Single = Max(p - al, x0), hi As Single = Min(p + al, x1)
            ' Both window ends are interpolated and every section inside is added. Example:
            ' sections at 0, 1, 2 with As 100, 300, 200 and al = 0.5 at p = 0.5 give the window
            ' 0..1 and the value 300.
            Dim S As Single = Max(At(xs, ys, lo), At(xs, ys, hi))
            For i = 0 To n - 1
                If xs(i) >= lo And xs(i) <= hi Then S = Max(S, ys(i))
            Next
            X.Add(p) : Y.Add(sign * S)
        Next
    End Sub

    ''' <summary>Linear interpolation of v over xs at p.</summary>
    Private Shared Function At(xs As List(Of Single), v As List(Of Single), p As Single) As Single
        Dim n As Integer = xs.Count
        ' Outside the range, the end values are held. The scan below expects xs in ascending
        ' order.
        If p <= xs(0) Then Return v(0)
        If p >= xs(n - 1) Then Return v(n - 1)
        For i = 0 To n - 2
            If p >= xs(i) And p <= xs(i + 1) Then
                ' At coincident x positions the larger value is taken, which also avoids dividing
                ' by zero.
                If xs(i + 1) = xs(i) Then Return Max(v(i), v(i + 1))
                Return v(i) + (v(i + 1) - v(i)) * (p - xs(i)) / (xs(i + 1) - xs(i))
            End If
        Next
        Return v(n - 1)
    End Function
End Class
