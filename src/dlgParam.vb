''' <summary>
''' Guide step 5 and Input > Parameters: design situation, national annex, αcc, φeff for crack
''' control and crack width, wkmax and ζ per edge, and with ShowFatigue λs, N and k1,fat.
''' </summary>
Public Class dlgParam

    Private m_Status As enumDialogStatus
    Private m_bShowFatigue As Boolean = True
    Private ReadOnly m_Situationer() As String = {"Persistent and transient", "Accidental"}
    Private ReadOnly m_Nad() As String = {"EN recommended values", "Sweden EKS 9", "Sweden EKS 10", "Sweden EKS 11", "Norway", "Denmark"}
    ''' <summary>
    ''' Limits of the plain Single inputs wkmax (m) and ζ.
    ''' </summary>
    Private Const wkMin As Single = 0.00005, wkMax As Single = 0.001, zetaMin As Single = 0.5, zetaMax As Single = 5

    ''' <summary>
    ''' Shows the fatigue group (frmMain always passes True).
    ''' </summary>
    Public WriteOnly Property ShowFatigue() As Boolean
        Set(ByVal value As Boolean)
            m_bShowFatigue = value
        End Set
    End Property

    Private Sub dlgParam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If cmbDimSituation.Items.Count > 0 Then Exit Sub
        cmbDimSituation.Items.AddRange(m_Situationer)
        cmbEcNad.Items.AddRange(m_Nad)
    End Sub

    Private Sub dlgParam_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        grpUtmattning.Visible = m_bShowFatigue
        skriv()
        m_Status = enumDialogStatus.eBreak
    End Sub

    Private Sub skriv()
        With synolorApp.Construction
            cmbDimSituation.SelectedIndex = Math.Min(CInt(.ConcreteMaterial.Designsituation.Value), m_Situationer.Length - 1)
            cmbEcNad.SelectedIndex = .ConcreteMaterial.EcNad
            edtAlfacc.Text = .ConcreteMaterial.alfacc.txt
            edtFieffK.Text = .SLSCrackControl.Fieff.txt
            edtFieffW.Text = .SLSCrackWidth.Fieff.txt
            edtWkOk.Text = TextMm(.DimConcreteSLS.wkmaxtop, "0.00")
            edtWkUk.Text = TextMm(.DimConcreteSLS.wkmaxbottom, "0.00")
            edtZetaOk.Text = .DimConcreteSLS.Zetatop.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
            edtZetaUk.Text = .DimConcreteSLS.Zetabottom.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
            edtLambdaS.Text = .Fatigue.Lambda_s_span.txt
            edtAntalCykler.Text = .Fatigue.NoOfCycles.txt
            edtK1fat.Text = .ConcreteMaterial.k1fat.txt
        End With
    End Sub

    Private Sub edtAlfacc_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtAlfacc.Validating
        edtAlfacc.Text = synolorApp.Construction.ConcreteMaterial.alfacc.Validate(edtAlfacc.Text, e.Cancel)
    End Sub

    Private Sub edtFieffK_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtFieffK.Validating
        edtFieffK.Text = synolorApp.Construction.SLSCrackControl.Fieff.Validate(edtFieffK.Text, e.Cancel)
    End Sub

    Private Sub edtFieffW_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtFieffW.Validating
        edtFieffW.Text = synolorApp.Construction.SLSCrackWidth.Fieff.Validate(edtFieffW.Text, e.Cancel)
    End Sub

    Private Sub edtWkOk_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtWkOk.Validating
        edtWkOk.Text = ValidateMm(edtWkOk.Text, wkMin, wkMax, "0.00", synolorApp.Construction.DimConcreteSLS.wkmaxtop, e.Cancel)
    End Sub

    Private Sub edtWkUk_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtWkUk.Validating
        edtWkUk.Text = ValidateMm(edtWkUk.Text, wkMin, wkMax, "0.00", synolorApp.Construction.DimConcreteSLS.wkmaxbottom, e.Cancel)
    End Sub

    ''' <summary>
    ''' ζ is a plain Single, so it is checked through a clsFlyttal with its limits.
    ''' </summary>
    Private Sub edtZeta_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtZetaOk.Validating, edtZetaUk.Validating
        Dim edt As TextBox = CType(sender, TextBox)
        Dim zeta As New clsFlyttal(zetaMin, zetaMax, "0.00", 1)
        Dim bRefused As Boolean = False
        edt.Text = zeta.Validate(edt.Text, bRefused)
        If bRefused Then
            e.Cancel = True
        ElseIf edt Is edtZetaOk Then
            synolorApp.Construction.DimConcreteSLS.Zetatop = zeta.num
        Else
            synolorApp.Construction.DimConcreteSLS.Zetabottom = zeta.num
        End If
    End Sub

    Private Sub edtLambdaS_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtLambdaS.Validating
        edtLambdaS.Text = synolorApp.Construction.Fatigue.Lambda_s_span.Validate(edtLambdaS.Text, e.Cancel)
    End Sub

    Private Sub edtAntalCykler_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtAntalCykler.Validating
        edtAntalCykler.Text = synolorApp.Construction.Fatigue.NoOfCycles.Validate(edtAntalCykler.Text, e.Cancel)
    End Sub

    Private Sub edtK1fat_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtK1fat.Validating
        edtK1fat.Text = synolorApp.Construction.ConcreteMaterial.k1fat.Validate(edtK1fat.Text, e.Cancel)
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
        GetGUIValues()
        Me.Hide()
        m_Status = enumDialogStatus.eNext
    End Sub

    Private Sub btnBacka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBacka.Click
        GetGUIValues()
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

    ''' <summary>
    ''' The two lists; the text boxes are written when they are validated.
    ''' </summary>
    Private Sub GetGUIValues()
        synolorApp.Construction.ConcreteMaterial.Designsituation.Value = cmbDimSituation.SelectedIndex
        synolorApp.Construction.ConcreteMaterial.EcNad = cmbEcNad.SelectedIndex
    End Sub
End Class
