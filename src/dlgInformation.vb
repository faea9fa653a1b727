''' <summary>File > Information: the files and the size of the construction.</summary>
Public Class dlgInformation

    Private Sub dlgInformation_Shown() Handles Me.Shown
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        ' A null or empty file name shows as "-".
        lblInputFil.Text = TextOrDash(synolorApp.CurrentInputFile)
        lblBrigadeFil.Text = TextOrDash(synolorApp.Construction.ReadBrigadeFile.FileName)
        lblLangd.Text = synolorApp.Construction.Length.txt & " m"
        lblAntalSnitt.Text = synolorApp.Construction.NoOfSections.txt
        ' The line count comes from the shared clsLines.
        lblAntalLinjer.Text = clsLines.Count.ToString()
    End Sub

    Private Shared Function TextOrDash(s As String) As String
        If String.IsNullOrEmpty(s) Then Return "-"
        Return s
    End Function
End Class
