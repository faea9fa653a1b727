''' <summary>
''' Plan view settings: bending or shear amounts, and for bending the envelopes shown.
''' </summary>
Public Class dlgShowAsCalc

    Private m_Geometry As clsGeometry

    Public Property Geometry() As clsGeometry
        Get
            Return m_Geometry
        End Get
        Set(ByVal value As clsGeometry)
            m_Geometry = value
        End Set
    End Property

    Private Sub dlgShowAsCalc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
    End Sub

    Private Sub dlgShowAsCalc_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        rbBojning.Checked = (m_Geometry.Shapes.ViewReinforcement = enumViewReinforcement.Bending)
        rbSkjuv.Checked = Not rbBojning.Checked
        chkULSmax.Checked = m_Geometry.ifULSBendingMax.Value
        chkULSmin.Checked = m_Geometry.ifULSBendingMin.Value
        chkSLSmax.Checked = m_Geometry.ifSLSCrackWidthmax.Value
        chkSLSmin.Checked = m_Geometry.ifSLSCrackWidthmin.Value
    End Sub

    ''' <summary>
    ''' The envelope flags only matter for bending.
    ''' </summary>
    Private Sub rbBojning_CheckedChanged(sender As Object, e As EventArgs) Handles rbBojning.CheckedChanged
        chkULSmax.Enabled = rbBojning.Checked
        chkULSmin.Enabled = rbBojning.Checked
        chkSLSmax.Enabled = rbBojning.Checked
        chkSLSmin.Enabled = rbBojning.Checked
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        m_Geometry.Shapes.ViewReinforcement = If(rbBojning.Checked, enumViewReinforcement.Bending, enumViewReinforcement.Shear)
        m_Geometry.ifULSBendingMax.Value = chkULSmax.Checked
        m_Geometry.ifULSBendingMin.Value = chkULSmin.Checked
        m_Geometry.ifSLSCrackWidthmax.Value = chkSLSmax.Checked
        m_Geometry.ifSLSCrackWidthmin.Value = chkSLSmin.Checked
        Me.Hide()
    End Sub
End Class
