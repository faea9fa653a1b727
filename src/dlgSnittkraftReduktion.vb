''' <summary>
''' Section forces > Reduction over supports: per support row of Construction.ForceReduction the
''' method, the support width and the side of the support edge. The rows are edited in place.
''' </summary>
Public Class dlgSnittkraftReduktion

    Private ReadOnly m_Metoder() As String = {"ΔM = R·b/8", "Moment at the support edge", "Moment at the element edge", "None"}
    ''' <summary>
    ''' Set while the fields are filled, so the change handlers do not write back.
    ''' </summary>
    Private m_bFyller As Boolean

    Private Sub dlgSnittkraftReduktion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        If cmbMetod.Items.Count = 0 Then cmbMetod.Items.AddRange(m_Metoder)
    End Sub

    Private Sub dlgSnittkraftReduktion_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        lstStod.Items.Clear()
        For Each rad As clsForceRowReduction In synolorApp.Construction.ForceReduction.list
            lstStod.Items.Add(If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Stöd i snitt ", "Support at section ") & (rad.Section + 1))
        Next
        If lstStod.Items.Count > 0 Then lstStod.SelectedIndex = 0
        VisaRad()
    End Sub

    Private Function Rad() As clsForceRowReduction
        If lstStod.SelectedIndex < 0 Then Return Nothing
        Return synolorApp.Construction.ForceReduction.list(lstStod.SelectedIndex)
    End Function

    Private Sub VisaRad()
        Dim r As clsForceRowReduction = Rad()
        cmbMetod.Enabled = r IsNot Nothing
        edtUpplagsBredd.Enabled = r IsNot Nothing
        chkVanster.Enabled = r IsNot Nothing
        If r Is Nothing Then Exit Sub
        m_bFyller = True
        cmbMetod.SelectedIndex = r.eMoment
        edtUpplagsBredd.Text = r.UpplagsBredd.txt
        chkVanster.Checked = r.Left
        m_bFyller = False
    End Sub

    Private Sub lstStod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstStod.SelectedIndexChanged
        VisaRad()
    End Sub

    Private Sub cmbMetod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMetod.SelectedIndexChanged
        If m_bFyller Or Rad() Is Nothing Then Exit Sub
        Rad().eMoment = cmbMetod.SelectedIndex
    End Sub

    Private Sub edtUpplagsBredd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtUpplagsBredd.Validating
        If Rad() Is Nothing Then Exit Sub
        edtUpplagsBredd.Text = Rad().UpplagsBredd.Validate(edtUpplagsBredd.Text, e.Cancel)
    End Sub

    ''' <summary>
    ''' The support edge lies between RedSection and RedSection + 1: the section before the
    ''' support for the left edge, the support section itself for the right edge.
    ''' </summary>
    Private Sub chkVanster_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVanster.CheckedChanged
        Dim r As clsForceRowReduction = Rad()
        If m_bFyller Or r Is Nothing Then Exit Sub
        Dim iSista As Integer = synolorApp.Construction.CurrentReinforcment.NoOfSections - 2
        r.Left = chkVanster.Checked
        r.RedSection = Math.Max(0, Math.Min(iSista, If(r.Left, r.Section - 1, r.Section)))
    End Sub

    ''' <summary>
    ''' Esc presses OK (the CancelButton) without leaving the box being typed in, so the boxes are
    ''' checked first; a refused value keeps the dialog open.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If keyData = Keys.Escape AndAlso Not Me.ValidateChildren() Then Return True
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Hide()
    End Sub
End Class
