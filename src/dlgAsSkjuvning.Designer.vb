<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgAsSkjuvning
    Inherits Form

    Private Sub InitializeComponent()
        Me.lstZoner = New ListBox()
        Me.btnNy = New Button()
        Me.btnAndra = New Button()
        Me.btnTaBort = New Button()
        Me.btnLasCsv = New Button()
        Me.chkGeDelning = New CheckBox()
        Me.chkGeCotTeta = New CheckBox()
        Me.lblCsv = New Label()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.lstZoner.Location = New Point(12, 12)
        Me.lstZoner.Name = "lstZoner"
        Me.lstZoner.Size = New Size(420, 220)
        Me.lstZoner.IntegralHeight = False
        Me.btnNy.Location = New Point(444, 12)
        Me.btnNy.Name = "btnNy"
        Me.btnNy.Size = New Size(104, 26)
        Me.btnNy.Text = "Add..."
        Me.btnAndra.Location = New Point(444, 44)
        Me.btnAndra.Name = "btnAndra"
        Me.btnAndra.Size = New Size(104, 26)
        Me.btnAndra.Text = "Change..."
        Me.btnTaBort.Location = New Point(444, 76)
        Me.btnTaBort.Name = "btnTaBort"
        Me.btnTaBort.Size = New Size(104, 26)
        Me.btnTaBort.Text = "Remove"
        Me.btnLasCsv.Location = New Point(444, 124)
        Me.btnLasCsv.Name = "btnLasCsv"
        Me.btnLasCsv.Size = New Size(104, 26)
        Me.btnLasCsv.Text = "Read CSV..."
        Me.chkGeDelning.Location = New Point(12, 240)
        Me.chkGeDelning.Name = "chkGeDelning"
        Me.chkGeDelning.Size = New Size(260, 22)
        Me.chkGeDelning.Text = "Give spacing (else area Asw)"
        Me.chkGeCotTeta.Location = New Point(280, 240)
        Me.chkGeCotTeta.Name = "chkGeCotTeta"
        Me.chkGeCotTeta.Size = New Size(200, 22)
        Me.chkGeCotTeta.Text = "Give cot θ (else θ)"
        Me.lblCsv.Location = New Point(12, 270)
        Me.lblCsv.Name = "lblCsv"
        Me.lblCsv.Size = New Size(536, 20)
        Me.lblCsv.Text = "CSV columns: xStart;xSlut;Area (m²/m);Diam (m);Beta;Teta (°);AntalSkar"
        Me.OKButton.Location = New Point(458, 296)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.AutoScaleMode = AutoScaleMode.None
        Me.ClientSize = New Size(560, 330)
        Me.Controls.Add(Me.lstZoner)
        Me.Controls.Add(Me.btnNy)
        Me.Controls.Add(Me.btnAndra)
        Me.Controls.Add(Me.btnTaBort)
        Me.Controls.Add(Me.btnLasCsv)
        Me.Controls.Add(Me.chkGeDelning)
        Me.Controls.Add(Me.chkGeCotTeta)
        Me.Controls.Add(Me.lblCsv)
        Me.Controls.Add(Me.OKButton)
        Me.CancelButton = Me.OKButton
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgAsSkjuvning"
        Me.Text = "Provided shear reinforcement"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lstZoner As ListBox
    Friend WithEvents btnNy As Button
    Friend WithEvents btnAndra As Button
    Friend WithEvents btnTaBort As Button
    Friend WithEvents btnLasCsv As Button
    Friend WithEvents chkGeDelning As CheckBox
    Friend WithEvents chkGeCotTeta As CheckBox
    Friend lblCsv As Label
    Friend WithEvents OKButton As Button
End Class
