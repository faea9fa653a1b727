''' <summary>
''' Text boxes of the input dialogs that show a value kept in metres as millimetres.
''' </summary>
Public Module basDialogMm
    ''' <summary>
    ''' A value in m as mm text, for example 0.016 with "0" gives "16".
    ''' </summary>
    Public Function TextMm(ByVal m As Single, ByVal szFormat As String) As String
        Return (m * 1000).ToString(szFormat, Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Checks mm text through clsFlyttal.Validate against limits in m. An accepted value is
    ''' written to value (m); a refused one sets bCancel and leaves value as it was.
    ''' </summary>
    Public Function ValidateMm(ByVal szText As String, ByVal MinTal As Single, ByVal MaxTal As Single, ByVal szFormat As String, ByRef value As Single, ByRef bCancel As Boolean) As String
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
