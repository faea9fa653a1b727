Imports System.Windows.Forms
Public Class dlgInstAsDiagram

    Private Sub dlgInstAsDiagram_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.OKButton.Text = basSynolorApp.synolorApp.frm.OKButtonCaptionStang()
        btnVisa.Visible = False
    End Sub
    ''' <summary>
    ''' Shown fires only the first time the form is displayed, so an instance that is hidden and
    ''' shown again keeps its checkbox states instead of rereading the settings.
    ''' </summary>
    Private Sub dlgInstAsDiagram_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        chkULSBendingCurves.Checked = basSynolorApp.synolorApp.Construction.Graphics.ifULSBendingCurves.Value
        chkULSBendingActingCurves.Checked = basSynolorApp.synolorApp.Construction.Graphics.ifULSBendingActingCurves.Value
        chkSLSBendingCurves.Checked = basSynolorApp.synolorApp.Construction.Graphics.ifSLSBendingCurves.Value
        chkTackKurvor.Checked = basSynolorApp.synolorApp.Construction.Graphics.isBendingCoverCurve.Value
        chkShowAso.Checked = basSynolorApp.synolorApp.Construction.Graphics.ifShowAso.Value
    End Sub

    ''' <summary>
    ''' OKButton is also the CancelButton, so Escape runs this handler too and the choices are
    ''' always saved; the dialog result is Cancel either way.
    ''' </summary>
    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Hide()
        GetDataFromGui()
    End Sub

    Private Sub btnVisa_Click(sender As Object, e As EventArgs) Handles btnVisa.Click
        GetDataFromGui()
    End Sub

    Private Sub GetDataFromGui()
        basSynolorApp.synolorApp.Construction.Graphics.ifULSBendingCurves.Value = chkULSBendingCurves.Checked
        basSynolorApp.synolorApp.Construction.Graphics.ifULSBendingActingCurves.Value = chkULSBendingActingCurves.Checked
        basSynolorApp.synolorApp.Construction.Graphics.ifSLSBendingCurves.Value = chkSLSBendingCurves.Checked
        basSynolorApp.synolorApp.Construction.Graphics.isBendingCoverCurve.Value = chkTackKurvor.Checked
        basSynolorApp.synolorApp.Construction.Graphics.ifShowAso.Value = chkShowAso.Checked
    End Sub

End Class
