Imports System.Globalization
Imports System.Threading

''' <summary>Switches the UI language.</summary>
Public Class clsLanguage
    ''' <summary>"sv" gives Swedish, else English.</summary>
    Public Sub ChangeLanguage(frm As Form, szLang As String)
        clsfrm.CurrentLanguage = If(LCase(szLang) = "sv", enumLanguage.Sv, enumLanguage.En)
        Try
            ' An unknown culture name leaves the UI culture unchanged, while CurrentLanguage has
            ' already been set above.
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(szLang)
        Catch ex As CultureNotFoundException
        End Try
    End Sub
End Class
