''' <summary>
''' Toolbar > Shear design parameters: the rows of ShearDimList, each a range of sections (1-based,
''' inclusive) with Aso (mm²), β or ki. Rows are edited in place; New and Remove change the list.
''' </summary>
Public Class dlgSheardim

    Private m_List As List(Of clsShearDim)
    Private ReadOnly m_Alternativ() As String = {"Aso (mm²)", "β", "ki"}
    ''' <summary>
    ''' Set while the fields are filled, so the change handlers do not write back.
    ''' </summary>
    Private m_bFyller As Boolean

    ''' <summary>
    ''' The rows edited; frmMain passes CurrentReinforcment.ShearDimList.
    ''' </summary>
    Public Property ShearDimList() As List(Of clsShearDim)
        Get
            Return m_List
        End Get
        Set(ByVal value As List(Of clsShearDim))
            m_List = value
        End Set
    End Property

    Private Sub dlgSheardim_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        If cmbAlternativ.Items.Count = 0 Then cmbAlternativ.Items.AddRange(m_Alternativ)
    End Sub

    Private Sub dlgSheardim_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        FyllLista(0)
    End Sub

    Private Sub FyllLista(ByVal iVald As Integer)
        m_bFyller = True
        lstShearDim.Items.Clear()
        For Each rad As clsShearDim In m_List
            lstShearDim.Items.Add(rad.Beskrivning())
        Next
        m_bFyller = False
        If lstShearDim.Items.Count > 0 Then lstShearDim.SelectedIndex = Math.Min(iVald, lstShearDim.Items.Count - 1)
        VisaRad()
    End Sub

    Private Function Rad() As clsShearDim
        If lstShearDim.SelectedIndex < 0 Then Return Nothing
        Return m_List(lstShearDim.SelectedIndex)
    End Function

    ''' <summary>
    ''' The value field of the row's active alternative.
    ''' </summary>
    Private Function Varde(ByVal r As clsShearDim) As clsFlyttal
        Select Case r.eAlternative
            Case enumShearDim.eAso : Return r.Aso
            Case enumShearDim.eBeta : Return r.beta
            Case Else : Return r.ki
        End Select
    End Function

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
    ''' Refreshes the selected row's text in the list after an edit.
    ''' </summary>
    Private Sub VisaBeskrivning()
        m_bFyller = True
        lstShearDim.Items(lstShearDim.SelectedIndex) = Rad().Beskrivning()
        m_bFyller = False
    End Sub

    Private Sub lstShearDim_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstShearDim.SelectedIndexChanged
        If Not m_bFyller Then VisaRad()
    End Sub

    Private Sub edtFran_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtFran.Validating
        If Rad() Is Nothing Then Exit Sub
        edtFran.Text = Rad().SectionFrom.Validate(edtFran.Text, e.Cancel)
        VisaBeskrivning()
    End Sub

    Private Sub edtTill_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtTill.Validating
        If Rad() Is Nothing Then Exit Sub
        edtTill.Text = Rad().SectionToo.Validate(edtTill.Text, e.Cancel)
        VisaBeskrivning()
    End Sub

    Private Sub edtVarde_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtVarde.Validating
        If Rad() Is Nothing Then Exit Sub
        edtVarde.Text = Varde(Rad()).Validate(edtVarde.Text, e.Cancel)
        VisaBeskrivning()
    End Sub

    Private Sub cmbAlternativ_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAlternativ.SelectedIndexChanged
        If m_bFyller Or Rad() Is Nothing Then Exit Sub
        Rad().eAlternative = cmbAlternativ.SelectedIndex
        edtVarde.Text = Varde(Rad()).txt
        VisaBeskrivning()
    End Sub

    Private Sub btnNy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNy.Click
        Dim rad As New clsShearDim
        ' A new row covers every section until the user narrows it.
        rad.SectionFrom.num = 1
        rad.SectionToo.num = synolorApp.Construction.CurrentReinforcment.NoOfSections
        m_List.Add(rad)
        FyllLista(m_List.Count - 1)
    End Sub

    Private Sub btnTaBort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTaBort.Click
        Dim i As Integer = lstShearDim.SelectedIndex
        If i < 0 Then Exit Sub
        m_List.RemoveAt(i)
        FyllLista(i)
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
