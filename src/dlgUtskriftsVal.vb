''' <summary>
''' Print settings: one box per diagram page of the report, in the order of Graphics.InitDiagram.
''' </summary>
Public Class dlgUtskriftsVal

    Private Sub dlgUtskriftsVal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
    End Sub

    ''' <summary>
    ''' Each box mirrors one page flag of the shared `Graphics`.
    ''' </summary>
    Private Sub dlgUtskriftsVal_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        With synolorApp.Construction.Graphics
            chkBendingAmount_min.Checked = .ifBendingAmount_min.Value
            chkBendingAmount_max.Checked = .ifBendingAmount_max.Value
            chkShearAmount.Checked = .ifShearAmount.Value
            chkULS_MEd.Checked = .ifULS_MEd.Value
            chkULS_NEd.Checked = .ifULS_NEd.Value
            chkSLS_MEd.Checked = .ifSLS_MEd.Value
            chkSLS_NEd.Checked = .ifSLS_NEd.Value
            chkULSBendingDemand.Checked = .ifULSBendingDemand.Value
            chkULSBendingSpecification.Checked = .ifULSBendingSpecification.Value
            chkULSShear.Checked = .ifULSShear.Value
            chkULSShearDemand.Checked = .ifULSShearDemand.Value
            chkFatigueSst.Checked = .ifFatigueSst.Value
        End With
        ' The plan-view pages are printed only while the geometry is valid.
        Dim bPlan As Boolean = synolorApp.Construction.Geometry.Valid
        ' These three boxes are disabled while the geometry is invalid. Their checked state is
        ' still copied back on OK.
        chkBendingAmount_min.Enabled = bPlan
        chkBendingAmount_max.Enabled = bPlan
        chkShearAmount.Enabled = bPlan
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        With synolorApp.Construction.Graphics
            .ifBendingAmount_min.Value = chkBendingAmount_min.Checked
            .ifBendingAmount_max.Value = chkBendingAmount_max.Checked
            .ifShearAmount.Value = chkShearAmount.Checked
            .ifULS_MEd.Value = chkULS_MEd.Checked
            .ifULS_NEd.Value = chkULS_NEd.Checked
            .ifSLS_MEd.Value = chkSLS_MEd.Checked
            .ifSLS_NEd.Value = chkSLS_NEd.Checked
            .ifULSBendingDemand.Value = chkULSBendingDemand.Checked
            .ifULSBendingSpecification.Value = chkULSBendingSpecification.Checked
            .ifULSShear.Value = chkULSShear.Checked
            .ifULSShearDemand.Value = chkULSShearDemand.Checked
            .ifFatigueSst.Value = chkFatigueSst.Checked
            ' `SetSettings` runs once all twelve flags are assigned.
            .SetSettings()
        End With
        Me.Hide()
    End Sub

End Class
