''' <summary>Help > About: product, version and description. Built in code.</summary>
Public Class dlgAbout
    Inherits Form

    Private lblProdukt As New Label
    Private pnlText As New FlowLayoutPanel
    Private OKButton As New Button

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(500, 400)

        lblProdukt.Location = New Point(12, 12)
        lblProdukt.AutoSize = True
        ' The bold title is 2 points larger than the form font.
        lblProdukt.Font = New Font(Font.FontFamily, Font.Size + 2, FontStyle.Bold)

        pnlText.Location = New Point(12, 40)
        pnlText.Size = New Size(476, 310)
        pnlText.FlowDirection = FlowDirection.TopDown
        ' TopDown flow without wrapping gives one column of rows, and AutoScroll scrolls it when
        ' the text is long.
        pnlText.WrapContents = False
        pnlText.AutoScroll = True

        OKButton.Location = New Point(413, 365)
        OKButton.Size = New Size(75, 23)
        ' The Cancel result together with CancelButton lets both this button and Esc close the
        ' dialog.
        OKButton.DialogResult = DialogResult.Cancel
        CancelButton = OKButton

        Controls.AddRange(New Control() {lblProdukt, pnlText, OKButton})
    End Sub

    Private Sub dlgAbout_Load() Handles Me.Load
        Dim sv As Boolean = (clsfrm.CurrentLanguage = enumLanguage.Sv)
        Text = If(sv, "Om ", "About ") & Application.ProductName
        lblProdukt.Text = Application.ProductName & " " & Application.ProductVersion
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()

        pnlText.Controls.Clear()
        Dim szRad As String = ""
        Dim bRubrik As Boolean
        Dim r As Integer = 0
        ' Rows are read by index until GetAboutText returns False. bRubrik marks heading rows,
        ' which are shown bold.
        While synolorApp.GetAboutText(r, szRad, bRubrik)
            AddRow(szRad, bRubrik)
            r += 1
        End While
        ' An empty row separates the description from the licence line.
        AddRow("", False)
        AddRow(If(sv, "Licens: ingen", "Licence: none"), False)
    End Sub

    Private Sub AddRow(szRad As String, bRubrik As Boolean)
        Dim lbl As New Label
        lbl.AutoSize = True
        ' Width 455 with height 0 makes long text wrap inside the 476-wide panel while the label
        ' grows downward.
        lbl.MaximumSize = New Size(455, 0)
        lbl.Text = szRad
        If bRubrik Then lbl.Font = New Font(Font, FontStyle.Bold)
        pnlText.Controls.Add(lbl)
    End Sub
End Class
