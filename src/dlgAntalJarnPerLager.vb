''' <summary>Input > Rebar layers: bars per layer (slab strip: spacing s, mm), top and bottom.</summary>
Public Class dlgAntalJarnPerLager

    ''' <summary>
    ''' Runs on every showing, so the labels follow the current path type. A beam (omBalk) asks for
    ''' a bar count per layer, a slab strip for a bar spacing in mm. Both labels share that base
    ''' text and add an edge suffix, giving for example "Bars per layer, top".
    ''' </summary>
    Private Sub dlgAntalJarnPerLager_Shown() Handles MyBase.Shown
        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        Dim szText As String
        If synolorApp.Construction.Geometry.path.omBalk Then
            szText = If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Antal järn per lager", "Bars per layer")
        Else
            szText = If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Centrumavstånd s (mm)", "Bar spacing s (mm)")
        End If
        lblAntalOk.Text = szText & If(clsfrm.CurrentLanguage = enumLanguage.Sv, ", ök", ", top")
        lblAntalUk.Text = szText & If(clsfrm.CurrentLanguage = enumLanguage.Sv, ", uk", ", bottom")
        ' The boxes are refilled from the section's stored values each time, so any text left over
        ' from an earlier showing is dropped.
        edtAntalOk.Text = synolorApp.Construction.DimConcreteULS.Section.nPerLayerTop.txt
        edtAntalUk.Text = synolorApp.Construction.DimConcreteULS.Section.nPerLayerBottom.txt
        ' Status stays eBreak unless OK or Back replaces it, so a caller reading Status after any
        ' other close sees a break.
        Status = enumDialogStatus.eBreak
    End Sub

    Private Sub edtAntalOk_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtAntalOk.Validating
        ' The field's Validate parses the text, and its result replaces the box text. Passing
        ' e.Cancel lets a refused value keep focus in the box.
        edtAntalOk.Text = synolorApp.Construction.DimConcreteULS.Section.nPerLayerTop.Validate(edtAntalOk.Text, e.Cancel)
    End Sub

    Private Sub edtAntalUk_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtAntalUk.Validating
        edtAntalUk.Text = synolorApp.Construction.DimConcreteULS.Section.nPerLayerBottom.Validate(edtAntalUk.Text, e.Cancel)
    End Sub

    Private Sub OKButton_Click() Handles OKButton.Click
        ' Hiding rather than closing keeps this form instance and its controls for the guide's
        ' next step back or forward.
        Me.Hide()
        Status = enumDialogStatus.eNext
    End Sub

    Private Sub btnBacka_Click() Handles btnBacka.Click
        Me.Hide()
        Status = enumDialogStatus.ePrevious
    End Sub

    ''' <summary>
    ''' Written by the Shown and button handlers, and read by whoever showed the dialog to decide
    ''' the next guide step.
    ''' </summary>
    Property Status As enumDialogStatus
End Class
