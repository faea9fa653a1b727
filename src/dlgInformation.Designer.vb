<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgInformation
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblInputFilRubrik = New System.Windows.Forms.Label()
        Me.lblInputFil = New System.Windows.Forms.Label()
        Me.lblBrigadeFilRubrik = New System.Windows.Forms.Label()
        Me.lblBrigadeFil = New System.Windows.Forms.Label()
        Me.lblLangdRubrik = New System.Windows.Forms.Label()
        Me.lblLangd = New System.Windows.Forms.Label()
        Me.lblAntalSnittRubrik = New System.Windows.Forms.Label()
        Me.lblAntalSnitt = New System.Windows.Forms.Label()
        Me.lblAntalLinjerRubrik = New System.Windows.Forms.Label()
        Me.lblAntalLinjer = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblInputFilRubrik.AutoSize = True
        Me.lblInputFilRubrik.Location = New System.Drawing.Point(12, 15)
        Me.lblInputFilRubrik.Name = "lblInputFilRubrik"
        Me.lblInputFilRubrik.Text = "Input file:"
        Me.lblInputFil.AutoEllipsis = True
        Me.lblInputFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInputFil.Location = New System.Drawing.Point(142, 12)
        Me.lblInputFil.Name = "lblInputFil"
        Me.lblInputFil.Size = New System.Drawing.Size(326, 20)
        Me.lblBrigadeFilRubrik.AutoSize = True
        Me.lblBrigadeFilRubrik.Location = New System.Drawing.Point(12, 41)
        Me.lblBrigadeFilRubrik.Name = "lblBrigadeFilRubrik"
        Me.lblBrigadeFilRubrik.Text = "Section-force file:"
        Me.lblBrigadeFil.AutoEllipsis = True
        Me.lblBrigadeFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBrigadeFil.Location = New System.Drawing.Point(142, 38)
        Me.lblBrigadeFil.Name = "lblBrigadeFil"
        Me.lblBrigadeFil.Size = New System.Drawing.Size(326, 20)
        Me.lblLangdRubrik.AutoSize = True
        Me.lblLangdRubrik.Location = New System.Drawing.Point(12, 67)
        Me.lblLangdRubrik.Name = "lblLangdRubrik"
        Me.lblLangdRubrik.Text = "Length:"
        Me.lblLangd.AutoEllipsis = True
        Me.lblLangd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLangd.Location = New System.Drawing.Point(142, 64)
        Me.lblLangd.Name = "lblLangd"
        Me.lblLangd.Size = New System.Drawing.Size(326, 20)
        Me.lblAntalSnittRubrik.AutoSize = True
        Me.lblAntalSnittRubrik.Location = New System.Drawing.Point(12, 93)
        Me.lblAntalSnittRubrik.Name = "lblAntalSnittRubrik"
        Me.lblAntalSnittRubrik.Text = "Number of sections:"
        Me.lblAntalSnitt.AutoEllipsis = True
        Me.lblAntalSnitt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAntalSnitt.Location = New System.Drawing.Point(142, 90)
        Me.lblAntalSnitt.Name = "lblAntalSnitt"
        Me.lblAntalSnitt.Size = New System.Drawing.Size(326, 20)
        Me.lblAntalLinjerRubrik.AutoSize = True
        Me.lblAntalLinjerRubrik.Location = New System.Drawing.Point(12, 119)
        Me.lblAntalLinjerRubrik.Name = "lblAntalLinjerRubrik"
        Me.lblAntalLinjerRubrik.Text = "Number of lines:"
        Me.lblAntalLinjer.AutoEllipsis = True
        Me.lblAntalLinjer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAntalLinjer.Location = New System.Drawing.Point(142, 116)
        Me.lblAntalLinjer.Name = "lblAntalLinjer"
        Me.lblAntalLinjer.Size = New System.Drawing.Size(326, 20)
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Location = New System.Drawing.Point(393, 150)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.Text = "Close"
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(480, 185)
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgInformation"
        Me.ShowInTaskbar = False
        Me.Text = "Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblInputFilRubrik As System.Windows.Forms.Label
    Friend WithEvents lblInputFil As System.Windows.Forms.Label
    Friend WithEvents lblBrigadeFilRubrik As System.Windows.Forms.Label
    Friend WithEvents lblBrigadeFil As System.Windows.Forms.Label
    Friend WithEvents lblLangdRubrik As System.Windows.Forms.Label
    Friend WithEvents lblLangd As System.Windows.Forms.Label
    Friend WithEvents lblAntalSnittRubrik As System.Windows.Forms.Label
    Friend WithEvents lblAntalSnitt As System.Windows.Forms.Label
    Friend WithEvents lblAntalLinjerRubrik As System.Windows.Forms.Label
    Friend WithEvents lblAntalLinjer As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
