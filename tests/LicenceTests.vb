Imports System.Diagnostics

''' <summary>
''' The licence check as the program runs: the built exe under Xvfb shows the licence dialog, the
''' server stand-in refuses every key, and closing the dialog ends the program with exit code 1.
''' </summary>
Public Class LicenceTests

    <Fact>
    Public Sub Program_ShowsLicenceDialog_AndExitsWith1WhenClosed()
        ' The runner may shadow-copy assemblies; CodeBase is the built exe beside its config.
        Dim exe As String = New Uri(GetType(clsfrm).Assembly.CodeBase).LocalPath
        ' The dialog is closed with Escape (its Cancel button) once xdotool finds its window.
        Dim script As String = "mono '" & exe & "' & pid=$!; " &
            "xdotool search --sync --name '^License$' key Escape; wait $pid"
        Dim psi As New ProcessStartInfo("timeout", "60 xvfb-run -a bash -c """ & script & """")
        psi.UseShellExecute = False
        psi.RedirectStandardError = True
        Using p As Process = Process.Start(psi)
            Dim err As String = p.StandardError.ReadToEnd()
            p.WaitForExit()
            Assert.True(p.ExitCode = 1, "exit code " & p.ExitCode & ": " & err)
        End Using
    End Sub

    <Fact>
    Public Sub Activate_RefusesTypedAndEmptyKey()
        basSynolorApp.synolorApp = New clscaeApp()
        Using dlg As New dlgLicens()
            dlg.Show()
            Dim status As Control = dlg.Controls("lblStatus")
            Dim key As Control = dlg.Controls("txtKey")
            Dim activate As Button = CType(dlg.Controls("btnActivate"), Button)
            Assert.Equal("No valid licence.", status.Text)
            For Each k As String In {"ABCD-1234-EFGH-5678", ""}
                status.Text = ""
                key.Text = k
                activate.PerformClick()
                Assert.Equal("The licence server refused the key.", status.Text)
            Next
            Assert.False(clsLicensServer.IsLicensed())
            Assert.False(clsLicensServer.Validate(Nothing))
            dlg.Close()
        End Using
    End Sub
End Class
