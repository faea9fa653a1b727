''' <summary>Guide step 3: section type and dimensions (mm shown, m kept) with a preview.</summary>
Public Class dlgTvarsnitt

    ''' <summary>
    ''' `Typ` is 1-based: entry i corresponds to `Typ` i + 1.
    ''' </summary>
    Private ReadOnly m_Typer() As String = {"Rectangular", "T", "Edge beam (L)", "Soffit beam", "Octagonal", "I", "Slab strip", "Trough", "Slab beam", "I with delta bf"}

    ''' <summary>The section edited.</summary>
    Public Property Tvarsnitt As clsTvarsnitt

    Private Sub dlgTvarsnitt_Load() Handles MyBase.Load
        If cmbTyp.Items.Count = 0 Then cmbTyp.Items.AddRange(m_Typer)
    End Sub

    ''' <summary>
    ''' `eBreak` stays the status unless OK or Back replaces it.
    ''' </summary>
    Private Sub dlgTvarsnitt_Shown() Handles MyBase.Shown
        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        skriv()
        Status = enumDialogStatus.eBreak
    End Sub

    Private Sub skriv()
        ' `Typ` is clamped to the list and shifted to an index. For example, `Typ` 3 gives index
        ' 2, `Typ` 0 gives `Max(0, −1) = 0`, and `Typ` 12 gives `Min(10, 12) − 1 = 9`.
        cmbTyp.SelectedIndex = Math.Max(0, Math.Min(m_Typer.Length, Tvarsnitt.Typ) - 1)
        For Each edt As TextBox In Rutor()
            edt.Text = TextMm(Falt(edt).num, "0.#")
        Next
        pictTvarsnitt.Invalidate()
    End Sub

    ''' <summary>
    ''' `Rutor` and `Falt` must name the same boxes. Any box `Falt` does not match falls through to
    ''' `tsu`.
    ''' </summary>
    Private Function Rutor() As TextBox()
        Return {edtBw, edtH, edtBfOk, edtTOk, edtTsOk, edtBfUk, edtTUk, edtTsUk}
    End Function

    Private Function Falt(edt As TextBox) As clsFlyttal
        If edt Is edtBw Then Return Tvarsnitt.bw
        If edt Is edtH Then Return Tvarsnitt.h
        If edt Is edtBfOk Then Return Tvarsnitt.bfo
        If edt Is edtTOk Then Return Tvarsnitt.tfo
        If edt Is edtTsOk Then Return Tvarsnitt.tso
        If edt Is edtBfUk Then Return Tvarsnitt.bfu
        If edt Is edtTUk Then Return Tvarsnitt.tfu
        Return Tvarsnitt.tsu
    End Function

    ''' <summary>
    ''' Limits come from each box's own field. The value is kept in metres and shown in mm with at
    ''' most one decimal. The preview is redrawn after every check.
    ''' </summary>
    Private Sub edt_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtBw.Validating, edtH.Validating, edtBfOk.Validating, edtTOk.Validating, edtTsOk.Validating, edtBfUk.Validating, edtTUk.Validating, edtTsUk.Validating
        Dim edt As TextBox = CType(sender, TextBox)
        Dim f As clsFlyttal = Falt(edt)
        edt.Text = ValidateMm(edt.Text, f.MinTal, f.MaxTal, "0.#", f.num, e.Cancel)
        pictTvarsnitt.Invalidate()
    End Sub

    Private Sub cmbTyp_SelectedIndexChanged() Handles cmbTyp.SelectedIndexChanged
        ' `Typ` is stored 1-based. The guard covers a selection made before `Tvarsnitt` is set or
        ' a cleared selection.
        If Tvarsnitt IsNot Nothing And cmbTyp.SelectedIndex >= 0 Then Tvarsnitt.Typ = cmbTyp.SelectedIndex + 1
        pictTvarsnitt.Invalidate()
    End Sub

    ''' <summary>Diagram is reset to ePaintMain_std, which the main view reads.</summary>
    Private Sub pictTvarsnitt_Paint(sender As Object, e As PaintEventArgs) Handles pictTvarsnitt.Paint
        ' `Graphics` is shared. `Finally` puts `Diagram` back even if `Create` throws.
        Dim list As New List(Of clsDrawObject)
        e.Graphics.Clear(Color.White)
        With synolorApp.Construction.Graphics
            Try
                .Diagram = enumGraphics.eSection
                .Create(pictTvarsnitt.Width, pictTvarsnitt.Height, list)
                For Each drw As clsDrawObject In list
                    drw.Plot(e.Graphics, True, False)
                Next
            Finally
                .Diagram = enumGraphics.ePaintMain_std
            End Try
        End With
    End Sub

    Private Sub OKButton_Click() Handles OKButton.Click
        Me.Hide()
        Status = enumDialogStatus.eNext
    End Sub

    Private Sub btnBacka_Click() Handles btnBacka.Click
        Me.Hide()
        Status = enumDialogStatus.ePrevious
    End Sub

    Property Status As enumDialogStatus
End Class
