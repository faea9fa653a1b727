''' <summary>
''' Guide step 3 and Input > Cross section: the section type and its dimensions (shown in mm,
''' kept in m), with a preview drawn by Graphics as enumGraphics.eSection.
''' </summary>
Public Class dlgTvarsnitt

    Private m_Status As enumDialogStatus
    Private m_Tvarsnitt As clsTvarsnitt
    ''' <summary>
    ''' Section types in the order of clsTvarsnitt.Typ, 1-based.
    ''' </summary>
    Private ReadOnly m_Typer() As String = {"Rectangular", "T", "Edge beam (L)", "Soffit beam", "Octagonal", "I", "Slab strip", "Trough", "Slab beam", "I with delta bf"}

    ''' <summary>
    ''' The section edited; frmMain passes Construction.Tvarsnitt.
    ''' </summary>
    Public Property Tvarsnitt() As clsTvarsnitt
        Get
            Return m_Tvarsnitt
        End Get
        Set(ByVal value As clsTvarsnitt)
            m_Tvarsnitt = value
        End Set
    End Property

    Private Sub dlgTvarsnitt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If cmbTyp.Items.Count = 0 Then cmbTyp.Items.AddRange(m_Typer)
    End Sub

    Private Sub dlgTvarsnitt_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        skriv()
        m_Status = enumDialogStatus.eBreak
    End Sub

    Private Sub skriv()
        cmbTyp.SelectedIndex = Math.Max(0, Math.Min(m_Typer.Length, m_Tvarsnitt.Typ) - 1)
        For Each edt As TextBox In Rutor()
            edt.Text = TextMm(Falt(edt).num, "0.#")
        Next
        pictTvarsnitt.Invalidate()
    End Sub

    Private Function Rutor() As TextBox()
        Return {edtBw, edtH, edtBfOk, edtTOk, edtTsOk, edtBfUk, edtTUk, edtTsUk}
    End Function

    ''' <summary>
    ''' The section dimension shown in a box.
    ''' </summary>
    Private Function Falt(ByVal edt As TextBox) As clsFlyttal
        If edt Is edtBw Then Return m_Tvarsnitt.bw
        If edt Is edtH Then Return m_Tvarsnitt.h
        If edt Is edtBfOk Then Return m_Tvarsnitt.bfo
        If edt Is edtTOk Then Return m_Tvarsnitt.tfo
        If edt Is edtTsOk Then Return m_Tvarsnitt.tso
        If edt Is edtBfUk Then Return m_Tvarsnitt.bfu
        If edt Is edtTUk Then Return m_Tvarsnitt.tfu
        Return m_Tvarsnitt.tsu
    End Function

    Private Sub edt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtBw.Validating, edtH.Validating, edtBfOk.Validating, edtTOk.Validating, edtTsOk.Validating, edtBfUk.Validating, edtTUk.Validating, edtTsUk.Validating
        Dim edt As TextBox = CType(sender, TextBox)
        Dim f As clsFlyttal = Falt(edt)
        edt.Text = ValidateMm(edt.Text, f.MinTal, f.MaxTal, "0.#", f.num, e.Cancel)
        pictTvarsnitt.Invalidate()
    End Sub

    Private Sub cmbTyp_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTyp.SelectedIndexChanged
        If m_Tvarsnitt IsNot Nothing And cmbTyp.SelectedIndex >= 0 Then m_Tvarsnitt.Typ = cmbTyp.SelectedIndex + 1
        pictTvarsnitt.Invalidate()
    End Sub

    ''' <summary>
    ''' Graphics draws Construction.Tvarsnitt in the eSection diagram; Diagram is set back to
    ''' ePaintMain_std because the main view also reads it.
    ''' </summary>
    Private Sub pictTvarsnitt_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pictTvarsnitt.Paint
        Dim list As New List(Of clsDrawObject)
        e.Graphics.Clear(Color.White)
        With synolorApp.Construction.Graphics
            Try
                .Diagram = enumGraphics.eSection
                .Create(pictTvarsnitt.Width, pictTvarsnitt.Height, list)
                For Each drw As clsDrawObject In list
                    drw.Plot(e.Graphics, True, False)
                Next
            Catch ex As Exception
                ' An unfinished section is drawn as an empty box.
            Finally
                .Diagram = enumGraphics.ePaintMain_std
            End Try
        End With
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
        m_Status = enumDialogStatus.eNext
    End Sub

    Private Sub btnBacka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBacka.Click
        Me.Hide()
        m_Status = enumDialogStatus.ePrevious
    End Sub

    ''' <summary>
    ''' Read by the caller after the dialog hides to decide the next guide step.
    ''' </summary>
    Property Status() As enumDialogStatus
        Get
            Status = m_Status
        End Get
        Set(ByVal value As enumDialogStatus)
            m_Status = value
        End Set
    End Property
End Class
