Imports System.Math

''' <summary>
''' ULS bending design, EN 1992-1-1 6.1 (calc.md §5): required As per line, section and face with
''' layers, and the shifted tensile-force curve of the shift rule 9.2.1.3(2).
''' </summary>
Public Class clsULSBending
    Public Force As New clsSectionForce_bas(enumSectionForceType.ULSBending)
    Public AsCalc As New clsAsCalc(False)

#Region "Indata"
    ''' <summary>ULS bending has no own inputs (its Force is persisted by Construction).</summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        Return False
    End Function

    Public Sub SetIndataParam()
    End Sub

    Public Sub GetIndataParam()
    End Sub
#End Region

    ''' <summary>Forces present and results stored.</summary>
    Public Function Valid() As Boolean
        Return Force.Valid() And AsCalc.Count > 0
    End Function

    ''' <summary>Sections of line to calculate: min(NoOfSections, Force.Count(line)); 0 for a line without forces.</summary>
    Public Shared Function SectionCount(ByVal f As clsSectionForce_bas, ByVal line As Integer) As Integer
        Try
            Return Min(synolorApp.Construction.CurrentReinforcment.NoOfSections, f.Count(line))
        Catch ex As KeyNotFoundException
            Return 0
        End Try
    End Function

    ''' <summary>Runs the ULS bending design for every line in Lines.ULSBending (clears the old results first).</summary>
    Public Sub Calc()
        AsCalc.Clear()
        If Not Force.Valid() Then Return
        Dim uls As clsSectionConcreteULS = synolorApp.Construction.DimConcreteULS
        uls.Refresh()
        Dim bSlab As Boolean = Not synolorApp.Construction.Geometry.path.omBalk
        Dim NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax As Single
        For Each line As Integer In synolorApp.Construction.CurrentReinforcment.Lines.ULSBending
            For i As Integer = 0 To SectionCount(Force, line) - 1
                Dim sc As clsSectionCalc = clsSectionCalc.Load(line, i)
                Force.GetDimMd(line, i, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax)
                AsCalc.Save(line, i, enumEnvelope.min, CalcFace(sc, enumEnvelope.min, MEdmin, NEdmin, uls, synolorApp.Construction.ConcreteMaterial, bSlab))
                AsCalc.Save(line, i, enumEnvelope.max, CalcFace(sc, enumEnvelope.max, MEdmax, NEdmax, uls, synolorApp.Construction.ConcreteMaterial, bSlab))
            Next
        Next
    End Sub

    ''' <summary>
    ''' As of the face of env (min = top, max = bottom) for M [MNm] and N [MN] with the layer loop of
    ''' §4.3: bars → layers → new bar centre and d → recompute, until the layer count repeats.
    ''' </summary>
    Public Shared Function CalcFace(ByVal sc As clsSectionCalc, ByVal env As enumEnvelope, ByVal M As Single, ByVal N As Single,
                                    ByVal uls As clsSectionConcreteULS, ByVal mat As clsConcreteMaterial, ByVal bSlab As Boolean) As clsAsCalc.Result
        Dim bBottomT As Boolean = (env = enumEnvelope.max)
        Dim bar As clsRebar_bas = uls.Bar(env)
        Dim opp As clsRebar_bas = uls.Bar(If(bBottomT, enumEnvelope.min, enumEnvelope.max))
        Dim sec As clsDesignSection = uls.Section
        Dim fiw As Single = uls.FiW()
        Dim Mc As Single = M + N * sc.nexc
        Dim Mface As Single = If(bBottomT, Mc, -Mc)
        Dim nPer As Integer = sec.BarsPerLayer(Not bBottomT, bSlab)
        Dim c As Single = sec.Cover(Not bBottomT)
        Dim d2 As Single = sec.Cover(bBottomT) + fiw + opp.fi / 2
        Dim r As New clsAsCalc.Result With {.MEd = M, .NEd = N, .fi = bar.fi, .Layers = 1}
        Dim layers As Integer = 1, nb As Integer = 0
        Dim a As Single = c + fiw + bar.fi / 2
        Dim seen As New List(Of Integer)
        Dim st As enumRebarStatusCode = enumRebarStatusCode.InternalError
        Dim AsT, As2, xu As Single
        For pass As Integer = 1 To 10
            r.d = sc.h - a
            st = sc.ULSAs(Mface, N, bBottomT, r.d, d2, mat.fcd, bar.fyd, bar.Es, mat.lambda, mat.eta, mat.ecu3, AsT, As2, xu)
            seen.Add(layers)
            If st <> enumRebarStatusCode.Ok Then Exit For
            nb = clsSectionCalc.NoOfBars(AsT, bar.fi)
            Dim newLayers As Integer
            Dim aNew As Single = clsSectionCalc.BarCentre(c, fiw, bar.fi, nb, nPer, sec.Gap(bar.fi), newLayers)
            If seen.Contains(newLayers) Then Exit For
            layers = newLayers : a = aNew
            If pass = 10 Then st = enumRebarStatusCode.InternalError
        Next
        r.As_ = AsT : r.As2 = As2 : r.nBars = nb : r.Layers = If(nb = 0, 0, layers)
        r.xd = If(r.d > 0, xu / r.d, 0)
        If st = enumRebarStatusCode.Ok And layers > sec.MaxLayers Then st = enumRebarStatusCode.ToManyLayers
        r.Status = st
        Return r
    End Function

    ''' <summary>Shift al [m] at (line, i) for face depth d: 0.45 d (cotθ − cotα) where stirrups are needed, else d (6.2.2(5)).</summary>
    Private Shared Function Shift(ByVal line As Integer, ByVal i As Integer, ByVal d As Single) As Single
        Dim Asw, cotT, cotA As Single
        Try
            If synolorApp.Construction.ShearBuffer.TryGetCot(line, i, Asw, cotT, cotA) AndAlso Asw > 0 Then
                Return Max(0, 0.45F * d * (cotT - cotA))
            End If
        Catch ex As Exception
        End Try
        Return d
    End Function

    ''' <summary>Shifted As curve of one line (mm², +top / −bottom).</summary>
    Public Sub AlCurve(ByVal env As enumEnvelope, ByVal line As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        Dim xs As New List(Of Single), ys As New List(Of Single), als As New List(Of Single)
        Dim r As clsAsCalc.Result = Nothing
        For i As Integer = 0 To synolorApp.Construction.CurrentReinforcment.NoOfSections - 1
            If AsCalc.TryGet(line, i, env, r) Then
                xs.Add(synolorApp.Construction.Geometry.path.GetScrd(line, i))
                ys.Add(r.As_ * 1000000.0F)
                als.Add(Shift(line, i, r.d))
            End If
        Next
        ShiftCurve(xs, ys, als, If(env = enumEnvelope.min, 1.0F, -1.0F), X, Y)
    End Sub

    ''' <summary>Shifted curve of the combined As over lines (Max, or Medel when bAverage); al = max over the lines.</summary>
    Public Sub AlCurve(ByVal env As enumEnvelope, ByVal lines As List(Of Integer), ByVal X As List(Of Single), ByVal Y As List(Of Single), ByVal bAverage As Boolean)
        If lines Is Nothing OrElse lines.Count = 0 Then Return
        Dim xs As New List(Of Single), ys As New List(Of Single), als As New List(Of Single)
        Dim r As clsAsCalc.Result = Nothing
        For i As Integer = 0 To synolorApp.Construction.CurrentReinforcment.NoOfSections - 1
            Dim n As Integer = 0, sum As Single = 0, mx As Single = 0, al As Single = 0
            For Each line As Integer In lines
                If AsCalc.TryGet(line, i, env, r) Then
                    n += 1 : sum += r.As_ : mx = Max(mx, r.As_)
                    al = Max(al, Shift(line, i, r.d))
                End If
            Next
            If n = 0 Then Continue For
            xs.Add(synolorApp.Construction.Geometry.path.GetScrd(lines(0), i))
            ys.Add(If(bAverage, sum / n, mx) * 1000000.0F)
            als.Add(al)
        Next
        ShiftCurve(xs, ys, als, If(env = enumEnvelope.min, 1.0F, -1.0F), X, Y)
    End Sub

    ''' <summary>
    ''' Shift rule: S(x) = max{As(ξ) : |ξ − x| ≤ al(x)} at the points {x_i} ∪ {x_i ± al_i} (clipped to
    ''' the curve's range), As and al piecewise linear over the sections; appends (x, sign·S).
    ''' </summary>
    Public Shared Sub ShiftCurve(ByVal xs As List(Of Single), ByVal ys As List(Of Single), ByVal als As List(Of Single), ByVal sign As Single,
                                 ByVal X As List(Of Single), ByVal Y As List(Of Single))
        Dim n As Integer = xs.Count
        If n = 0 Then Return
        Dim x0 As Single = xs(0), x1 As Single = xs(n - 1)
        Dim pts As New SortedSet(Of Single)
        For i As Integer = 0 To n - 1
            For Each p As Single In New Single() {xs(i), xs(i) - als(i), xs(i) + als(i)}
                pts.Add(Min(Max(p, x0), x1))
            Next
        Next
        For Each p As Single In pts
            Dim al As Single = At(xs, als, p)
            Dim lo As Single = Max(p - al, x0), hi As Single = Min(p + al, x1)
            Dim S As Single = Max(At(xs, ys, lo), At(xs, ys, hi))
            For i As Integer = 0 To n - 1
                If xs(i) >= lo And xs(i) <= hi Then S = Max(S, ys(i))
            Next
            X.Add(p) : Y.Add(sign * S)
        Next
    End Sub

    ''' <summary>Linear interpolation of v over xs at p (end values outside; the larger value at a jump).</summary>
    Private Shared Function At(ByVal xs As List(Of Single), ByVal v As List(Of Single), ByVal p As Single) As Single
        Dim n As Integer = xs.Count
        If p <= xs(0) Then Return v(0)
        If p >= xs(n - 1) Then Return v(n - 1)
        For i As Integer = 0 To n - 2
            If p >= xs(i) And p <= xs(i + 1) Then
                If xs(i + 1) = xs(i) Then Return Max(v(i), v(i + 1))
                Return v(i) + (v(i + 1) - v(i)) * (p - xs(i)) / (xs(i + 1) - xs(i))
            End If
        Next
        Return v(n - 1)
    End Function
End Class
