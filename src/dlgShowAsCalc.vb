''' <summary>Plan view settings: bending or shear amounts and the bending envelopes.</summary>
Public Class dlgShowAsCalc
    Public Property Geometry As clsGeometry

    Private Sub dlgShowAsCalc_Load() Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
    End Sub

    ''' <summary>
    ''' Any view other than `Bending` shows as shear.
    ''' </summary>
    Private Sub dlgShowAsCalc_Shown() Handles MyBase.Shown
        rbBojning.Checked = (Geometry.Shapes.ViewReinforcement = enumViewReinforcement.Bending)
        rbSkjuv.Checked = Not rbBojning.Checked
        chkULSmax.Checked = Geometry.ifULSBendingMax.Value
        chkULSmin.Checked = Geometry.ifULSBendingMin.Value
        chkSLSmax.Checked = Geometry.ifSLSCrackWidthmax.Value
        chkSLSmin.Checked = Geometry.ifSLSCrackWidthmin.Value
    End Sub

    ''' <summary>
    ''' The envelope boxes apply only to the bending view. They are disabled for shear, but their
    ''' state is still saved on OK.
    ''' </summary>
    Private Sub rbBojning_CheckedChanged() Handles rbBojning.CheckedChanged
        chkULSmax.Enabled = rbBojning.Checked
        chkULSmin.Enabled = rbBojning.Checked
        chkSLSmax.Enabled = rbBojning.Checked
        chkSLSmin.Enabled = rbBojning.Checked
    End Sub

    ''' <summary>
    ''' `Geometry` changes only here, so closing the dialog any other way leaves it as it was.
    ''' </summary>
    Private Sub OKButton_Click() Handles OKButton.Click
        Geometry.Shapes.ViewReinforcement = If(rbBojning.Checked, enumViewReinforcement.Bending, enumViewReinforcement.Shear)
        Geometry.ifULSBendingMax.Value = chkULSmax.Checked
        Geometry.ifULSBendingMin.Value = chkULSmin.Checked
        Geometry.ifSLSCrackWidthmax.Value = chkSLSmax.Checked
        Geometry.ifSLSCrackWidthmin.Value = chkSLSmin.Checked
        Me.Hide()
    End Sub
End Class
