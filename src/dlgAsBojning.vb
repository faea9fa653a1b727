''' <summary>Provided bars (AsBending.BendingList): add, change and remove through dlgArmeringsJarn.</summary>
Public Class dlgAsBojning
    Public Property AsBending As clsAsBending

    Private Sub dlgAsBojning_Load() Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
    End Sub

    Private Sub dlgAsBojning_Shown() Handles MyBase.Shown
        FyllLista(0)
    End Sub

    ''' <summary>
    ''' Each bar is loaded in turn to build its row, so afterwards the last bar is the loaded one.
    ''' Callers that edit must Load their bar again.
    ''' </summary>
    Friend Sub FyllLista(iVald As Integer)
        Dim omBalk As Boolean = synolorApp.Construction.Geometry.path.omBalk
        lstJarn.Items.Clear()
        With AsBending.BendingList
            For i As Integer = 0 To .Count - 1
                .Load(i)
                Dim d As String = Convert.ToChar(934) & (.Diam.num * 1000).ToString("0")
                ' A beam row reads "count, diameter", a slab row reads "diameter, s and spacing".
                ' Both are followed by the x range in m and the edge.
                lstJarn.Items.Add((i + 1).ToString() & "  " & If(omBalk, .Antal.txt & " " & d, d & " s" & .Antal.txt) &
                                  "  x = " & .xBeg.txt & " - " & .xEnd.txt & " m  " & If(.Kant = enumKant.euk, "bottom", "top"))
            Next
        End With
        ' The selection is clamped into range. With three bars left, iVald 3 selects index 2 and
        ' iVald -1 selects index 0.
        If lstJarn.Items.Count > 0 Then lstJarn.SelectedIndex = Math.Min(Math.Max(iVald, 0), lstJarn.Items.Count - 1)
    End Sub

    ''' <summary>A new bar copies the selected (or last) bar; the first spans the beam.</summary>
    Private Sub btnNy_Click() Handles btnNy.Click
        ' n is both the current count and the index a new bar is saved under, which appends it.
        Dim n As Integer = AsBending.BendingList.Count
        If lstJarn.SelectedIndex >= 0 Then
            ' The selected bar is loaded as the template, so the new bar starts as its copy.
            AsBending.BendingList.Load(lstJarn.SelectedIndex)
        ElseIf n > 0 Then
            AsBending.BendingList.Load(n - 1)
        Else
            ' With no bars, only the x range is set. The other fields keep whatever BendingList
            ' currently holds.
            AsBending.BendingList.xBeg.num = 0
            AsBending.BendingList.xEnd.num = synolorApp.Construction.CurrentReinforcment.Lengd
        End If
        Redigera(n)
    End Sub

    Private Sub btnAndra_Click() Handles btnAndra.Click, lstJarn.DoubleClick
        If lstJarn.SelectedIndex >= 0 Then
            AsBending.BendingList.Load(lstJarn.SelectedIndex)
            Redigera(lstJarn.SelectedIndex)
        End If
    End Sub

    ''' <summary>Edits loaded bar i and saves it under i (i = Count adds it) when the dialog stored it.</summary>
    Private Sub Redigera(i As Integer)
        ' This is the shared default instance. AsBending must be set before showing, because Shown
        ' reads the loaded bar from it.
        dlgArmeringsJarn.AsBending = AsBending
        synolorApp.frm.ShowDlgModal(Me, dlgArmeringsJarn)
        ' A bar that was not stored was restored by the dialog, and nothing is saved. A new bar is
        ' then never appended.
        If dlgArmeringsJarn.Sparad Then AsBending.BendingList.Save(i)
        ' For an unsaved new bar, i equals Count, and FyllLista clamps it to the last row.
        FyllLista(i)
    End Sub

    Private Sub btnTaBort_Click() Handles btnTaBort.Click
        If lstJarn.SelectedIndex >= 0 Then
            Dim i As Integer = lstJarn.SelectedIndex
            AsBending.BendingList.Delete(i)
            ' Refilling with the same index selects the bar that moved into the deleted bar's
            ' place, or the new last one.
            FyllLista(i)
        End If
    End Sub

    Private Sub OKButton_Click() Handles OKButton.Click
        Me.Hide()
    End Sub
End Class
