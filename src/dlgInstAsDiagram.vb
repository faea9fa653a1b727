''' <summary>
''' A dialog that mirrors five on/off display settings on synolorApp.Construction.Graphics as
''' checkboxes. The Shown handler copies each setting into its checkbox, and GetDataFromGui writes
''' the checkboxes back using the same pairing. OK hides the dialog and then writes the values back.
''' btnVisa would write them back without hiding the dialog, but Load makes that button invisible.
''' </summary>
Public Class dlgInstAsDiagram

    Private Sub dlgInstAsDiagram_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        btnVisa.Visible = False
    End Sub
    Private Sub dlgInstAsDiagram_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        chkULSBendingCurves.Checked = synolorApp.Construction.Graphics.ifULSBendingCurves.Value
        chkULSBendingActingCurves.Checked = synolorApp.Construction.Graphics.ifULSBendingActingCurves.Value
        chkSLSBendingCurves.Checked = synolorApp.Construction.Graphics.ifSLSBendingCurves.Value
        chkTackKurvor.Checked = synolorApp.Construction.Graphics.isBendingCoverCurve.Value
        chkShowAso.Checked = synolorApp.Construction.Graphics.ifShowAso.Value
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ' Hide keeps the form instance and its checkbox states alive, unlike Close, so the dialog
        ' can be shown again.
        Me.Hide()
        GetDataFromGui()
    End Sub

    Private Sub btnVisa_Click(sender As Object, e As EventArgs) Handles btnVisa.Click
        GetDataFromGui()
    End Sub

    ''' <summary>
    ''' The pairs must match the Shown handler. chkTackKurvor maps to isBendingCoverCurve.
    ''' </summary>
    Private Sub GetDataFromGui()
        synolorApp.Construction.Graphics.ifULSBendingCurves.Value = chkULSBendingCurves.Checked
        synolorApp.Construction.Graphics.ifULSBendingActingCurves.Value = chkULSBendingActingCurves.Checked
        synolorApp.Construction.Graphics.ifSLSBendingCurves.Value = chkSLSBendingCurves.Checked
        synolorApp.Construction.Graphics.isBendingCoverCurve.Value = chkTackKurvor.Checked
        synolorApp.Construction.Graphics.ifShowAso.Value = chkShowAso.Checked
    End Sub

End Class
