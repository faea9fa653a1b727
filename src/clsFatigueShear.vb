''' <summary>
''' Shear fatigue results (EN 1992-1-1 6.8.7 and 6.8.2(3)) per (line, section), filled by
''' clsFatigue.Calc, and the stirrup curves of the stirrup diagram [mm²/m].
''' </summary>
Public Class clsFatigueShear

    ''' <summary>
    ''' One section's shear fatigue result (MN, MPa, m²/m). Check/Limit are the compared values of
    ''' (6.78)/(6.79) or of (6.77) on the strut.
    ''' </summary>
    Public Structure structFatShear
        Public x As Single
        Public Vmin As Single
        Public Vmax As Single
        Public dV As Single
        Public VRdc As Single
        Public Check As Single
        Public Limit As Single
        Public bStrut As Boolean
        Public cotTetaFat As Single
        Public Aswfat As Single
        Public Aswprov As Single
        Public StatusShear As enumFatStatus
        Public StatusRes As enumFatStatus
    End Structure

    Private m_Buffer As New Dictionary(Of BufferKey, structFatShear)

    Public Sub Clear()
        m_Buffer.Clear()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_Buffer.Count
        End Get
    End Property

    Public Sub Save(ByVal line As Integer, ByVal section As Integer, ByVal r As structFatShear)
        m_Buffer(Key(line, section)) = r
    End Sub

    Public Function TryGet(ByVal line As Integer, ByVal section As Integer, ByRef r As structFatShear) As Boolean
        Return m_Buffer.TryGetValue(Key(line, section), r)
    End Function

    ''' <summary>
    ''' Largest Asw,fat/s over all lines and sections [mm²/m]; 0 without results.
    ''' </summary>
    Public ReadOnly Property FatAswMaxmm2 As Single
        Get
            Dim m As Single = 0
            For Each r In m_Buffer.Values
                m = Math.Max(m, r.Aswfat * 1000000.0F)
            Next
            Return m
        End Get
    End Property

    ''' <summary>
    ''' Max Asw,fat/s [mm²/m] over the (ULS shear) lines: exactly NoOfSections values when the
    ''' shear buffer has results for them (its GetAsvMax gives the x), else nothing.
    ''' </summary>
    Public Sub FatAswMaxGraph(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer, ByVal Y As List(Of Single))
        Graph(lines, NoOfSections, Y, True)
    End Sub

    ''' <summary>
    ''' Mean Asw,fat/s [mm²/m] over the lines, as FatAswMaxGraph; a line without data counts 0.
    ''' </summary>
    Public Sub FatAswAverageGraph(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer, ByVal Y As List(Of Single))
        Graph(lines, NoOfSections, Y, False)
    End Sub

    Private Sub Graph(ByVal lines As List(Of Integer), ByVal NoOfSections As Integer, ByVal Y As List(Of Single), ByVal bMax As Boolean)
        If Not synolorApp.Construction.CurrentReinforcment.ShearBuffer.HasAny(lines) Then Exit Sub
        Dim r As structFatShear
        For i = 0 To NoOfSections - 1
            Dim sum As Single = 0, best As Single = 0
            For Each l In lines
                Dim v As Single = If(TryGet(l, i, r), r.Aswfat * 1000000.0F, 0)
                best = Math.Max(best, v)
                sum += v
            Next
            Y.Add(If(bMax, best, sum / lines.Count))
        Next
    End Sub

    Private Shared Function Key(ByVal line As Integer, ByVal section As Integer) As BufferKey
        Dim k As BufferKey
        k.Line = line
        k.Section = section
        Return k
    End Function

End Class
