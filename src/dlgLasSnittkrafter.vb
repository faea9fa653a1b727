''' <summary>Reads the XML section-force file into the model.</summary>
Public Class dlgLasSnittkrafter

    Private Sub dlgLasSnittkrafter_VisibleChanged() Handles Me.VisibleChanged
        ' VisibleChanged also fires on hiding. Refreshing only on becoming visible keeps the boxes
        ' in step with the model each time the dialog opens.
        If Not Me.Visible Then Exit Sub
        edtFilnamn.Text = synolorApp.Construction.ReadBrigadeFile.FileName
        chkStoreEnvelopes.Checked = clsSectionForce_bas.StoreEnvelopes
    End Sub

    Private Sub btnBladdra_Click() Handles btnBladdra.Click
        Using dlg As New OpenFileDialog
            dlg.Title = "XML result file"
            dlg.Filter = "XML result file (*.xml)|*.xml|All files (*.*)|*.*"
            ' Browsing starts from the current name when one is typed.
            If edtFilnamn.Text <> "" Then dlg.FileName = edtFilnamn.Text
            If dlg.ShowDialog(Me) = DialogResult.OK Then edtFilnamn.Text = dlg.FileName
        End Using
    End Sub

    Private Sub btnLas_Click() Handles btnLas.Click
        ' The shared flag takes the box's value before the read, and keeps it even if the read
        ' fails.
        clsSectionForce_bas.StoreEnvelopes = chkStoreEnvelopes.Checked
        ' On failure the dialog stays open so the name can be corrected; only a successful read
        ' closes it with OK.
        If synolorApp.Construction.ReadSectionForceFile(edtFilnamn.Text.Trim()) Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
