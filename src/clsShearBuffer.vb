''' <summary>
''' ULS shear results per (line, section), filled by clsULSShear.Calc, and the curves the shear
''' diagrams draw from them. Forces are stored in MN, areas in m²/m; the curves give kN and mm²/m.
''' Every getter appends to the caller's lists and appends nothing for a missing result.
''' </summary>
Public Class clsShearBuffer

    ''' <summary>
    ''' Status of one section: Ok, VRd,max exceeded (MAX) or provided stirrups below the demand (PRV).
    ''' </summary>
    Public Enum enumShearStatus
        Ok
        VRdmaxExceeded
        AswProvTooSmall
    End Enum

    ''' <summary>
    ''' One section's result (m, MN, MPa, m²/m).
    ''' </summary>
    Public Structure structShearResult
        Public x As Single
        Public NEd As Single
        Public MEd As Single
        Public VEd As Single
        Public VpEd As Single
        Public VRdc As Single
        Public VRds As Single
        Public VRdmax As Single
        Public Aswreq As Single
        Public Aswprov As Single
        Public cotTeta As Single
        Public cotAlfa As Single
        Public sinAlfa As Single
        Public d As Single
        Public z As Single
        Public bw As Single
        Public Ac As Single
        Public Asl As Single
        Public rhol As Single
        Public sigmacp As Single
        Public Status As enumShearStatus
    End Structure

    Private m_Buffer As New Dictionary(Of BufferKey, structShearResult)

    Public Sub Clear()
        m_Buffer.Clear()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_Buffer.Count
        End Get
    End Property

    Public Sub Save(ByVal line As Integer, ByVal section As Integer, ByVal r As structShearResult)
        m_Buffer(Key(line, section)) = r
    End Sub

    Public Function TryGet(ByVal line As Integer, ByVal section As Integer, ByRef r As structShearResult) As Boolean
        Return m_Buffer.TryGetValue(Key(line, section), r)
    End Function

    ''' <summary>
    ''' Required Asw/s [m²/m], cot θ and cot α of (line, section) for the shift rule; False when absent.
    ''' </summary>
    Public Function TryGetCot(ByVal line As Integer, ByVal section As Integer, ByRef Aswreq As Single, ByRef cotTheta As Single, ByRef cotAlpha As Single) As Boolean
        Dim r As structShearResult
        If Not TryGet(line, section, r) Then Return False
        Aswreq = r.Aswreq : cotTheta = r.cotTeta : cotAlpha = r.cotAlfa
        Return True
    End Function

    ''' <summary>
    ''' True when a result is stored for at least one of the lines.
    ''' </summary>
    Public Function HasAny(ByVal lines As List(Of Integer)) As Boolean
        If lines Is Nothing Then Return False
        For Each k As BufferKey In m_Buffer.Keys
            If lines.Contains(k.Line) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Required stirrups Asw/s in mm²/m, 0 when absent.
    ''' </summary>
    Public Function GetAsvmm2(ByVal line As Integer, ByVal section As Integer) As Single
        Dim r As structShearResult
        If TryGet(line, section, r) Then Return r.Aswreq * 1000000.0F
        Return 0
    End Function

    ''' <summary>
    ''' Largest required Asw/s [mm²/m] over all lines, sections below NoOfSections; 0 if empty.
    ''' </summary>
    Public Function asvmax(ByVal NoOfSections As Integer) As Single
        Dim m As Single = 0
        For Each p As KeyValuePair(Of BufferKey, structShearResult) In m_Buffer
            If p.Key.Section < NoOfSections Then m = Math.Max(m, p.Value.Aswreq * 1000000.0F)
        Next
        Return m
    End Function

#Region "Curves of one line"
    ''' <summary>VEd [kN].</summary>
    Public Sub GetVd(ByVal line As Integer, ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        LineCurve(line, NoOfSections, X, Y, AddressOf ValVd)
    End Sub
    ''' <summary>s·VRd,c [kN], s = sign of VEd.</summary>
    Public Sub GetVc(ByVal line As Integer, ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        LineCurve(line, NoOfSections, X, Y, AddressOf ValVc)
    End Sub
    ''' <summary>s·VRd,c + VpEd [kN]: the VEd above which stirrups are needed.</summary>
    Public Sub GetVcpi(ByVal line As Integer, ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        LineCurve(line, NoOfSections, X, Y, AddressOf ValVcpi)
    End Sub
    ''' <summary>s·VRd,s + VpEd [kN]: resistance of the provided stirrups.</summary>
    Public Sub GetVs(ByVal line As Integer, ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        LineCurve(line, NoOfSections, X, Y, AddressOf ValVs)
    End Sub
    ''' <summary>Required Asw/s [mm²/m].</summary>
    Public Sub GetAsv(ByVal line As Integer, ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        LineCurve(line, NoOfSections, X, Y, AddressOf ValAsv)
    End Sub
#End Region

#Region "Curves over several lines"
    Public Sub GetVdMax(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        Combined(lines, NoOfSections, X, Y, AddressOf ValVd, True)
    End Sub
    Public Sub GetVdMedel(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        Combined(lines, NoOfSections, X, Y, AddressOf ValVd, False)
    End Sub
    Public Sub GetVcMedel(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        Combined(lines, NoOfSections, X, Y, AddressOf ValVc, False)
    End Sub
    Public Sub GetVsMedel(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        Combined(lines, NoOfSections, X, Y, AddressOf ValVs, False)
    End Sub

    ''' <summary>
    ''' Max Asw/s [mm²/m] over the lines: exactly NoOfSections points when any line has results
    ''' (a missing line or section counts 0), else nothing. Fatigue.Shear reuses this X.
    ''' </summary>
    Public Sub GetAsvMax(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        AsvCombined(lines, NoOfSections, X, Y, True)
    End Sub
    ''' <summary>Mean Asw/s [mm²/m] over the lines, as GetAsvMax.</summary>
    Public Sub GetAsvMedel(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single))
        AsvCombined(lines, NoOfSections, X, Y, False)
    End Sub
#End Region

    ''' <summary>
    ''' x of section i for the combined curves: the stored x of the first line in the list with a
    ''' result there, else the path's scrd of lines(0).
    ''' </summary>
    Public Function SectionX(ByVal lines As List(Of Integer), ByVal section As Integer) As Single
        Dim r As structShearResult
        For Each l In lines
            If TryGet(l, section, r) Then Return r.x
        Next
        Return synolorApp.Construction.Geometry.path.GetScrd(lines(0), section)
    End Function

    Private Shared Function Key(ByVal line As Integer, ByVal section As Integer) As BufferKey
        Dim k As BufferKey
        k.Line = line
        k.Section = section
        Return k
    End Function

    Private Shared Function Sign(ByVal r As structShearResult) As Single
        Return If(r.VEd < 0, -1.0F, 1.0F)
    End Function
    Private Shared Function ValVd(ByVal r As structShearResult) As Single
        Return r.VEd * 1000.0F
    End Function
    Private Shared Function ValVc(ByVal r As structShearResult) As Single
        Return Sign(r) * r.VRdc * 1000.0F
    End Function
    Private Shared Function ValVcpi(ByVal r As structShearResult) As Single
        Return (Sign(r) * r.VRdc + r.VpEd) * 1000.0F
    End Function
    Private Shared Function ValVs(ByVal r As structShearResult) As Single
        Return (Sign(r) * r.VRds + r.VpEd) * 1000.0F
    End Function
    Private Shared Function ValAsv(ByVal r As structShearResult) As Single
        Return r.Aswreq * 1000000.0F
    End Function

    Private Sub LineCurve(ByVal line As Integer, ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single), ByVal f As Func(Of structShearResult, Single))
        Dim r As structShearResult
        For i = 0 To NoOfSections - 1
            If TryGet(line, i, r) Then
                X.Add(r.x)
                Y.Add(f(r))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Per section: Max = the value of largest magnitude over the lines with a result (sign kept),
    ''' else the mean of those values; sections without any result are skipped.
    ''' </summary>
    Private Sub Combined(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single), ByVal f As Func(Of structShearResult, Single), ByVal bMax As Boolean)
        If lines Is Nothing OrElse lines.Count = 0 Then Exit Sub
        Dim r As structShearResult
        For i = 0 To NoOfSections - 1
            Dim n As Integer = 0, sum As Single = 0, best As Single = 0, x0 As Single = 0
            For Each l In lines
                If TryGet(l, i, r) Then
                    Dim v As Single = f(r)
                    If n = 0 Then x0 = r.x
                    If n = 0 OrElse Math.Abs(v) > Math.Abs(best) Then best = v
                    sum += v
                    n += 1
                End If
            Next
            If n > 0 Then
                X.Add(x0)
                Y.Add(If(bMax, best, sum / n))
            End If
        Next
    End Sub

    Private Sub AsvCombined(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer, ByVal X As List(Of Single), ByVal Y As List(Of Single), ByVal bMax As Boolean)
        If Not HasAny(lines) Then Exit Sub
        For i = 0 To NoOfSections - 1
            Dim sum As Single = 0, best As Single = 0
            For Each l In lines
                Dim v As Single = GetAsvmm2(l, i)
                best = Math.Max(best, v)
                sum += v
            Next
            X.Add(SectionX(lines, i))
            Y.Add(If(bMax, best, sum / lines.Count))
        Next
    End Sub

End Class
