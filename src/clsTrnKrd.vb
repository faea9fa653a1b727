''' <summary>Transform from the window frame to an object's local frame; the identity.</summary>
Public Class clsTrnKrd
    Public Sub lTrnKrdGL(ByRef x As Integer, ByRef y As Integer)
    End Sub
End Class
