''' <summary>
''' Provided stirrup zones (AsSkjuvning.Data): add, change and remove zones through dlgBygel, and
''' read zones from a CSV file.
''' </summary>
Public Class dlgAsSkjuvning

    Private m_AsSkjuvning As clsAsShear

    Public Property AsSkjuvning() As clsAsShear
        Get
            Return m_AsSkjuvning
        End Get
        Set(ByVal value As clsAsShear)
            m_AsSkjuvning = value
        End Set
    End Property

    Private Sub dlgAsSkjuvning_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
    End Sub

    Private Sub dlgAsSkjuvning_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        chkGeDelning.Checked = m_AsSkjuvning.Data.omGeDelning.Value
        chkGeCotTeta.Checked = m_AsSkjuvning.Data.omGeCotTeta.Value
        FyllLista(0)
    End Sub

    ''' <summary>
    ''' One row per zone: number, littera, start-end, the zone's label, α and θ.
    ''' </summary>
    Friend Sub FyllLista(ByVal iVald As Integer)
        lstZoner.Items.Clear()
        With m_AsSkjuvning.Data
            For i As Integer = 0 To .count() - 1
                .Load(i)
                lstZoner.Items.Add((i + 1).ToString() & "  " & .Littera & "  x = " & .xBeg.txt & " - " & .xEnd.txt & " m  " &
                                   .Description(i) & "  α = " & .Alpha.txt & "  " & If(.omGeCotTeta.Value, "cot θ = ", "θ = ") & .Teta.ToString("0.00", Globalization.CultureInfo.InvariantCulture))
            Next
        End With
        If lstZoner.Items.Count > 0 Then lstZoner.SelectedIndex = Math.Min(Math.Max(iVald, 0), lstZoner.Items.Count - 1)
    End Sub

    Private Sub chkGeDelning_CheckedChanged(sender As Object, e As EventArgs) Handles chkGeDelning.CheckedChanged
        m_AsSkjuvning.Data.omGeDelning.Value = chkGeDelning.Checked
    End Sub

    Private Sub chkGeCotTeta_CheckedChanged(sender As Object, e As EventArgs) Handles chkGeCotTeta.CheckedChanged
        m_AsSkjuvning.Data.omGeCotTeta.Value = chkGeCotTeta.Checked
        FyllLista(lstZoner.SelectedIndex)
    End Sub

    ''' <summary>
    ''' A new zone starts where the last one ends and runs to the end of the beam, with the last
    ''' zone's stirrups.
    ''' </summary>
    Private Sub btnNy_Click(sender As Object, e As EventArgs) Handles btnNy.Click
        With m_AsSkjuvning.Data
            Dim n As Integer = .count()
            Dim lengd As Single = synolorApp.Construction.CurrentReinforcment.Lengd
            If n > 0 Then
                .Load(n - 1)
                .xBeg.num = Math.Min(.xEnd.num, lengd - 0.01F)
            Else
                .xBeg.num = 0
                .Delning = 200
            End If
            .xEnd.num = lengd
            .Littera = ""
            .Save(n)
            Redigera(n)
        End With
    End Sub

    Private Sub btnAndra_Click(sender As Object, e As EventArgs) Handles btnAndra.Click, lstZoner.DoubleClick
        If lstZoner.SelectedIndex >= 0 Then
            m_AsSkjuvning.Data.Load(lstZoner.SelectedIndex)
            Redigera(lstZoner.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Zone i (loaded) is edited in dlgBygel and saved under i; i = count adds it.
    ''' </summary>
    Private Sub Redigera(ByVal i As Integer)
        dlgBygel.nr = i
        dlgBygel.AsSkjuvning = m_AsSkjuvning
        synolorApp.frm.ShowDlgModal(Me, dlgBygel)
        m_AsSkjuvning.Data.Save(i)
        FyllLista(i)
    End Sub

    Private Sub btnTaBort_Click(sender As Object, e As EventArgs) Handles btnTaBort.Click
        If lstZoner.SelectedIndex >= 0 Then
            Dim i As Integer = lstZoner.SelectedIndex
            m_AsSkjuvning.Data.Delete(i)
            FyllLista(i)
        End If
    End Sub

    ''' <summary>
    ''' The file's zones replace the present ones; rows with a bad number are listed and skipped.
    ''' </summary>
    Private Sub btnLasCsv_Click(sender As Object, e As EventArgs) Handles btnLasCsv.Click
        Using dlg As New OpenFileDialog()
            dlg.Title = "Read stirrup zones"
            dlg.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                LasCsv(dlg.FileName)
            End If
        End Using
    End Sub

    Friend Sub LasCsv(ByVal szFil As String)
        With m_AsSkjuvning.Data
            .clear()
            .Littera = ""
            .GetValuesFromCsvFile(szFil)
            FyllLista(0)
            If .CsvFel.Count > 0 Then
                MsgBox("These rows of " & Path.GetFileName(szFil) & " were not read:" & vbCrLf & String.Join(vbCrLf, .CsvFel), MsgBoxStyle.Exclamation)
            End If
        End With
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Hide()
    End Sub
End Class
