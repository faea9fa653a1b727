''' <summary>
''' A dialog for two shear display settings on synolorApp.Construction.Graphics. Shown loads the
''' checkboxes from those settings, and OK writes them back through GetGuiData before hiding. The
''' caller picks a mode before showing it: SetAsvVdVcDiagram hides the cover-curve checkbox, and
''' SetAsvDiagram shows it.
''' </summary>
Public Class dlgInstAsvDiagram
    Private bAsvVdVcDiagram As Boolean

    Private Sub dlgInstAsvDiagram_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        btnVisa.Visible = False
    End Sub

    Private Sub dlgInstAsvDiagram_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        chkSkjuvLinjer.Checked = synolorApp.Construction.Graphics.ifULSShearCurves.Value
        chkSkjuvTackKurva.Checked = synolorApp.Construction.Graphics.isShearCoverCurve.Value
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        GetGuiData()
        Me.Hide()
    End Sub

    Public Sub SetAsvVdVcDiagram()
        bAsvVdVcDiagram = True
        chkSkjuvTackKurva.Visible = False
    End Sub

    Public Sub SetAsvDiagram()
        bAsvVdVcDiagram = False
        chkSkjuvTackKurva.Visible = True
    End Sub


    Private Sub GetGuiData()
        synolorApp.Construction.Graphics.ifULSShearCurves.Value = chkSkjuvLinjer.Checked
        ' In VdVc mode the hidden checkbox still writes back here. It keeps whatever state the
        ' Shown handler gave it.
        synolorApp.Construction.Graphics.isShearCoverCurve.Value = chkSkjuvTackKurva.Checked
    End Sub

End Class
