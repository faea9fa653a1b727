''' <summary>Guide step 5: design situation, annex, αcc, φeff, wkmax, ζ and fatigue parameters.</summary>
Public Class dlgParam

    ''' <summary>
    ''' The index of each entry is what gets stored. `GetGUIValues` saves the selected index into
    ''' `Designsituation.Value`, and `skriv` turns that value back into a selection, so reordering
    ''' this list changes what stored values mean.
    ''' </summary>
    Private ReadOnly m_Situationer() As String = {"Persistent and transient", "Accidental"}
    ''' <summary>
    ''' The selected index is stored as `EcNad` as it stands, and `skriv` uses `EcNad` directly as
    ''' the index without clamping. The order of entries must therefore match the stored values, and
    ''' a value above 5 cannot be selected.
    ''' </summary>
    Private ReadOnly m_Nad() As String = {"EN recommended values", "Sweden EKS 9", "Sweden EKS 10", "Sweden EKS 11", "Norway", "Denmark"}
    ''' <summary>Limits of wkmax (m) and ζ.</summary>
    Private Const wkMin As Single = 0.00005, wkMax As Single = 0.001, zetaMin As Single = 0.5, zetaMax As Single = 5

    ''' <summary>Shows the fatigue group.</summary>
    Public Property ShowFatigue As Boolean = True

    ''' <summary>
    ''' Fills the combo boxes only while they are empty, so a second `Load` on a reused form does
    ''' not add every entry twice.
    ''' </summary>
    Private Sub dlgParam_Load() Handles MyBase.Load
        If cmbDimSituation.Items.Count > 0 Then Exit Sub
        cmbDimSituation.Items.AddRange(m_Situationer)
        cmbEcNad.Items.AddRange(m_Nad)
    End Sub

    ''' <summary>
    ''' `Status` is set to `eBreak` last, so a dialog closed without OK or Back reports a break. The
    ''' OK and Back handlers overwrite it with `eNext` or `ePrevious`.
    ''' </summary>
    Private Sub dlgParam_Shown() Handles MyBase.Shown
        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        grpUtmattning.Visible = ShowFatigue
        skriv()
        Status = enumDialogStatus.eBreak
    End Sub

    Private Sub skriv()
        With synolorApp.Construction
            ' The stored situation is clamped to the last entry. For example, a `Value` of 3 gives
            ' `Min(3, 1) = 1`, which selects "Accidental".
            cmbDimSituation.SelectedIndex = Math.Min(CInt(.ConcreteMaterial.Designsituation.Value), m_Situationer.Length - 1)
            cmbEcNad.SelectedIndex = .ConcreteMaterial.EcNad
            edtAlfacc.Text = .ConcreteMaterial.alfacc.txt
            edtFieffK.Text = .SLSCrackControl.Fieff.txt
            edtFieffW.Text = .SLSCrackWidth.Fieff.txt
            ' wkmax is held in metres, as are `wkMin` and `wkMax`. `TextMm` produces the shown
            ' text with two decimals.
            edtWkOk.Text = TextMm(.DimConcreteSLS.wkmaxtop, "0.00")
            edtWkUk.Text = TextMm(.DimConcreteSLS.wkmaxbottom, "0.00")
            ' Invariant culture keeps the decimal point the same whatever the user's locale is.
            edtZetaOk.Text = .DimConcreteSLS.Zetatop.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
            edtZetaUk.Text = .DimConcreteSLS.Zetabottom.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
            edtLambdaS.Text = .Fatigue.Lambda_s_span.txt
            edtAntalCykler.Text = .Fatigue.NoOfCycles.txt
            edtK1fat.Text = .ConcreteMaterial.k1fat.txt
        End With
    End Sub

    ''' <summary>
    ''' `Validate` returns the text to show and receives `e.Cancel`. When it refuses the input, the
    ''' cancel keeps focus in the box. The fields from `edtFieffK` through `edtK1fat` follow the
    ''' same pattern.
    ''' </summary>
    Private Sub edtAlfacc_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtAlfacc.Validating
        edtAlfacc.Text = synolorApp.Construction.ConcreteMaterial.alfacc.Validate(edtAlfacc.Text, e.Cancel)
    End Sub

    Private Sub edtFieffK_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtFieffK.Validating
        edtFieffK.Text = synolorApp.Construction.SLSCrackControl.Fieff.Validate(edtFieffK.Text, e.Cancel)
    End Sub

    Private Sub edtFieffW_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtFieffW.Validating
        edtFieffW.Text = synolorApp.Construction.SLSCrackWidth.Fieff.Validate(edtFieffW.Text, e.Cancel)
    End Sub

    Private Sub edtWkOk_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtWkOk.Validating
        ' The checked value is bounded by `wkMin` to `wkMax` in metres. `wkmaxtop` is handed in to
        ' receive it.
        edtWkOk.Text = ValidateMm(edtWkOk.Text, wkMin, wkMax, "0.00", synolorApp.Construction.DimConcreteSLS.wkmaxtop, e.Cancel)
    End Sub

    Private Sub edtWkUk_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtWkUk.Validating
        edtWkUk.Text = ValidateMm(edtWkUk.Text, wkMin, wkMax, "0.00", synolorApp.Construction.DimConcreteSLS.wkmaxbottom, e.Cancel)
    End Sub

    ''' <summary>
    ''' One handler serves both ζ boxes. A fresh `clsFlyttal` holds the limits 0.5 to 5 and formats
    ''' with two decimals. The sender decides whether the accepted value goes to `Zetatop` or
    ''' `Zetabottom`.
    ''' </summary>
    Private Sub edtZeta_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtZetaOk.Validating, edtZetaUk.Validating
        Dim edt As TextBox = CType(sender, TextBox)
        Dim zeta As New clsFlyttal(zetaMin, zetaMax, "0.00", 1)
        ' A local flag is used so the model is written only when this box's text was accepted.
        ' Refused text leaves `Zetatop` and `Zetabottom` unchanged.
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

    Private Sub edtLambdaS_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtLambdaS.Validating
        edtLambdaS.Text = synolorApp.Construction.Fatigue.Lambda_s_span.Validate(edtLambdaS.Text, e.Cancel)
    End Sub

    Private Sub edtAntalCykler_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtAntalCykler.Validating
        edtAntalCykler.Text = synolorApp.Construction.Fatigue.NoOfCycles.Validate(edtAntalCykler.Text, e.Cancel)
    End Sub

    Private Sub edtK1fat_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtK1fat.Validating
        edtK1fat.Text = synolorApp.Construction.ConcreteMaterial.k1fat.Validate(edtK1fat.Text, e.Cancel)
    End Sub

    ''' <summary>
    ''' The combo values are collected before hiding, and the same happens on Back. `Status` tells
    ''' the caller which guide step comes next.
    ''' </summary>
    Private Sub OKButton_Click() Handles OKButton.Click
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

    ''' <summary>
    ''' Only the two combo boxes are written here. Every text box has already written its value
    ''' through its `Validating` handler.
    ''' </summary>
    Private Sub GetGUIValues()
        synolorApp.Construction.ConcreteMaterial.Designsituation.Value = cmbDimSituation.SelectedIndex
        synolorApp.Construction.ConcreteMaterial.EcNad = cmbEcNad.SelectedIndex
    End Sub
End Class
