''' <summary>Moment reduction over supports: method, width and edge side per support.</summary>
Public Class dlgSnittkraftReduktion

    ''' <summary>
    ''' The entry index is stored as `eMoment`, so the order must match that enum.
    ''' </summary>
    Private ReadOnly m_Metoder() As String = {"ΔM = R·b/8", "Moment at the support edge", "Moment at the element edge", "None"}
    ''' <summary>Set while filling, so change handlers do not write back.</summary>
    Private m_bFyller As Boolean

    Private Sub dlgSnittkraftReduktion_Load() Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        If cmbMetod.Items.Count = 0 Then cmbMetod.Items.AddRange(m_Metoder)
    End Sub

    ''' <summary>
    ''' One entry is made per reduction row, with its section shown 1-based. For example, `Section`
    ''' 4 is listed as "Support at section 5".
    ''' </summary>
    Private Sub dlgSnittkraftReduktion_Shown() Handles MyBase.Shown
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

    ''' <summary>
    ''' Disables the editors when no support is selected. `m_bFyller` stops the fill from writing
    ''' back to the row.
    ''' </summary>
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

    Private Sub lstStod_SelectedIndexChanged() Handles lstStod.SelectedIndexChanged
        VisaRad()
    End Sub

    ''' <summary>
    ''' The method is written to the row at once, and OK only hides.
    ''' </summary>
    Private Sub cmbMetod_SelectedIndexChanged() Handles cmbMetod.SelectedIndexChanged
        If m_bFyller Or Rad() Is Nothing Then Exit Sub
        Rad().eMoment = cmbMetod.SelectedIndex
    End Sub

    Private Sub edtUpplagsBredd_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtUpplagsBredd.Validating
        If Rad() Is Nothing Then Exit Sub
        edtUpplagsBredd.Text = Rad().UpplagsBredd.Validate(edtUpplagsBredd.Text, e.Cancel)
    End Sub

    ''' <summary>Left edge: RedSection = section - 1; right edge: the support section.</summary>
    Private Sub chkVanster_CheckedChanged() Handles chkVanster.CheckedChanged
        Dim r As clsForceRowReduction = Rad()
        If m_bFyller Or r Is Nothing Then Exit Sub
        ' The reduction section is clamped to 0 through `NoOfSections` − 2. For example, with 10
        ' sections, a support at 5 gives 4 on the left and 5 on the right, a support at 9 on the
        ' right gives 8, and a support at 0 on the left gives 0.
        Dim iSista As Integer = synolorApp.Construction.CurrentReinforcment.NoOfSections - 2
        r.Left = chkVanster.Checked
        r.RedSection = Math.Max(0, Math.Min(iSista, If(r.Left, r.Section - 1, r.Section)))
    End Sub

    Private Sub OKButton_Click() Handles OKButton.Click
        Me.Hide()
    End Sub
End Class
