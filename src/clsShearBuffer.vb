''' <summary>ULS shear results per (line, section) and their curves (kN, mm²/m).</summary>
Public Class clsShearBuffer

    ''' <summary>Status of one section.</summary>
    Public Enum enumShearStatus
        Ok
        VRdmaxExceeded
        AswProvTooSmall
    End Enum

    ''' <summary>One section's result (m, MN, MPa, m²/m).</summary>
    Public Structure structShearResult
        ''' <summary>
        ''' x is the section position along the line. Forces are in MN and areas in m²/m; the curve
        ''' getters scale them by 1000 to kN and by 1e6 to mm²/m.
        ''' </summary>
        Public x As Single
        Public NEd As Single
        Public MEd As Single
        Public VEd As Single
        ''' <summary>
        ''' VpEd is added as stored in ValVcpi and ValVs, while VRdc and VRds take the sign of VEd
        ''' first.
        ''' </summary>
        Public VpEd As Single
        Public VRdc As Single
        Public VRds As Single
        Public VRdmax As Single
        Public Aswreq As Single
        Public Aswprov As Single
        ''' <summary>
        ''' cotTeta and cotAlfa reach the shift rule in clsULSBending through TryGetCot.
        ''' </summary>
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

    Public Sub Save(line As Integer, section As Integer, r As structShearResult)
        ' The indexer adds or replaces, so saving the same line and section twice keeps only the
        ' last result.
        m_Buffer(Key(line, section)) = r
    End Sub

    Public Function TryGet(line As Integer, section As Integer, ByRef r As structShearResult) As Boolean
        ' On a miss, r is set to the default structure: all fields are zero and Status is Ok.
        Return m_Buffer.TryGetValue(Key(line, section), r)
    End Function

    ''' <summary>Asw/s [m²/m], cot θ, cot α for the shift rule.</summary>
    Public Function TryGetCot(line As Integer, section As Integer, ByRef Aswreq As Single, ByRef cotTheta As Single, ByRef cotAlpha As Single) As Boolean
        Dim r As structShearResult
        If Not TryGet(line, section, r) Then Return False
        Aswreq = r.Aswreq : cotTheta = r.cotTeta : cotAlpha = r.cotAlfa
        Return True
    End Function

    ''' <summary>True when any of the lines has a result.</summary>
    Public Function HasAny(lines As List(Of Integer)) As Boolean
        If lines Is Nothing Then Return False
        For Each k In m_Buffer.Keys
            ' Every stored key is scanned, so the cost grows with the buffer size. An empty list
            ' returns False.
            If lines.Contains(k.Line) Then Return True
        Next
        Return False
    End Function

    ''' <summary>Required Asw/s [mm²/m].</summary>
    Public Function GetAsvmm2(line As Integer, section As Integer) As Single
        Dim r As structShearResult
        ' Converts m²/m to mm²/m, e.g. 0.0005 becomes 500. A section without a result gives 0
        ' instead of failing.
        If TryGet(line, section, r) Then Return r.Aswreq * 1000000.0F
        Return 0
    End Function

    ''' <summary>Largest required Asw/s [mm²/m].</summary>
    Public Function asvmax(NoOfSections As Integer) As Single
        ' Starts at 0, so the result is never negative and is 0 for an empty buffer. Every line is
        ' included; only sections at or above NoOfSections are skipped.
        Dim m As Single
        For Each p In m_Buffer
            If p.Key.Section < NoOfSections Then m = Math.Max(m, p.Value.Aswreq * 1000000.0F)
        Next
        Return m
    End Function

#Region "Curves of one line"
    ''' <summary>VEd [kN].</summary>
    Public Sub GetVd(line As Integer, NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        LineCurve(line, NoOfSections, X, Y, AddressOf ValVd)
    End Sub
    ''' <summary>s·VRd,c [kN], s = sign of VEd.</summary>
    Public Sub GetVc(line As Integer, NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        LineCurve(line, NoOfSections, X, Y, AddressOf ValVc)
    End Sub
    ''' <summary>s·VRd,c + VpEd [kN].</summary>
    Public Sub GetVcpi(line As Integer, NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        LineCurve(line, NoOfSections, X, Y, AddressOf ValVcpi)
    End Sub
    ''' <summary>s·VRd,s + VpEd [kN].</summary>
    Public Sub GetVs(line As Integer, NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        LineCurve(line, NoOfSections, X, Y, AddressOf ValVs)
    End Sub
    ''' <summary>Required Asw/s [mm²/m].</summary>
    Public Sub GetAsv(line As Integer, NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        LineCurve(line, NoOfSections, X, Y, AddressOf ValAsv)
    End Sub
#End Region

#Region "Curves over several lines"
    Public Sub GetVdMax(lines As List(Of Integer), NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        Combined(lines, NoOfSections, X, Y, AddressOf ValVd, True)
    End Sub
    Public Sub GetVdMedel(lines As List(Of Integer), NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        Combined(lines, NoOfSections, X, Y, AddressOf ValVd, False)
    End Sub
    Public Sub GetVcMedel(lines As List(Of Integer), NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        Combined(lines, NoOfSections, X, Y, AddressOf ValVc, False)
    End Sub
    Public Sub GetVsMedel(lines As List(Of Integer), NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        Combined(lines, NoOfSections, X, Y, AddressOf ValVs, False)
    End Sub

    ''' <summary>Max Asw/s [mm²/m] over the lines.</summary>
    Public Sub GetAsvMax(lines As List(Of Integer), NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        AsvCombined(lines, NoOfSections, X, Y, True)
    End Sub
    ''' <summary>Mean Asw/s [mm²/m] over the lines.</summary>
    Public Sub GetAsvMedel(lines As List(Of Integer), NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        AsvCombined(lines, NoOfSections, X, Y, False)
    End Sub
#End Region

    ''' <summary>x of a section for the combined curves.</summary>
    Public Function SectionX(lines As List(Of Integer), section As Integer) As Single
        Dim r As structShearResult
        For Each l In lines
            If TryGet(l, section, r) Then Return r.x
        Next
        ' Used only when no listed line has a result here; lines must then be non-empty, since
        ' lines(0) is read.
        Return synolorApp.Construction.Geometry.path.GetScrd(lines(0), section)
    End Function

    Private Shared Function Key(line As Integer, section As Integer) As BufferKey
        Return New BufferKey With {.Line = line, .Section = section}
    End Function

    Private Shared Function Sign(r As structShearResult) As Single
        ' A VEd of exactly zero counts as positive.
        Return If(r.VEd < 0, -1.0F, 1.0F)
    End Function
    Private Shared Function ValVd(r As structShearResult) As Single
        Return r.VEd * 1000.0F
    End Function
    Private Shared Function ValVc(r As structShearResult) As Single
        ' Example: VEd = −0.2 MN and VRdc = 0.15 MN give −150 kN, so the resistance is drawn on
        ' the same side as the force.
        Return Sign(r) * r.VRdc * 1000.0F
    End Function
    Private Shared Function ValVcpi(r As structShearResult) As Single
        Return (Sign(r) * r.VRdc + r.VpEd) * 1000.0F
    End Function
    Private Shared Function ValVs(r As structShearResult) As Single
        Return (Sign(r) * r.VRds + r.VpEd) * 1000.0F
    End Function
    Private Shared Function ValAsv(r As structShearResult) As Single
        Return r.Aswreq * 1000000.0F
    End Function

    Private Sub LineCurve(line As Integer, NoOfSections As Integer, X As List(Of Single), Y As List(Of Single), f As Func(Of structShearResult, Single))
        Dim r As structShearResult
        For i = 0 To NoOfSections - 1
            ' Sections without a stored result are skipped, so X and Y may get fewer than
            ' NoOfSections points. Both lists are appended to, never cleared.
            If TryGet(line, i, r) Then
                X.Add(r.x)
                Y.Add(f(r))
            End If
        Next
    End Sub

    Private Sub Combined(lines As List(Of Integer), NoOfSections As Integer, X As List(Of Single), Y As List(Of Single), f As Func(Of structShearResult, Single), bMax As Boolean)
        If lines Is Nothing OrElse lines.Count = 0 Then Exit Sub
        Dim r As structShearResult
        For i = 0 To NoOfSections - 1
            Dim n As Integer = 0, sum As Single = 0, best As Single = 0, x0 As Single = 0
            For Each l In lines
                If TryGet(l, i, r) Then
                    Dim v As Single = f(r)
                    ' x comes from the first line, in list order, that has a result at this
                    ' section.
                    If n = 0 Then x0 = r.x
                    ' Max mode keeps the value of largest magnitude with its sign: 40 and −60 give
                    ' −60, while the mean of the same two is −10.
                    If n = 0 OrElse Math.Abs(v) > Math.Abs(best) Then best = v
                    sum += v
                    n += 1
                End If
            Next
            If n > 0 Then
                X.Add(x0)
                ' The mean divides only by the lines that have a result at this section.
                Y.Add(If(bMax, best, sum / n))
            End If
        Next
    End Sub

    Private Sub AsvCombined(lines As List(Of Integer), NoOfSections As Integer, X As List(Of Single), Y As List(Of Single), bMax As Boolean)
        If Not HasAny(lines) Then Exit Sub
        For i = 0 To NoOfSections - 1
            Dim sum As Single = 0, best As Single = 0
            For Each l In lines
                Dim v As Single = GetAsvmm2(l, i)
                best = Math.Max(best, v)
                sum += v
            Next
            ' Once any line has data, every section from 0 to NoOfSections−1 gets a point. X then
            ' comes from SectionX even where no line has a result.
            X.Add(SectionX(lines, i))
            Y.Add(If(bMax, best, sum / lines.Count))
        Next
    End Sub

End Class
