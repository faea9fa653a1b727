''' <summary>
''' Input > Rebar layers: bars per layer at the top and bottom edge; for a slab strip the bar
''' spacing s in mm.
''' </summary>
Public Class dlgAntalJarnPerLager

    Private m_Status As enumDialogStatus

    Private Sub dlgAntalJarnPerLager_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        Dim szText As String
        If synolorApp.Construction.Geometry.path.omBalk Then
            szText = If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Antal järn per lager", "Bars per layer")
        Else
            szText = If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Centrumavstånd s (mm)", "Bar spacing s (mm)")
        End If
        lblAntalOk.Text = szText & If(clsfrm.CurrentLanguage = enumLanguage.Sv, ", ök", ", top")
        lblAntalUk.Text = szText & If(clsfrm.CurrentLanguage = enumLanguage.Sv, ", uk", ", bottom")
        edtAntalOk.Text = synolorApp.Construction.DimConcreteULS.Section.nPerLayerTop.txt
        edtAntalUk.Text = synolorApp.Construction.DimConcreteULS.Section.nPerLayerBottom.txt
        m_Status = enumDialogStatus.eBreak
    End Sub

    Private Sub edtAntalOk_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtAntalOk.Validating
        edtAntalOk.Text = synolorApp.Construction.DimConcreteULS.Section.nPerLayerTop.Validate(edtAntalOk.Text, e.Cancel)
    End Sub

    Private Sub edtAntalUk_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtAntalUk.Validating
        edtAntalUk.Text = synolorApp.Construction.DimConcreteULS.Section.nPerLayerBottom.Validate(edtAntalUk.Text, e.Cancel)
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
    ''' Read by the caller after the dialog hides.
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
