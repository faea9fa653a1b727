''' <summary>Shear design parameters: ShearDimList rows (section range, Aso, β or ki).</summary>
Public Class dlgSheardim

    ''' <summary>
    ''' The entry index equals the `enumShearDim` value. It is used as `SelectedIndex` in `VisaRad`
    ''' and stored as `eAlternative` in `cmbAlternativ_SelectedIndexChanged`.
    ''' </summary>
    Private ReadOnly m_Alternativ() As String = {"Aso (mm²)", "β", "ki"}
    ''' <summary>Set while filling, so change handlers do not write back.</summary>
    Private m_bFyller As Boolean

    ''' <summary>The rows edited.</summary>
    Public Property ShearDimList As List(Of clsShearDim)

    ''' <summary>
    ''' Fills the alternatives only once, so a reused form does not duplicate them.
    ''' </summary>
    Private Sub dlgSheardim_Load() Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        If cmbAlternativ.Items.Count = 0 Then cmbAlternativ.Items.AddRange(m_Alternativ)
    End Sub

    Private Sub dlgSheardim_Shown() Handles MyBase.Shown
        FyllLista(0)
    End Sub

    ''' <summary>
    ''' Rebuilds the list in `ShearDimList` order, with `m_bFyller` muting selection events during
    ''' the rebuild. It then selects `iVald`, clamped to the last row. For example, after deleting
    ''' row 2 of 3, `Min(2, 1)` selects row 1. `VisaRad` is also called directly, so the editors are
    ''' updated when the list is empty or the index did not change.
    ''' </summary>
    Private Sub FyllLista(iVald As Integer)
        m_bFyller = True
        lstShearDim.Items.Clear()
        For Each rad As clsShearDim In ShearDimList
            lstShearDim.Items.Add(rad.Beskrivning())
        Next
        m_bFyller = False
        If lstShearDim.Items.Count > 0 Then lstShearDim.SelectedIndex = Math.Min(iVald, lstShearDim.Items.Count - 1)
        VisaRad()
    End Sub

    ''' <summary>
    ''' List positions line up with `ShearDimList` indices because `FyllLista` adds rows in list
    ''' order.
    ''' </summary>
    Private Function Rad() As clsShearDim
        If lstShearDim.SelectedIndex < 0 Then Return Nothing
        Return ShearDimList(lstShearDim.SelectedIndex)
    End Function

    ''' <summary>
    ''' Each alternative keeps its own field, so switching between Aso, β and ki keeps the value
    ''' entered earlier for each.
    ''' </summary>
    Private Function Varde(r As clsShearDim) As clsFlyttal
        Select Case r.eAlternative
            Case enumShearDim.eAso : Return r.Aso
            Case enumShearDim.eBeta : Return r.beta
            Case Else : Return r.ki
        End Select
    End Function

    ''' <summary>
    ''' Editors are disabled when no row is selected. `m_bFyller` stops the combo change from
    ''' writing back to the row while it is filled.
    ''' </summary>
    Private Sub VisaRad()
        Dim r As clsShearDim = Rad()
        For Each c As Control In {edtFran, edtTill, cmbAlternativ, edtVarde, btnTaBort}
            c.Enabled = r IsNot Nothing
        Next
        If r Is Nothing Then Exit Sub
        m_bFyller = True
        edtFran.Text = r.SectionFrom.txt
        edtTill.Text = r.SectionToo.txt
        cmbAlternativ.SelectedIndex = r.eAlternative
        edtVarde.Text = Varde(r).txt
        m_bFyller = False
    End Sub

    ''' <summary>
    ''' Refreshes only the selected row's text, guarded so the list's events do not reload the
    ''' editors.
    ''' </summary>
    Private Sub VisaBeskrivning()
        m_bFyller = True
        lstShearDim.Items(lstShearDim.SelectedIndex) = Rad().Beskrivning()
        m_bFyller = False
    End Sub

    Private Sub lstShearDim_SelectedIndexChanged() Handles lstShearDim.SelectedIndexChanged
        If Not m_bFyller Then VisaRad()
    End Sub

    ''' <summary>
    ''' The row's own field validates and stores the value. The row's text in the list is refreshed
    ''' afterwards.
    ''' </summary>
    Private Sub edtFran_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtFran.Validating
        If Rad() Is Nothing Then Exit Sub
        edtFran.Text = Rad().SectionFrom.Validate(edtFran.Text, e.Cancel)
        VisaBeskrivning()
    End Sub

    Private Sub edtTill_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtTill.Validating
        If Rad() Is Nothing Then Exit Sub
        edtTill.Text = Rad().SectionToo.Validate(edtTill.Text, e.Cancel)
        VisaBeskrivning()
    End Sub

    Private Sub edtVarde_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtVarde.Validating
        If Rad() Is Nothing Then Exit Sub
        edtVarde.Text = Varde(Rad()).Validate(edtVarde.Text, e.Cancel)
        VisaBeskrivning()
    End Sub

    ''' <summary>
    ''' Switching alternative changes which field `edtVarde` shows and edits.
    ''' </summary>
    Private Sub cmbAlternativ_SelectedIndexChanged() Handles cmbAlternativ.SelectedIndexChanged
        If m_bFyller Or Rad() Is Nothing Then Exit Sub
        Rad().eAlternative = cmbAlternativ.SelectedIndex
        edtVarde.Text = Varde(Rad()).txt
        VisaBeskrivning()
    End Sub

    ''' <summary>
    ''' A new row spans section 1 to the last section, is appended and becomes selected.
    ''' </summary>
    Private Sub btnNy_Click() Handles btnNy.Click
        Dim rad As New clsShearDim
        rad.SectionFrom.num = 1
        rad.SectionToo.num = synolorApp.Construction.CurrentReinforcment.NoOfSections
        ShearDimList.Add(rad)
        FyllLista(ShearDimList.Count - 1)
    End Sub

    ''' <summary>
    ''' After removal, `FyllLista(i)` selects the row that moved into place, or the new last row.
    ''' </summary>
    Private Sub btnTaBort_Click() Handles btnTaBort.Click
        Dim i As Integer = lstShearDim.SelectedIndex
        If i < 0 Then Exit Sub
        ShearDimList.RemoveAt(i)
        FyllLista(i)
    End Sub

    ''' <summary>
    ''' Edits already live in `ShearDimList`, so OK only hides the form.
    ''' </summary>
    Private Sub OKButton_Click() Handles OKButton.Click
        Me.Hide()
    End Sub
End Class
