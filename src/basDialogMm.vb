''' <summary>Input boxes showing values kept in m as mm.</summary>
Public Module basDialogMm
    ''' <summary>A value in m as mm text, for example 0.016 with "0" gives "16".</summary>
    Public Function TextMm(m As Single, szFormat As String) As String
        Return (m * 1000).ToString(szFormat, Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Validates mm text against limits in m; writes value (m) only when accepted.</summary>
    Public Function ValidateMm(szText As String, MinTal As Single, MaxTal As Single, szFormat As String, ByRef value As Single, ByRef bCancel As Boolean) As String
        Dim falt As New clsFlyttal(MinTal, MaxTal, szFormat, value)
        Dim bRefused As Boolean = False
        falt.base = 3
        szText = falt.Validate(szText, bRefused)
        If bRefused Then
            bCancel = True
        Else
            value = falt.num
        End If
        Return szText
    End Function
End Module
