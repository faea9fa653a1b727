Imports System.Math

''' <summary>Shared section routines (m, MN, MNm, MPa; z down from the top edge).</summary>
Public Class clsSectionCalc
    Public h As Single
    Public bw As Single
    ''' <summary>
    ''' The top flange is described by its width, thickness and the depth where its haunch meets bw;
    ''' the bottom flange mirrors this, measured up from the bottom edge.
    ''' </summary>
    Public bfTop, tTop, tsTop As Single
    Public bfBottom, tBottom, tsBottom As Single
    ''' <summary>Section type 1..10 (7 = slab strip).</summary>
    Public Typ As Integer = 1
    ''' <summary>N axis below the centroid [m]: Mc = M + N·nexc.</summary>
    Public nexc As Single
    ''' <summary>scrd of the section [m].</summary>
    Public x As Single
    ''' <summary>Gross area [m²], centroid depth [m], second moment [m4].</summary>
    Public A, zc, I As Single

    Public Sub New()
    End Sub

    ''' <summary>Rectangular section h × b.</summary>
    Public Sub New(h As Single, b As Single)
        Me.h = h : Me.bw = b
        Gross()
    End Sub

    ''' <summary>Section (line, i) of Geometry.path.</summary>
    Public Shared Function Load(line As Integer, i As Integer) As clsSectionCalc
        Dim matt(8) As Single, iTyp As Integer, fNexc As Single, xkrd As Single
        synolorApp.Construction.Geometry.path.GetMatt(line, i, xkrd, enumEnvelope.min, iTyp, matt, fNexc)
        Dim s As New clsSectionCalc
        s.x = xkrd : s.Typ = iTyp : s.nexc = fNexc
        s.h = matt(0)
        ' Falls back to matt(1) when matt(0) is not positive.
        If s.h <= 0 Then s.h = matt(1)
        s.bw = matt(2)
        ' Type 7 uses a 1 m wide strip and ignores flanges; type 1 stays rectangular, and only
        ' other types read flange data.
        If iTyp = 7 Then
            s.bw = 1.0F
        ElseIf iTyp <> 1 Then
            s.bfTop = matt(3) : s.tTop = matt(4) : s.tsTop = matt(5)
            s.bfBottom = matt(6) : s.tBottom = matt(7) : s.tsBottom = matt(8)
        End If
        s.Gross()
        Return s
    End Function

    ''' <summary>Width b(z) with flanges and haunches.</summary>
    Public Function Width(z As Double) As Double
        Dim b As Double = bw
        If bfTop > 0 And tTop > 0 Then
            If z <= tTop Then
                b = bfTop
            ElseIf z < tsTop Then
                ' Linear haunch, e.g. bfTop = 1.2, bw = 0.3, tTop = 0.15 and tsTop = 0.25 give a
                ' width of 0.75 at z = 0.2.
                b = bfTop + (bw - bfTop) * (z - tTop) / (tsTop - tTop)
            End If
        End If
        Dim zu As Double = h - z
        If bfBottom > 0 And tBottom > 0 Then
            If zu <= tBottom Then
                ' Where top and bottom zones overlap, the wider width wins.
                b = Max(b, bfBottom)
            ElseIf zu < tsBottom Then
                b = Max(b, bfBottom + (bw - bfBottom) * (zu - tBottom) / (tsBottom - tBottom))
            End If
        End If
        Return b
    End Function

    ''' <summary>Width at the top or bottom edge [m].</summary>
    Public Function EdgeWidth(bTop As Boolean) As Single
        Return CSng(If(bTop, Width(0), Width(h)))
    End Function

    ''' <summary>∫b dz, ∫b z dz, ∫b z² dz over [za, zb].</summary>
    Public Sub Integrate(za As Double, zb As Double, ByRef Ar As Double, ByRef S As Double, ByRef I0 As Double)
        Ar = 0 : S = 0 : I0 = 0
        If zb <= za Then Return
        Dim pts As New List(Of Double) From {za, zb}
        ' Splits at every point where the width can change slope, so b(z) is linear on each piece
        ' and the closed forms below are exact.
        For Each p In New Double() {tTop, tsTop, h - tsBottom, h - tBottom}
            If p > za And p < zb Then pts.Add(p)
        Next
        pts.Sort()
        For j = 0 To pts.Count - 2
            Dim z0 As Double = pts(j), L As Double = pts(j + 1) - pts(j)
            If L <= 0 Then Continue For
            ' Widths are sampled just inside each piece so a step at a flange edge is not taken
            ' from the neighbouring piece.
            Dim b0 As Double = Width(z0 + 0.000000001 * L), b1 As Double = Width(pts(j + 1) - 0.000000001 * L)
            Dim k As Double = (b1 - b0) / L
            ' Closed-form integrals of b = b0 + k·t, with t measured from z0, over the piece.
            Ar += b0 * L + k * L * L / 2
            S += b0 * z0 * L + b0 * L * L / 2 + k * z0 * L * L / 2 + k * L ^ 3 / 3
            I0 += b0 * ((z0 + L) ^ 3 - z0 ^ 3) / 3 + k * (z0 * z0 * L * L / 2 + 2 * z0 * L ^ 3 / 3 + L ^ 4 / 4)
        Next
    End Sub

    ''' <summary>Computes A, zc, I of the gross concrete section.</summary>
    Public Sub Gross()
        Dim Ar, S, I0 As Double
        Integrate(0, h, Ar, S, I0)
        A = CSng(Ar)
        If Ar > 0 Then
            zc = CSng(S / Ar)
            ' Parallel-axis shift to the centroid, e.g. a 0.3 × 0.5 rectangle gives A = 0.15, zc =
            ' 0.25 and I = 0.0125 − 0.009375 = 0.003125.
            I = CSng(I0 - S * S / Ar)
        Else
            zc = h / 2 : I = 0
        End If
    End Sub

    ''' <summary>Area of an edge strip of depth s and its centroid distance.</summary>
    Public Sub EdgeZone(bFromTop As Boolean, s As Double, ByRef Ar As Double, ByRef a As Double)
        Dim S1, I0 As Double
        ' Depth is clamped to 0..h; a is measured from the chosen edge, and is 0 when the strip
        ' has no area.
        s = Min(Max(s, 0), h)
        If bFromTop Then
            Integrate(0, s, Ar, S1, I0)
            a = If(Ar > 0, S1 / Ar, 0)
        Else
            Integrate(h - s, h, Ar, S1, I0)
            a = If(Ar > 0, h - S1 / Ar, 0)
        End If
    End Sub

    ''' <summary>Distance from a face to its bar centroid; layers returned.</summary>
    Public Shared Function BarCentre(c As Single, fiw As Single, fi As Single, nBars As Integer, nPerLayer As Integer, gap As Single, ByRef layers As Integer) As Single
        If nPerLayer < 1 Then nPerLayer = 1
        ' Integer / Integer yields Double here, so Ceiling rounds up, e.g. 7 bars at 4 per layer
        ' give 2 layers; 0 bars still give 1 layer.
        layers = Max(1, CInt(Ceiling(nBars / nPerLayer)))
        Dim sum As Double, rest As Integer = nBars
        For j = 1 To layers
            Dim nj As Integer = Min(nPerLayer, rest)
            ' Each deeper layer sits fi + gap further in, weighted by its bars, e.g. 7 bars with
            ' fi = gap = 0.02 add 0.12/7 ≈ 0.017 m.
            sum += (j - 1) * (fi + gap) * nj
            rest -= nj
        Next
        Return CSng(c + fiw + fi / 2 + If(nBars > 0, sum / nBars, 0))
    End Function

    ''' <summary>Bars of diameter fi [m] needed for As [m²].</summary>
    Public Shared Function NoOfBars(As_ As Single, fi As Single) As Integer
        If fi <= 0 Or As_ <= 0 Then Return 0
        ' The small subtraction stops rounding noise from adding a bar when As is an exact
        ' multiple of one bar area.
        Return CInt(Ceiling(As_ / (PI * fi * fi / 4) - 0.000001))
    End Function

    ''' <summary>ULS bending with axial force, stress block: AsT, As2 [m²], xu [m].</summary>
    Public Function ULSAs(Mface As Single, N As Single, bBottomT As Boolean, d As Single, d2 As Single,
                          fcd As Single, fyd As Single, Es As Single, lambda As Single, eta As Single, ecu3 As Single,
                          ByRef AsT As Single, ByRef As2 As Single, ByRef xu As Single) As enumRebarStatusCode
        AsT = 0 : As2 = 0 : xu = 0
        If fyd <= 0 Or fcd <= 0 Or h <= 0 Or bw <= 0 Or d <= 0 Or d > h Or d2 >= d Then Return enumRebarStatusCode.SectionError
        ' Nc is compression-positive; ys is the distance from the centroid to the tension steel,
        ' with d measured from the compressed edge.
        Dim Nc As Double = -N
        Dim ys As Double = d - If(bBottomT, zc, h - zc)
        ' Ms is the moment about the tension steel; axial tension lowers it.
        Dim Ms As Double = Mface + Nc * ys
        If Ms <= 0 Then
            ' Without a compression zone, taking moments about the second layer at d2 gives the
            ' tension force; As2 stays 0.
            Dim T1 As Double = (N * (d - ys - d2) + Mface) / (d - d2)
            AsT = CSng(Max(0, T1) / fyd)
            Return enumRebarStatusCode.Ok
        End If
        ' Depth at which the steel just yields, e.g. εcu3 = 0.0035 and fyd/Es = 0.002175 give
        ' 0.617 d.
        Dim xlim As Double = ecu3 / (ecu3 + fyd / Es) * d
        If lambda * xlim > h Then Return enumRebarStatusCode.SectionError
        Dim Cl, al As Double
        ' The compressed edge is the top exactly when the tension face is the bottom, so bBottomT
        ' serves as bTopC.
        Block(bBottomT, xlim, fcd, lambda, eta, Cl, al)
        Dim Mlim As Double = Cl * (d - al)
        If Ms <= Mlim Then
            Dim x0 As Double = 0, x1 As Double = xlim, C As Double, a As Double
            For it = 1 To 60
                Dim xm As Double = (x0 + x1) / 2
                Block(bBottomT, xm, fcd, lambda, eta, C, a)
                ' Bisection on x until the block's moment about the steel, C·(d − a), matches Ms.
                If C * (d - a) < Ms Then x0 = xm Else x1 = xm
            Next
            xu = CSng((x0 + x1) / 2)
            Block(bBottomT, xu, fcd, lambda, eta, C, a)
            AsT = CSng(Max(0, C - Nc) / fyd)
        Else
            If d2 >= xlim Then Return enumRebarStatusCode.SectionError
            ' Compression steel stress comes from the strain at d2 with x = xlim, capped at fyd;
            ' As2 carries the moment beyond Mlim.
            Dim sig2 As Double = Min(fyd, Es * ecu3 * (xlim - d2) / xlim)
            As2 = CSng((Ms - Mlim) / (sig2 * (d - d2)))
            AsT = CSng(Max(0, Cl + As2 * sig2 - Nc) / fyd)
            xu = CSng(xlim)
        End If
        Return enumRebarStatusCode.Ok
    End Function

    ''' <summary>Concrete force C [MN] and its depth a [m].</summary>
    Private Sub Block(bTopC As Boolean, xu As Double, fcd As Single, lambda As Single, eta As Single, ByRef C As Double, ByRef a As Double)
        Dim Ar As Double
        EdgeZone(bTopC, lambda * xu, Ar, a)
        C = eta * fcd * Ar
    End Sub

    ''' <summary>State I edge stresses [MPa, tension +].</summary>
    Public Sub StateI(N As Single, Mc As Single, ByRef sigTop As Single, ByRef sigBot As Single)
        sigTop = 0 : sigBot = 0
        If A <= 0 Or I <= 0 Then Return
        ' Tension is positive and zc is measured from the top, so a positive Mc puts tension at
        ' the bottom.
        sigTop = N / A - Mc * zc / I
        sigBot = N / A + Mc * (h - zc) / I
    End Sub

    ''' <summary>State II stresses [MPa, tension +]; False without equilibrium.</summary>
    Public Function StateII(N As Single, Mc As Single, AsTop As Single, aTop As Single, AsBot As Single, aBot As Single,
                            Ec As Single, Es As Single, ByRef xn As Single,
                            ByRef sigsTop As Single, ByRef sigsBot As Single, ByRef sigcTop As Single, ByRef sigcBot As Single) As Boolean
        xn = 0 : sigsTop = 0 : sigsBot = 0 : sigcTop = 0 : sigcBot = 0
        If h <= 0 Or A <= 0 Or Ec <= 0 Then Return False
        ' Zero load returns True with all outputs zero.
        If N = 0 And Mc = 0 Then Return True
        Dim sT, sB As Single
        StateI(N, Mc, sT, sB)
        ' A fully compressed section stays uncracked with xn = h; bar stresses are the
        ' interpolated edge stresses × Es/Ec, e.g. sT = -5, sB = -1 and aTop/h = 0.1 give
        ' -4.6·Es/Ec.
        If sT <= 0 And sB <= 0 Then
            xn = h : sigcTop = sT : sigcBot = sB
            sigsTop = Es / Ec * (sT + (sB - sT) * aTop / h)
            sigsBot = Es / Ec * (sB + (sT - sB) * aBot / h)
            Return True
        End If
        Dim zT As Double = aTop, zB As Double = h - aBot
        If sT > 0 And sB > 0 Then
            Dim eb As Double = zB - zc, et As Double = zc - zT
            If eb + et > 0 Then
                ' With both edges in tension the concrete is ignored; FB·eb − FT·et = Mc and FB +
                ' FT = N share the load between the two layers.
                Dim FB As Double = (Mc + N * et) / (eb + et), FT As Double = N - FB
                If FB >= 0 And FT >= 0 Then
                    ' A layer that must carry force but has no area makes equilibrium impossible.
                    If (FB > 0 And AsBot <= 0) Or (FT > 0 And AsTop <= 0) Then Return False
                    sigsBot = CSng(If(AsBot > 0, FB / AsBot, 0))
                    sigsTop = CSng(If(AsTop > 0, FT / AsTop, 0))
                    Return True
                End If
            End If
        End If
        Dim bTopC As Boolean = sT < sB
        Dim nx, mx, g0, gx, xa, xb As Double
        Dim steps As Integer = 200
        xa = h / steps / 100
        NM(bTopC, xa, AsTop, zT, AsBot, zB, Ec, Es, nx, mx)
        ' g = m·N − n·Mc is zero where the section's (n, m) is parallel to the load (N, Mc); the
        ' scan looks for a sign change over 200 steps from near 0 up to h.
        g0 = mx * N - nx * Mc
        Dim found As Boolean
        For k = 1 To steps
            xb = h * k / steps
            NM(bTopC, xb, AsTop, zT, AsBot, zB, Ec, Es, nx, mx)
            gx = mx * N - nx * Mc
            If Sign(gx) <> Sign(g0) Or gx = 0 Then
                For it = 1 To 60
                    Dim xm As Double = (xa + xb) / 2
                    NM(bTopC, xm, AsTop, zT, AsBot, zB, Ec, Es, nx, mx)
                    Dim gm As Double = mx * N - nx * Mc
                    If Sign(gm) = Sign(g0) And gm <> 0 Then xa = xm Else xb = xm
                Next
                xb = (xa + xb) / 2
                NM(bTopC, xb, AsTop, zT, AsBot, zB, Ec, Es, nx, mx)
                ' Least-squares curvature; a non-positive κ means the load points the other way,
                ' so the scan continues.
                Dim kappa As Double = (N * nx + Mc * mx) / (nx * nx + mx * mx)
                If kappa > 0 Then found = True : Exit For
            End If
            xa = xb : g0 = gx
        Next
        If Not found Then
            sigcTop = sT : sigcBot = sB
            sigsTop = Es / Ec * (sT + (sB - sT) * aTop / h)
            sigsBot = Es / Ec * (sB + (sT - sB) * aBot / h)
            Return False
        End If
        Dim kap As Double = (N * nx + Mc * mx) / (nx * nx + mx * mx)
        xn = CSng(xb)
        Dim sjTop As Double = If(bTopC, zT, h - zT), sjBot As Double = If(bTopC, zB, h - zB)
        ' Strain is linear with depth from the compressed edge, so bars above the neutral axis get
        ' negative (compressive) stress, and the compressed concrete edge gets −Ec·κ·xn.
        sigsTop = CSng(-Es * kap * (xb - sjTop))
        sigsBot = CSng(-Es * kap * (xb - sjBot))
        If bTopC Then sigcTop = CSng(-Ec * kap * xb) Else sigcBot = CSng(-Ec * kap * xb)
        Return True
    End Function

    ''' <summary>n and m per unit curvature for neutral axis xn.</summary>
    Private Sub NM(bTopC As Boolean, xn As Double, AsTop As Single, zT As Double, AsBot As Single, zB As Double,
                   Ec As Single, Es As Single, ByRef n As Double, ByRef m As Double)
        ' The concrete zone is clamped to the section, but the stress formulas use the unclamped
        ' xn.
        Dim Ar As Double, S As Double, I0 As Double, xc As Double = Min(xn, h)
        If bTopC Then
            Integrate(0, xc, Ar, S, I0)
            n = -Ec * (xn * Ar - S)
            m = -Ec * (xn * S - I0 - xn * zc * Ar + zc * S)
        Else
            Integrate(h - xc, h, Ar, S, I0)
            n = -Ec * ((xn - h) * Ar + S)
            m = -Ec * ((xn - h) * S - (xn - h) * zc * Ar + I0 - zc * S)
        End If
        ' Both layers are elastic with no yield cap, and their moment is taken about the centroid.
        For Each st As Double() In New Double()() {New Double() {AsTop, zT}, New Double() {AsBot, zB}}
            Dim sj As Double = If(bTopC, st(1), h - st(1))
            Dim sig As Double = -Es * (xn - sj)
            n += sig * st(0)
            m += sig * st(0) * (st(1) - zc)
        Next
    End Sub

    ''' <summary>Checked reinforcement at face env [m²]: provided, else required.</summary>
    Public Shared Function AsCheck(line As Integer, i As Integer, env As enumEnvelope) As Single
        Dim X As New List(Of Single), Y As New List(Of Single)
        Dim xs As Single = synolorApp.Construction.Geometry.path.GetScrd(line, i)
        synolorApp.Construction.CurrentReinforcment.AsBending.CurveAsmm2(line, env, X, Y)
        ' Any nonzero provided value means the curve is used; otherwise the required areas, in
        ' mm², are converted to m².
        If Y.Any(Function(v) Abs(v) > 0) Then Return Interp(X, Y, xs) / 1000000.0F
        Dim uls As Single = synolorApp.Construction.ULSBending.AsCalc.GetAsmm2(line, i, env)
        ' Reads whatever the crack-width results hold when called.
        Dim sls As Single = synolorApp.Construction.SLSCrackWidth.AsCalc.GetAsmm2(line, i, env)
        Return Max(uls, sls) / 1000000.0F
    End Function

    ''' <summary>|Y| at xs, linearly interpolated.</summary>
    Public Shared Function Interp(X As List(Of Single), Y As List(Of Single), xs As Single) As Single
        Dim best As Single, hit As Boolean
        For k = 0 To X.Count - 1
            ' At an exact match the largest |Y| wins, so a step in the curve returns its higher
            ' side.
            If X(k) = xs Then best = Max(best, Abs(Y(k))) : hit = True
        Next
        If hit Then Return best
        For k = 0 To X.Count - 2
            If (X(k) < xs And xs < X(k + 1)) Then
                ' Linear between the bracketing points, e.g. X = {0, 2}, Y = {100, 300} and xs =
                ' 0.5 give 150; outside the range the result is 0.
                Return Abs(Y(k)) + (Abs(Y(k + 1)) - Abs(Y(k))) * (xs - X(k)) / (X(k + 1) - X(k))
            End If
        Next
        Return 0
    End Function
End Class
