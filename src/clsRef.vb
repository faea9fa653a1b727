''' <summary>Stirrup zone reference; zone bounds are relative to xRef.</summary>
Public Class clsRef
    Public eRef As Integer
    Public xRef As Single
End Class
