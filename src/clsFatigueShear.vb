''' <summary>Shear fatigue results per (line, section) and their stirrup curves.</summary>
Public Class clsFatigueShear

    ''' <summary>One section's result (MN, MPa, m²/m).</summary>
    Public Structure structFatShear
        Public x As Single
        Public Vmin As Single
        Public Vmax As Single
        Public dV As Single
        Public VRdc As Single
        Public Check As Single
        Public Limit As Single
        Public cotTetaFat As Single
        Public Aswfat As Single
        Public Aswprov As Single
        Public StatusShear As enumFatStatus
        Public StatusRes As enumFatStatus
    End Structure

    ''' <summary>
    ''' Results are keyed by (line, section) through Key, so Save on a pair that already has a
    ''' result replaces it rather than adding a second one, and Count is the number of distinct
    ''' pairs stored.
    ''' </summary>
    Private m_Buffer As New Dictionary(Of BufferKey, structFatShear)

    Public Sub Clear()
        m_Buffer.Clear()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_Buffer.Count
        End Get
    End Property

    Public Sub Save(line As Integer, section As Integer, r As structFatShear)
        m_Buffer(Key(line, section)) = r
    End Sub

    Public Function TryGet(line As Integer, section As Integer, ByRef r As structFatShear) As Boolean
        ' On a miss TryGetValue leaves r as the default structure with every field zero, and the
        ' function returns False.
        Return m_Buffer.TryGetValue(Key(line, section), r)
    End Function

    ''' <summary>Largest Asw,fat/s [mm²/m].</summary>
    Public ReadOnly Property FatAswMaxmm2 As Single
        Get
            ' m starts at 0, so an empty buffer gives 0. The factor 1e6 turns m²/m into mm²/m: an
            ' Aswfat of 0.0005 becomes 500.
            Dim m As Single
            For Each r In m_Buffer.Values
                m = Math.Max(m, r.Aswfat * 1000000.0F)
            Next
            Return m
        End Get
    End Property

    ''' <summary>Max Asw,fat/s [mm²/m] per section over the lines.</summary>
    Public Sub FatAswMaxGraph(lines As List(Of Integer), NoOfSections As Integer, Y As List(Of Single))
        Graph(lines, NoOfSections, Y, True)
    End Sub

    ''' <summary>Mean Asw,fat/s [mm²/m] per section over the lines.</summary>
    Public Sub FatAswAverageGraph(lines As List(Of Integer), NoOfSections As Integer, Y As List(Of Single))
        Graph(lines, NoOfSections, Y, False)
    End Sub

    Private Sub Graph(lines As List(Of Integer), NoOfSections As Integer, Y As List(Of Single), bMax As Boolean)
        ' When HasAny returns False for these lines, nothing is added to Y, so the caller gets its
        ' list back unchanged rather than NoOfSections zeros.
        If Not synolorApp.Construction.CurrentReinforcment.ShearBuffer.HasAny(lines) Then Exit Sub
        Dim r As structFatShear
        For i = 0 To NoOfSections - 1
            Dim sum As Single = 0, best As Single = 0
            For Each l In lines
                Dim v As Single = If(TryGet(l, i, r), r.Aswfat * 1000000.0F, 0)
                best = Math.Max(best, v)
                sum += v
            Next
            ' Appends exactly one value per section, so Y grows by NoOfSections. Y is not cleared
            ' here, so the caller must pass an empty list to get one curve.
            Y.Add(If(bMax, best, sum / lines.Count))
        Next
    End Sub

    Private Shared Function Key(line As Integer, section As Integer) As BufferKey
        Return New BufferKey With {.Line = line, .Section = section}
    End Function

End Class
