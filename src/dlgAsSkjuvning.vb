''' <summary>Provided stirrup zones (AsSkjuvning.Data): add, change, remove, read from CSV.</summary>
Public Class dlgAsSkjuvning
    Public Property AsSkjuvning As clsAsShear

    Private Sub dlgAsSkjuvning_Load() Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
    End Sub

    Private Sub dlgAsSkjuvning_Shown() Handles MyBase.Shown
        ' Setting Checked raises CheckedChanged only when the box's state differs. The handlers
        ' then write the same value back, and the cot box also refills the list.
        chkGeDelning.Checked = AsSkjuvning.Data.omGeDelning.Value
        chkGeCotTeta.Checked = AsSkjuvning.Data.omGeCotTeta.Value
        FyllLista(0)
    End Sub

    Friend Sub FyllLista(iVald As Integer)
        lstZoner.Items.Clear()
        With AsSkjuvning.Data
            For i As Integer = 0 To .count() - 1
                ' Each zone is loaded in turn for its row, so afterwards the last zone is the
                ' loaded one.
                .Load(i)
                ' θ always shows with two decimals in invariant culture, as cot θ or as an angle
                ' depending on the flag. For example, 2.5 shows as "cot θ = 2.50".
                lstZoner.Items.Add((i + 1).ToString() & "  " & .Littera & "  x = " & .xBeg.txt & " - " & .xEnd.txt & " m  " &
                                   .Description(i) & "  α = " & .Alpha.txt & "  " & If(.omGeCotTeta.Value, "cot θ = ", "θ = ") & .Teta.ToString("0.00", Globalization.CultureInfo.InvariantCulture))
            Next
        End With
        If lstZoner.Items.Count > 0 Then lstZoner.SelectedIndex = Math.Min(Math.Max(iVald, 0), lstZoner.Items.Count - 1)
    End Sub

    Private Sub chkGeDelning_CheckedChanged() Handles chkGeDelning.CheckedChanged
        ' Written straight to the data. dlgBygel reads the flag when it is next shown, to choose
        ' between spacing and area.
        AsSkjuvning.Data.omGeDelning.Value = chkGeDelning.Checked
    End Sub

    Private Sub chkGeCotTeta_CheckedChanged() Handles chkGeCotTeta.CheckedChanged
        AsSkjuvning.Data.omGeCotTeta.Value = chkGeCotTeta.Checked
        ' The rows show θ according to this flag, so the list is rebuilt, keeping the selection.
        FyllLista(lstZoner.SelectedIndex)
    End Sub

    ''' <summary>A new zone runs from the last zone's end to the beam's end, with its stirrups; it goes again unless the dialog stored it.</summary>
    Private Sub btnNy_Click() Handles btnNy.Click
        With AsSkjuvning.Data
            Dim n As Integer = .count()
            Dim lengd As Single = synolorApp.Construction.CurrentReinforcment.Lengd
            If n > 0 Then
                .Load(n - 1)
                ' The zone starts at the last zone's end, kept at least 0.01 below the length.
                ' With length 10 and a last end of 10, it starts at 9.99. The stirrups are copied
                ' from the last zone.
                .xBeg.num = Math.Min(.xEnd.num, lengd - 0.01F)
            Else
                .xBeg.num = 0
                ' The first zone gets spacing 200. Its other fields keep whatever Data holds.
                .Delning = 200
            End If
            .xEnd.num = lengd
            .Littera = ""
            ' Saved before editing, because dlgBygel loads zone n from Data when shown and again
            ' in Spara.
            .Save(n)
            ' A zone the dialog did not store is removed again. A stored zone needs no extra
            ' refill, because Redigera has already refilled the list.
            If Not Redigera(n) Then .Delete(n) : FyllLista(n)
        End With
    End Sub

    Private Sub btnAndra_Click() Handles btnAndra.Click, lstZoner.DoubleClick
        If lstZoner.SelectedIndex >= 0 Then
            AsSkjuvning.Data.Load(lstZoner.SelectedIndex)
            Redigera(lstZoner.SelectedIndex)
        End If
    End Sub

    ''' <summary>Edits zone i in dlgBygel, which saves it; True when it did.</summary>
    Private Function Redigera(i As Integer) As Boolean
        ' nr and AsSkjuvning must be set before the shared instance is shown, because its Shown
        ' reads them.
        dlgBygel.nr = i
        dlgBygel.AsSkjuvning = AsSkjuvning
        synolorApp.frm.ShowDlgModal(Me, dlgBygel)
        ' Refilled whether or not the zone was stored, since the dialog may have saved it.
        FyllLista(i)
        Return dlgBygel.Sparad
    End Function

    Private Sub btnTaBort_Click() Handles btnTaBort.Click
        If lstZoner.SelectedIndex >= 0 Then
            Dim i As Integer = lstZoner.SelectedIndex
            AsSkjuvning.Data.Delete(i)
            ' Refilling with the same index selects the zone that moved into its place.
            FyllLista(i)
        End If
    End Sub

    ''' <summary>The file's zones replace the present ones.</summary>
    Private Sub btnLasCsv_Click() Handles btnLasCsv.Click
        ' Using disposes the file dialog after use.
        Using dlg As New OpenFileDialog()
            dlg.Title = "Read stirrup zones"
            dlg.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                LasCsv(dlg.FileName)
            End If
        End Using
    End Sub

    Friend Sub LasCsv(szFil As String)
        With AsSkjuvning.Data
            ' Clearing first makes the file's zones replace the existing ones rather than add to
            ' them. Littera is blanked before the read.
            .clear()
            .Littera = ""
            .GetValuesFromCsvFile(szFil)
            ' Selects the first zone read, if any.
            FyllLista(0)
        End With
    End Sub

    Private Sub OKButton_Click() Handles OKButton.Click
        Me.Hide()
    End Sub
End Class
