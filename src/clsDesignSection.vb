Imports System.Math

''' <summary>Layer data besides the rebars: covers, bars per layer, max layers.</summary>
Public Class clsDesignSection
    ''' <summary>Cover to the stirrups, top / bottom [m].</summary>
    Public cTop As New clsFlyttal(0, 0.2, "0.000", 0.04)
    Public cBottom As New clsFlyttal(0, 0.2, "0.000", 0.04)
    ''' <summary>Side cover [m].</summary>
    Public cStirrup As New clsFlyttal(0, 0.2, "0.000", 0.04)
    ''' <summary>Bars per layer (slab: spacing in mm).</summary>
    Public nPerLayerTop As New clsHelTal(1, 999, 10)
    Public nPerLayerBottom As New clsHelTal(1, 999, 10)
    Public MaxLayers As Integer = 3

    ''' <summary>Clear layer gap [m] for bars of diameter fi (8.2(2)).</summary>
    Public Function Gap(fi As Single) As Single
        Return Max(fi, 0.02F)
    End Function

    ''' <summary>Bars per layer of the top or bottom face.</summary>
    Public Function BarsPerLayer(bTop As Boolean, bSlab As Boolean) As Integer
        Dim n As Integer = If(bTop, nPerLayerTop.num, nPerLayerBottom.num)
        If bSlab Then n = CInt(Floor(1000 / Max(n, 1)))
        Return Max(n, 1)
    End Function

    ''' <summary>Cover of the top or bottom face [m].</summary>
    Public Function Cover(bTop As Boolean) As Single
        Return If(bTop, cTop.num, cBottom.num)
    End Function
End Class
