''' <summary>Help > Support: product, version and open files as text to copy.</summary>
Public Class dlgArende

    Private Sub dlgArende_Shown() Handles Me.Shown
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        ' The text is rebuilt on every showing, one item per CRLF-separated line, so it reflects
        ' the files open at that moment.
        txtInfo.Text = String.Join(vbCrLf, New String() {
            "Product: " & Application.ProductName,
            "Version: " & Application.ProductVersion,
            "Input file: " & synolorApp.CurrentInputFile,
            "Section-force file: " & synolorApp.Construction.ReadBrigadeFile.FileName,
            "Operating system: " & Environment.OSVersion.ToString(),
            "Runtime: " & Environment.Version.ToString()})
    End Sub
End Class
