''' <summary>
''' Reference of a stirrup zone: a reference code and a reference x. Zone bounds are relative to xRef.
''' </summary>
Public Class clsRef
    Public eRef As Integer
    Public xRef As Single
End Class
