<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgInformation
    Inherits Form

    Private Sub InitializeComponent()
        Me.lblInputFilRubrik = New Label()
        Me.lblInputFil = New Label()
        Me.lblBrigadeFilRubrik = New Label()
        Me.lblBrigadeFil = New Label()
        Me.lblLangdRubrik = New Label()
        Me.lblLangd = New Label()
        Me.lblAntalSnittRubrik = New Label()
        Me.lblAntalSnitt = New Label()
        Me.lblAntalLinjerRubrik = New Label()
        Me.lblAntalLinjer = New Label()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.lblInputFilRubrik.AutoSize = True
        Me.lblInputFilRubrik.Location = New Point(12, 15)
        Me.lblInputFilRubrik.Name = "lblInputFilRubrik"
        Me.lblInputFilRubrik.Text = "Input file:"
        Me.lblInputFil.AutoEllipsis = True
        Me.lblInputFil.BorderStyle = BorderStyle.Fixed3D
        Me.lblInputFil.Location = New Point(142, 12)
        Me.lblInputFil.Name = "lblInputFil"
        Me.lblInputFil.Size = New Size(326, 20)
        Me.lblBrigadeFilRubrik.AutoSize = True
        Me.lblBrigadeFilRubrik.Location = New Point(12, 41)
        Me.lblBrigadeFilRubrik.Name = "lblBrigadeFilRubrik"
        Me.lblBrigadeFilRubrik.Text = "Section-force file:"
        Me.lblBrigadeFil.AutoEllipsis = True
        Me.lblBrigadeFil.BorderStyle = BorderStyle.Fixed3D
        Me.lblBrigadeFil.Location = New Point(142, 38)
        Me.lblBrigadeFil.Name = "lblBrigadeFil"
        Me.lblBrigadeFil.Size = New Size(326, 20)
        Me.lblLangdRubrik.AutoSize = True
        Me.lblLangdRubrik.Location = New Point(12, 67)
        Me.lblLangdRubrik.Name = "lblLangdRubrik"
        Me.lblLangdRubrik.Text = "Length:"
        Me.lblLangd.AutoEllipsis = True
        Me.lblLangd.BorderStyle = BorderStyle.Fixed3D
        Me.lblLangd.Location = New Point(142, 64)
        Me.lblLangd.Name = "lblLangd"
        Me.lblLangd.Size = New Size(326, 20)
        Me.lblAntalSnittRubrik.AutoSize = True
        Me.lblAntalSnittRubrik.Location = New Point(12, 93)
        Me.lblAntalSnittRubrik.Name = "lblAntalSnittRubrik"
        Me.lblAntalSnittRubrik.Text = "Number of sections:"
        Me.lblAntalSnitt.AutoEllipsis = True
        Me.lblAntalSnitt.BorderStyle = BorderStyle.Fixed3D
        Me.lblAntalSnitt.Location = New Point(142, 90)
        Me.lblAntalSnitt.Name = "lblAntalSnitt"
        Me.lblAntalSnitt.Size = New Size(326, 20)
        Me.lblAntalLinjerRubrik.AutoSize = True
        Me.lblAntalLinjerRubrik.Location = New Point(12, 119)
        Me.lblAntalLinjerRubrik.Name = "lblAntalLinjerRubrik"
        Me.lblAntalLinjerRubrik.Text = "Number of lines:"
        Me.lblAntalLinjer.AutoEllipsis = True
        Me.lblAntalLinjer.BorderStyle = BorderStyle.Fixed3D
        Me.lblAntalLinjer.Location = New Point(142, 116)
        Me.lblAntalLinjer.Name = "lblAntalLinjer"
        Me.lblAntalLinjer.Size = New Size(326, 20)
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.OKButton.Location = New Point(393, 150)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(75, 23)
        Me.OKButton.Text = "Close"
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New Size(480, 185)
        Me.Controls.Add(Me.lblInputFilRubrik)
        Me.Controls.Add(Me.lblInputFil)
        Me.Controls.Add(Me.lblBrigadeFilRubrik)
        Me.Controls.Add(Me.lblBrigadeFil)
        Me.Controls.Add(Me.lblLangdRubrik)
        Me.Controls.Add(Me.lblLangd)
        Me.Controls.Add(Me.lblAntalSnittRubrik)
        Me.Controls.Add(Me.lblAntalSnitt)
        Me.Controls.Add(Me.lblAntalLinjerRubrik)
        Me.Controls.Add(Me.lblAntalLinjer)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgInformation"
        Me.ShowInTaskbar = False
        Me.Text = "Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblInputFilRubrik As Label
    Friend WithEvents lblInputFil As Label
    Friend WithEvents lblBrigadeFilRubrik As Label
    Friend WithEvents lblBrigadeFil As Label
    Friend WithEvents lblLangdRubrik As Label
    Friend WithEvents lblLangd As Label
    Friend WithEvents lblAntalSnittRubrik As Label
    Friend WithEvents lblAntalSnitt As Label
    Friend WithEvents lblAntalLinjerRubrik As Label
    Friend WithEvents lblAntalLinjer As Label
    Friend WithEvents OKButton As Button
End Class
