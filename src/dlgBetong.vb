''' <summary>Guide step 2: concrete, exposure and life class; per edge use, grade, diameter and cover.</summary>
Public Class dlgBetong

    ''' <summary>
    ''' A combo index equals the position in this array. SkrivKant maps a rebar's Desc to that
    ''' index, and a Desc not found gives -1, which leaves the combo unselected.
    ''' </summary>
    Private ReadOnly m_Kvaliteter() As String = {"K500C-T", "K500AB-W", "K600B-T", "SS260S", "B500B", "K500", "KS600S", "NS500", "NPS500", "KS40", "KS40S", "S420a"}

    ''' <summary>Sets an edge's in-use box (kept between openings).</summary>
    Public Sub SetArmeringKantMed(kant As enumKant, med As Boolean)
        ' Edges other than these three are ignored.
        Select Case kant
            Case enumKant.eok : chkMedOk.Checked = med
            Case enumKant.euk : chkMedUk.Checked = med
            Case enumKant.ebyg : chkMedByg.Checked = med
        End Select
    End Sub

    Private Sub dlgBetong_Load() Handles MyBase.Load
        ' cmbKvalitetOk acts as the marker for all the combos. Once it has items, Load skips
        ' refilling, so no combo gets duplicates.
        If cmbKvalitetOk.Items.Count > 0 Then Exit Sub
        With synolorApp.Construction.ConcreteMaterial.Betongklass
            For i As Integer = 0 To .Antal - 1
                cmbBetongklass.Items.Add(.Item(i))
            Next
        End With
        For Each sz As String In [Enum].GetNames(GetType(eExponeringsklass))
            ' GetNames returns names ordered by their values, with the first character dropped
            ' here. skriv and GetGUIValues use the combo index as the stored class.
            cmbExponeringsklassOk.Items.Add(sz.Substring(1))
            cmbExponeringsklassUk.Items.Add(sz.Substring(1))
        Next
        For Each sz As String In [Enum].GetNames(GetType(eLivslangsklass))
            cmbLivslangsklass.Items.Add(sz.Substring(1))
        Next
        cmbKvalitetOk.Items.AddRange(m_Kvaliteter)
        cmbKvalitetUk.Items.AddRange(m_Kvaliteter)
        cmbKvalitetByg.Items.AddRange(m_Kvaliteter)
    End Sub

    Private Sub dlgBetong_Shown() Handles MyBase.Shown
        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        ' The values are rewritten from the model on every showing. The in-use boxes are not
        ' touched here.
        skriv()
        Status = enumDialogStatus.eBreak
    End Sub

    Private Sub skriv()
        With synolorApp.Construction
            cmbBetongklass.Text = .ConcreteMaterial.Betongklass.text
            cmbExponeringsklassOk.SelectedIndex = .ConcreteMaterial.Exponeringsklass_ok
            cmbExponeringsklassUk.SelectedIndex = .ConcreteMaterial.Exponeringsklass_uk
            cmbLivslangsklass.SelectedIndex = .ConcreteMaterial.Livslangsklass
            SkrivKant(.DimConcreteULS.AsTop, .DimConcreteULS.Section.cTop, cmbKvalitetOk, edtDiameterOk, edtTackskiktOk)
            SkrivKant(.DimConcreteULS.AsBottom, .DimConcreteULS.Section.cBottom, cmbKvalitetUk, edtDiameterUk, edtTackskiktUk)
            SkrivKant(.DimConcreteULS.Stirrup, .DimConcreteULS.Section.cStirrup, cmbKvalitetByg, edtDiameterByg, edtTackskiktByg)
        End With
        ' Called directly because the boxes may not have changed, in which case their event would
        ' not fire. This brings the groups' enabled state in line with the boxes.
        chkMed_CheckedChanged()
    End Sub

    Private Sub SkrivKant(rebar As clsRebar_bas, cover As clsFlyttal, cmb As ComboBox, edtDiameter As TextBox, edtTackskikt As TextBox)
        cmb.SelectedIndex = Array.IndexOf(m_Kvaliteter, rebar.Desc)
        ' The diameter and cover are shown formatted by TextMm with at most one decimal.
        edtDiameter.Text = TextMm(rebar.fi, "0.#")
        edtTackskikt.Text = TextMm(cover.num, "0.#")
    End Sub

    Private Sub chkMed_CheckedChanged() Handles chkMedOk.CheckedChanged, chkMedUk.CheckedChanged, chkMedByg.CheckedChanged
        ' Every control in a group except its own check box follows that box, so the box stays
        ' usable to turn the group back on.
        For Each c As Control In grpArmeringOk.Controls
            If c IsNot chkMedOk Then c.Enabled = chkMedOk.Checked
        Next
        For Each c As Control In grpArmeringUk.Controls
            If c IsNot chkMedUk Then c.Enabled = chkMedUk.Checked
        Next
        For Each c As Control In grpBygel.Controls
            If c IsNot chkMedByg Then c.Enabled = chkMedByg.Checked
        Next
    End Sub

    Private Sub edtDiameter_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtDiameterOk.Validating, edtDiameterUk.Validating, edtDiameterByg.Validating
        Dim edt As TextBox = CType(sender, TextBox)
        With synolorApp.Construction.DimConcreteULS
            ' The sender picks the rebar, and any box other than top or bottom means the stirrup.
            Dim rebar As clsRebar_bas = If(edt Is edtDiameterOk, .AsTop, If(edt Is edtDiameterUk, .AsBottom, .Stirrup))
            ' The limits are fixed at 0.004 and 0.05 rather than taken from a field. The accepted
            ' value goes to fi and the box shows the returned text.
            edt.Text = ValidateMm(edt.Text, 0.004, 0.05, "0.#", rebar.fi, e.Cancel)
        End With
    End Sub

    Private Sub edtTackskikt_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtTackskiktOk.Validating, edtTackskiktUk.Validating, edtTackskiktByg.Validating
        Dim edt As TextBox = CType(sender, TextBox)
        With synolorApp.Construction.DimConcreteULS.Section
            ' The sender picks the cover, and any box other than top or bottom means the stirrup
            ' cover. The limits are the cover field's own.
            Dim cover As clsFlyttal = If(edt Is edtTackskiktOk, .cTop, If(edt Is edtTackskiktUk, .cBottom, .cStirrup))
            edt.Text = ValidateMm(edt.Text, cover.MinTal, cover.MaxTal, "0.#", cover.num, e.Cancel)
        End With
    End Sub

    Private Sub OKButton_Click() Handles OKButton.Click
        ' Values are stored on both OK and Back, so going back keeps the edits.
        GetGUIValues()
        Me.Hide()
        Status = enumDialogStatus.eNext
    End Sub

    Private Sub btnBacka_Click() Handles btnBacka.Click
        GetGUIValues()
        Me.Hide()
        Status = enumDialogStatus.ePrevious
    End Sub

    Property Status As enumDialogStatus

    Private Sub GetGUIValues()
        With synolorApp.Construction
            .ConcreteMaterial.Betongklass.text = cmbBetongklass.Text
            .ConcreteMaterial.Exponeringsklass_ok = cmbExponeringsklassOk.SelectedIndex
            .ConcreteMaterial.Exponeringsklass_uk = cmbExponeringsklassUk.SelectedIndex
            .ConcreteMaterial.Livslangsklass = cmbLivslangsklass.SelectedIndex
            ' A quality is written only when an item is selected. An unselected combo keeps the
            ' rebar's existing Desc.
            If cmbKvalitetOk.SelectedIndex >= 0 Then .DimConcreteULS.AsTop.Desc = cmbKvalitetOk.Text
            If cmbKvalitetUk.SelectedIndex >= 0 Then .DimConcreteULS.AsBottom.Desc = cmbKvalitetUk.Text
            If cmbKvalitetByg.SelectedIndex >= 0 Then .DimConcreteULS.Stirrup.Desc = cmbKvalitetByg.Text
            ' The in-use flags are stored as boxes, so the next step can tell which edges carry
            ' reinforcement.
            .omArmeringOk.Value = chkMedOk.Checked
            .omArmeringUk.Value = chkMedUk.Checked
            .omBygel.Value = chkMedByg.Checked
        End With
    End Sub
End Class
