''' <summary>Product information: the manual.</summary>
Public Class clsInfo
    ''' <summary>Opens My.Settings.ManualUrl; on failure shows the address.</summary>
    Public Sub ManualWebService(Optional szTopic As String = Nothing)
        Dim url As String = My.Settings.ManualUrl
        Try
            ' The address comes from settings; any exception from opening it is caught and the
            ' address is shown instead, in Swedish when that is the current language, otherwise in
            ' English.
            Process.Start(url)
        Catch ex As Exception
            If clsfrm.CurrentLanguage = enumLanguage.Sv Then
                MsgBox("Manualen kunde inte öppnas. Den finns på:" & vbCrLf & url, MsgBoxStyle.Information, Application.ProductName)
            Else
                MsgBox("The manual could not be opened. It is at:" & vbCrLf & url, MsgBoxStyle.Information, Application.ProductName)
            End If
        End Try
    End Sub
End Class
