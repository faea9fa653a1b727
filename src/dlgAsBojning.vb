''' <summary>
''' Provided longitudinal bars (AsBending.BendingList): add, change (curtailment) and remove bars
''' through dlgArmeringsJarn.
''' </summary>
Public Class dlgAsBojning

    Private m_AsBending As clsAsBending

    Public Property AsBending() As clsAsBending
        Get
            Return m_AsBending
        End Get
        Set(ByVal value As clsAsBending)
            m_AsBending = value
        End Set
    End Property

    Private Sub dlgAsBojning_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
    End Sub

    Private Sub dlgAsBojning_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        FyllLista(0)
    End Sub

    ''' <summary>
    ''' One row per bar: number, count (or spacing), diameter, start-end and edge.
    ''' </summary>
    Friend Sub FyllLista(ByVal iVald As Integer)
        Dim omBalk As Boolean = synolorApp.Construction.Geometry.path.omBalk
        lstJarn.Items.Clear()
        With m_AsBending.BendingList
            For i As Integer = 0 To .Count - 1
                .Load(i)
                Dim d As String = Convert.ToChar(934) & (.Diam.num * 1000).ToString("0")
                lstJarn.Items.Add((i + 1).ToString() & "  " & If(omBalk, .Antal.txt & " " & d, d & " s" & .Antal.txt) &
                                  "  x = " & .xBeg.txt & " - " & .xEnd.txt & " m  " & If(.Kant = enumKant.euk, "bottom", "top"))
            Next
        End With
        If lstJarn.Items.Count > 0 Then lstJarn.SelectedIndex = Math.Min(Math.Max(iVald, 0), lstJarn.Items.Count - 1)
    End Sub

    ''' <summary>
    ''' A new bar starts as a copy of the selected (or last) bar, the first one over the whole beam.
    ''' </summary>
    Private Sub btnNy_Click(sender As Object, e As EventArgs) Handles btnNy.Click
        Dim n As Integer = m_AsBending.BendingList.Count
        If lstJarn.SelectedIndex >= 0 Then
            m_AsBending.BendingList.Load(lstJarn.SelectedIndex)
        ElseIf n > 0 Then
            m_AsBending.BendingList.Load(n - 1)
        Else
            m_AsBending.BendingList.xBeg.num = 0
            m_AsBending.BendingList.xEnd.num = synolorApp.Construction.CurrentReinforcment.Lengd
        End If
        Redigera(n)
    End Sub

    Private Sub btnAndra_Click(sender As Object, e As EventArgs) Handles btnAndra.Click, lstJarn.DoubleClick
        If lstJarn.SelectedIndex >= 0 Then
            m_AsBending.BendingList.Load(lstJarn.SelectedIndex)
            Redigera(lstJarn.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Bar i (loaded) is edited in dlgArmeringsJarn and saved under i; i = Count adds it.
    ''' </summary>
    Private Sub Redigera(ByVal i As Integer)
        dlgArmeringsJarn.AsBending = m_AsBending
        synolorApp.frm.ShowDlgModal(Me, dlgArmeringsJarn)
        m_AsBending.BendingList.Save(i)
        FyllLista(i)
    End Sub

    Private Sub btnTaBort_Click(sender As Object, e As EventArgs) Handles btnTaBort.Click
        If lstJarn.SelectedIndex >= 0 Then
            Dim i As Integer = lstJarn.SelectedIndex
            m_AsBending.BendingList.Delete(i)
            FyllLista(i)
        End If
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Hide()
    End Sub
End Class
