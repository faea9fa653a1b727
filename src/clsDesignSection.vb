Imports System.Math

''' <summary>
''' What the layer calculation needs besides the rebars (calc.md §3, decision D6): covers to the
''' outermost bar (stirrup), bars per layer, max layers and the layer gap.
''' </summary>
Public Class clsDesignSection
    ''' <summary>Nominal cover to the stirrups at the top / bottom edge [m].</summary>
    Public cTop As New clsFlyttal(0, 0.2, "0.000", 0.04)
    Public cBottom As New clsFlyttal(0, 0.2, "0.000", 0.04)
    ''' <summary>Side cover to the stirrup legs [m].</summary>
    Public cStirrup As New clsFlyttal(0, 0.2, "0.000", 0.04)
    ''' <summary>Bars per layer (beam: count; slab strip: bar spacing in mm).</summary>
    Public nPerLayerTop As New clsHelTal(1, 999, 10)
    Public nPerLayerBottom As New clsHelTal(1, 999, 10)
    Public MaxLayers As Integer = 3
    ''' <summary>Clear gap between layers [m]; 0 = max(φ, 20 mm) (8.2(2)).</summary>
    Public LayerGap As Single = 0

    ''' <summary>Layer gap for bars of diameter fi [m].</summary>
    Public Function Gap(ByVal fi As Single) As Single
        If LayerGap > 0 Then Return LayerGap
        Return Max(fi, 0.02F)
    End Function

    ''' <summary>Bars per layer of the top (bTop) or bottom face; slab strips convert the spacing to bars per metre.</summary>
    Public Function BarsPerLayer(ByVal bTop As Boolean, ByVal bSlab As Boolean) As Integer
        Dim n As Integer = If(bTop, nPerLayerTop.num, nPerLayerBottom.num)
        If bSlab Then n = CInt(Floor(1000 / Max(n, 1)))
        Return Max(n, 1)
    End Function

    ''' <summary>Cover to the stirrups of the top (bTop) or bottom face [m].</summary>
    Public Function Cover(ByVal bTop As Boolean) As Single
        Return If(bTop, cTop.num, cBottom.num)
    End Function
End Class
