''' <summary>
''' Dialog that lists the line descriptions from clsLines when first shown, and on OK hides itself
''' and then calls GetGuiData.
''' </summary>
Public Class dlgInstKlassning

    Private Sub dlgInstKlassning_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
    End Sub

    Private Sub dlgInstKlassning_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim i As Int16
        listVisaLinjer.Items.Clear()
        ' With a Count of zero the list stays empty; inserting at i appends, so list positions
        ' match clsLines indices.
        For i = 0 To clsLines.Count - 1
            listVisaLinjer.Items.Insert(i, clsLines.desc(i))
        Next
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ' Hiding rather than closing keeps the form and its control values available afterwards.
        Me.Hide()
        GetGuiData()
    End Sub

    Private Sub btnVisa_Click(sender As Object, e As EventArgs) Handles btnVisa.Click

    End Sub

    Private Sub edtAnew_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtAnew.Validating

    End Sub

    Private Sub edtBnew_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtBnew.Validating

    End Sub

    Private Sub GetGuiData()

    End Sub
End Class
