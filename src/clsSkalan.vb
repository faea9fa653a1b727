''' <summary>Value axis of a diagram.</summary>
Public Class clsSkalan
    Public Property DiagramTyp As enumDiagramTyp

    ''' <summary>n = 2: values = {min, max}, 45 % of length each side; n = 1: {max}, 70 %.</summary>
    Public Sub SetSkala(length As Single, n As Integer, values() As Single)
        Dim vmin As Double = 0, vmax As Double = 0
        If values IsNot Nothing Then
            For Each v As Single In values
                vmin = Math.Min(vmin, v)
                vmax = Math.Max(vmax, v)
            Next
        End If
        Dim a As Double = Math.Max(-vmin, vmax)
        If a <= 0 Then a = 1
        Dim stp As Double = NiceStep(a / 4)
        _LengdMax = CSng(Math.Ceiling(vmax / stp - 0.000001) * stp)
        _LengdMin = CSng(-Math.Ceiling(-vmin / stp - 0.000001) * stp)
        If _LengdMax < 0 Then _LengdMax = 0
        If _LengdMin > 0 Then _LengdMin = 0
        _TicMax = CSng(stp)
        _TicMin = CSng(-stp)
        Dim avail As Double = If(n >= 2, 0.45, 0.7) * length
        _Skala = CSng(avail / Math.Max(Math.Max(_LengdMax, -_LengdMin), stp))
        _MaxAxel = vmax > 0
        _MinAxel = vmin < 0
    End Sub

    ''' <summary>The round step 1, 2, 2.5 or 5 times a power of ten at or above x.</summary>
    Private Shared Function NiceStep(x As Double) As Double
        Dim p As Double = Math.Pow(10, Math.Floor(Math.Log10(x)))
        For Each f As Double In {1, 2, 2.5, 5, 10}
            If f * p >= x * 0.999999 Then Return f * p
        Next
        Return 10 * p
    End Function

    ''' <summary>Drawing units per value unit, both sides.</summary>
    Public ReadOnly Property Skala As Single = 1
    Public ReadOnly Property MinAxel As Boolean
    Public ReadOnly Property MaxAxel As Boolean
    ''' <summary>Tick step on the min side (negative).</summary>
    Public ReadOnly Property TicMin As Single = -1
    Public ReadOnly Property TicMax As Single = 1
    ''' <summary>Axis length on the min side in value units (0 or negative).</summary>
    Public ReadOnly Property LengdMin As Single
    Public ReadOnly Property LengdMax As Single
End Class
