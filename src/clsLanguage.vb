Imports System.Globalization
Imports System.Threading

''' <summary>
''' Switches the user-interface language (Swedish or English).
''' </summary>
Public Class clsLanguage
    ''' <summary>
    ''' "sv" gives Swedish, anything else English; the thread's UI culture follows.
    ''' </summary>
    Public Sub ChangeLanguage(ByVal frm As Form, ByVal szLang As String)
        If LCase(szLang) = "sv" Then
            clsfrm.CurrentLanguage = enumLanguage.Sv
        Else
            clsfrm.CurrentLanguage = enumLanguage.En
        End If
        Try
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(szLang)
        Catch ex As CultureNotFoundException
        End Try
    End Sub
End Class
