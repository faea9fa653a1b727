''' <summary>
''' Coordinate transform of a drawn object, from the global (window) frame to the object's local
''' frame. Nothing sets a transform, so it is the identity.
''' </summary>
Public Class clsTrnKrd
    ''' <summary>Maps a global point to the local frame in place.</summary>
    Public Sub lTrnKrdGL(ByRef x As Integer, ByRef y As Integer)
    End Sub
End Class
