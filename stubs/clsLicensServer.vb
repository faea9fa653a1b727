''' <summary>
''' STAND-IN for the licence server, which this machine lacks. It has no network, no key format and
''' no cache: it refuses every licence and every key, so the program never gets past the licence check.
''' </summary>
Public NotInheritable Class clsLicensServer
    Private Sub New()
    End Sub

    Public Shared Function IsLicensed() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Always False, for every key ("" and Nothing included).
    ''' </summary>
    Public Shared Function Validate(ByVal szKey As String) As Boolean
        Return False
    End Function
End Class
