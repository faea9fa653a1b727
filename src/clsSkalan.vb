''' <summary>
''' Value axis of a diagram: a scale (drawing units per value unit) with round tick steps and axis
''' lengths for the min and max sides.
''' </summary>
Public Class clsSkalan
    Private m_skala As Single = 1
    Private m_ticMin As Single = -1
    Private m_ticMax As Single = 1
    Private m_lengdMin As Single = 0
    Private m_lengdMax As Single = 0
    Private m_minAxel As Boolean = False
    Private m_maxAxel As Boolean = False

    ''' <summary>Kind of diagram (stored only).</summary>
    Public Property DiagramTyp As enumDiagramTyp = enumDiagramTyp.eingen

    ''' <summary>
    ''' Sets the scale for the values. n = 2: values(0) is the min and values(1) the max, and the
    ''' curves may use 45 % of length on each side; n = 1: values(0) is the max, 70 % of length.
    ''' </summary>
    Public Sub SetSkala(ByVal length As Single, ByVal n As Integer, ByVal values() As Single)
        Dim vmin As Double = 0, vmax As Double = 0
        If values IsNot Nothing Then
            For Each v As Single In values
                If Single.IsNaN(v) OrElse Single.IsInfinity(v) Then Continue For
                vmin = Math.Min(vmin, v)
                vmax = Math.Max(vmax, v)
            Next
        End If
        Dim a As Double = Math.Max(-vmin, vmax)
        If a <= 0 Then a = 1
        Dim stp As Double = NiceStep(a / 4)
        m_lengdMax = CSng(Math.Ceiling(vmax / stp - 0.000001) * stp)
        m_lengdMin = CSng(-Math.Ceiling(-vmin / stp - 0.000001) * stp)
        If m_lengdMax < 0 Then m_lengdMax = 0
        If m_lengdMin > 0 Then m_lengdMin = 0
        m_ticMax = CSng(stp)
        m_ticMin = CSng(-stp)
        Dim avail As Double = If(n >= 2, 0.45, 0.7) * length
        m_skala = CSng(avail / Math.Max(Math.Max(m_lengdMax, -m_lengdMin), stp))
        If Single.IsNaN(m_skala) OrElse Single.IsInfinity(m_skala) Then m_skala = 0
        m_maxAxel = vmax > 0
        m_minAxel = vmin < 0
    End Sub

    ''' <summary>The round step 1, 2, 2.5 or 5 times a power of ten at or above x.</summary>
    Private Shared Function NiceStep(ByVal x As Double) As Double
        Dim p As Double = Math.Pow(10, Math.Floor(Math.Log10(x)))
        For Each f As Double In {1, 2, 2.5, 5, 10}
            If f * p >= x * 0.999999 Then Return f * p
        Next
        Return 10 * p
    End Function

    ''' <summary>Drawing units per value unit, the same on both sides.</summary>
    Public ReadOnly Property Skala As Single
        Get
            Return m_skala
        End Get
    End Property
    Public ReadOnly Property MinAxel As Boolean
        Get
            Return m_minAxel
        End Get
    End Property
    Public ReadOnly Property MaxAxel As Boolean
        Get
            Return m_maxAxel
        End Get
    End Property
    ''' <summary>Tick step on the min side (negative).</summary>
    Public ReadOnly Property TicMin As Single
        Get
            Return m_ticMin
        End Get
    End Property
    Public ReadOnly Property TicMax As Single
        Get
            Return m_ticMax
        End Get
    End Property
    ''' <summary>Axis length on the min side in value units (0 or negative).</summary>
    Public ReadOnly Property LengdMin As Single
        Get
            Return m_lengdMin
        End Get
    End Property
    Public ReadOnly Property LengdMax As Single
        Get
            Return m_lengdMax
        End Get
    End Property
End Class
