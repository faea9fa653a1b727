''' <summary>File > Information: the files and the size of the construction.</summary>
Public Class dlgInformation

    Private Sub dlgInformation_Shown() Handles Me.Shown
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        lblInputFil.Text = Val0(synolorApp.CurrentInputFile)
        lblBrigadeFil.Text = Val0(synolorApp.Construction.ReadBrigadeFile.FileName)
        lblLangd.Text = synolorApp.Construction.Length.txt & " m"
        lblAntalSnitt.Text = synolorApp.Construction.NoOfSections.txt
        lblAntalLinjer.Text = clsLines.Count.ToString()
    End Sub

    Private Shared Function Val0(s As String) As String
        If String.IsNullOrEmpty(s) Then Return "-"
        Return s
    End Function
End Class
