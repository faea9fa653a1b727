<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgParam
    Inherits Form

    Private Sub InitializeComponent()
        Me.lblDimSituation = New Label()
        Me.cmbDimSituation = New ComboBox()
        Me.lblEcNad = New Label()
        Me.cmbEcNad = New ComboBox()
        Me.lblAlfacc = New Label()
        Me.edtAlfacc = New TextBox()
        Me.grpSprickkontroll = New GroupBox()
        Me.lblFieffK = New Label()
        Me.edtFieffK = New TextBox()
        Me.grpSprickbredd = New GroupBox()
        Me.lblFieffW = New Label()
        Me.edtFieffW = New TextBox()
        Me.lblOk = New Label()
        Me.lblUk = New Label()
        Me.lblWk = New Label()
        Me.edtWkOk = New TextBox()
        Me.edtWkUk = New TextBox()
        Me.lblZeta = New Label()
        Me.edtZetaOk = New TextBox()
        Me.edtZetaUk = New TextBox()
        Me.grpUtmattning = New GroupBox()
        Me.lblLambdaS = New Label()
        Me.edtLambdaS = New TextBox()
        Me.lblAntalCykler = New Label()
        Me.edtAntalCykler = New TextBox()
        Me.lblK1fat = New Label()
        Me.edtK1fat = New TextBox()
        Me.btnBacka = New Button()
        Me.OKButton = New Button()
        Me.grpSprickkontroll.SuspendLayout()
        Me.grpSprickbredd.SuspendLayout()
        Me.grpUtmattning.SuspendLayout()
        Me.SuspendLayout()
        Me.lblDimSituation.AutoSize = True
        Me.lblDimSituation.Location = New Point(12, 15)
        Me.lblDimSituation.Name = "lblDimSituation"
        Me.lblDimSituation.Size = New Size(130, 13)
        Me.lblDimSituation.TabIndex = 0
        Me.lblDimSituation.Text = "Design situation"
        Me.cmbDimSituation.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbDimSituation.Location = New Point(150, 12)
        Me.cmbDimSituation.Name = "cmbDimSituation"
        Me.cmbDimSituation.Size = New Size(210, 21)
        Me.cmbDimSituation.TabIndex = 1
        Me.lblEcNad.AutoSize = True
        Me.lblEcNad.Location = New Point(12, 42)
        Me.lblEcNad.Name = "lblEcNad"
        Me.lblEcNad.Size = New Size(130, 13)
        Me.lblEcNad.TabIndex = 2
        Me.lblEcNad.Text = "National annex"
        Me.cmbEcNad.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbEcNad.Location = New Point(150, 39)
        Me.cmbEcNad.Name = "cmbEcNad"
        Me.cmbEcNad.Size = New Size(210, 21)
        Me.cmbEcNad.TabIndex = 3
        Me.lblAlfacc.AutoSize = True
        Me.lblAlfacc.Location = New Point(12, 69)
        Me.lblAlfacc.Name = "lblAlfacc"
        Me.lblAlfacc.Size = New Size(130, 13)
        Me.lblAlfacc.TabIndex = 4
        Me.lblAlfacc.Text = "αcc"
        Me.edtAlfacc.Location = New Point(150, 66)
        Me.edtAlfacc.Name = "edtAlfacc"
        Me.edtAlfacc.Size = New Size(60, 20)
        Me.edtAlfacc.TabIndex = 5
        Me.grpSprickkontroll.Controls.Add(Me.lblFieffK)
        Me.grpSprickkontroll.Controls.Add(Me.edtFieffK)
        Me.grpSprickkontroll.Location = New Point(12, 96)
        Me.grpSprickkontroll.Name = "grpSprickkontroll"
        Me.grpSprickkontroll.Size = New Size(360, 50)
        Me.grpSprickkontroll.TabIndex = 6
        Me.grpSprickkontroll.Text = "SLS crack control"
        Me.lblFieffK.AutoSize = True
        Me.lblFieffK.Location = New Point(12, 22)
        Me.lblFieffK.Name = "lblFieffK"
        Me.lblFieffK.Size = New Size(130, 13)
        Me.lblFieffK.TabIndex = 7
        Me.lblFieffK.Text = "φeff"
        Me.edtFieffK.Location = New Point(138, 19)
        Me.edtFieffK.Name = "edtFieffK"
        Me.edtFieffK.Size = New Size(60, 20)
        Me.edtFieffK.TabIndex = 8
        Me.grpSprickbredd.Controls.Add(Me.lblFieffW)
        Me.grpSprickbredd.Controls.Add(Me.edtFieffW)
        Me.grpSprickbredd.Controls.Add(Me.lblOk)
        Me.grpSprickbredd.Controls.Add(Me.lblUk)
        Me.grpSprickbredd.Controls.Add(Me.lblWk)
        Me.grpSprickbredd.Controls.Add(Me.edtWkOk)
        Me.grpSprickbredd.Controls.Add(Me.edtWkUk)
        Me.grpSprickbredd.Controls.Add(Me.lblZeta)
        Me.grpSprickbredd.Controls.Add(Me.edtZetaOk)
        Me.grpSprickbredd.Controls.Add(Me.edtZetaUk)
        Me.grpSprickbredd.Location = New Point(12, 154)
        Me.grpSprickbredd.Name = "grpSprickbredd"
        Me.grpSprickbredd.Size = New Size(360, 124)
        Me.grpSprickbredd.TabIndex = 9
        Me.grpSprickbredd.Text = "SLS crack width"
        Me.lblFieffW.AutoSize = True
        Me.lblFieffW.Location = New Point(12, 22)
        Me.lblFieffW.Name = "lblFieffW"
        Me.lblFieffW.Size = New Size(120, 13)
        Me.lblFieffW.TabIndex = 10
        Me.lblFieffW.Text = "φeff"
        Me.edtFieffW.Location = New Point(138, 19)
        Me.edtFieffW.Name = "edtFieffW"
        Me.edtFieffW.Size = New Size(60, 20)
        Me.edtFieffW.TabIndex = 11
        Me.lblOk.AutoSize = True
        Me.lblOk.Location = New Point(138, 46)
        Me.lblOk.Name = "lblOk"
        Me.lblOk.Size = New Size(60, 13)
        Me.lblOk.TabIndex = 12
        Me.lblOk.Text = "Top"
        Me.lblUk.AutoSize = True
        Me.lblUk.Location = New Point(208, 46)
        Me.lblUk.Name = "lblUk"
        Me.lblUk.Size = New Size(60, 13)
        Me.lblUk.TabIndex = 13
        Me.lblUk.Text = "Bottom"
        Me.lblWk.AutoSize = True
        Me.lblWk.Location = New Point(12, 68)
        Me.lblWk.Name = "lblWk"
        Me.lblWk.Size = New Size(120, 13)
        Me.lblWk.TabIndex = 14
        Me.lblWk.Text = "wk,max (mm)"
        Me.edtWkOk.Location = New Point(138, 65)
        Me.edtWkOk.Name = "edtWkOk"
        Me.edtWkOk.Size = New Size(60, 20)
        Me.edtWkOk.TabIndex = 15
        Me.edtWkUk.Location = New Point(208, 65)
        Me.edtWkUk.Name = "edtWkUk"
        Me.edtWkUk.Size = New Size(60, 20)
        Me.edtWkUk.TabIndex = 16
        Me.lblZeta.AutoSize = True
        Me.lblZeta.Location = New Point(12, 94)
        Me.lblZeta.Name = "lblZeta"
        Me.lblZeta.Size = New Size(120, 13)
        Me.lblZeta.TabIndex = 17
        Me.lblZeta.Text = "ζ"
        Me.edtZetaOk.Location = New Point(138, 91)
        Me.edtZetaOk.Name = "edtZetaOk"
        Me.edtZetaOk.Size = New Size(60, 20)
        Me.edtZetaOk.TabIndex = 18
        Me.edtZetaUk.Location = New Point(208, 91)
        Me.edtZetaUk.Name = "edtZetaUk"
        Me.edtZetaUk.Size = New Size(60, 20)
        Me.edtZetaUk.TabIndex = 19
        Me.grpUtmattning.Controls.Add(Me.lblLambdaS)
        Me.grpUtmattning.Controls.Add(Me.edtLambdaS)
        Me.grpUtmattning.Controls.Add(Me.lblAntalCykler)
        Me.grpUtmattning.Controls.Add(Me.edtAntalCykler)
        Me.grpUtmattning.Controls.Add(Me.lblK1fat)
        Me.grpUtmattning.Controls.Add(Me.edtK1fat)
        Me.grpUtmattning.Location = New Point(12, 286)
        Me.grpUtmattning.Name = "grpUtmattning"
        Me.grpUtmattning.Size = New Size(360, 104)
        Me.grpUtmattning.TabIndex = 20
        Me.grpUtmattning.Text = "Fatigue"
        Me.lblLambdaS.AutoSize = True
        Me.lblLambdaS.Location = New Point(12, 22)
        Me.lblLambdaS.Name = "lblLambdaS"
        Me.lblLambdaS.Size = New Size(120, 13)
        Me.lblLambdaS.TabIndex = 21
        Me.lblLambdaS.Text = "λs"
        Me.edtLambdaS.Location = New Point(138, 19)
        Me.edtLambdaS.Name = "edtLambdaS"
        Me.edtLambdaS.Size = New Size(60, 20)
        Me.edtLambdaS.TabIndex = 22
        Me.lblAntalCykler.AutoSize = True
        Me.lblAntalCykler.Location = New Point(12, 48)
        Me.lblAntalCykler.Name = "lblAntalCykler"
        Me.lblAntalCykler.Size = New Size(120, 13)
        Me.lblAntalCykler.TabIndex = 23
        Me.lblAntalCykler.Text = "Number of cycles N"
        Me.edtAntalCykler.Location = New Point(138, 45)
        Me.edtAntalCykler.Name = "edtAntalCykler"
        Me.edtAntalCykler.Size = New Size(90, 20)
        Me.edtAntalCykler.TabIndex = 24
        Me.lblK1fat.AutoSize = True
        Me.lblK1fat.Location = New Point(12, 74)
        Me.lblK1fat.Name = "lblK1fat"
        Me.lblK1fat.Size = New Size(120, 13)
        Me.lblK1fat.TabIndex = 25
        Me.lblK1fat.Text = "k1,fat"
        Me.edtK1fat.Location = New Point(138, 71)
        Me.edtK1fat.Name = "edtK1fat"
        Me.edtK1fat.Size = New Size(60, 20)
        Me.edtK1fat.TabIndex = 26
        Me.btnBacka.Location = New Point(206, 398)
        Me.btnBacka.Name = "btnBacka"
        Me.btnBacka.Size = New Size(80, 26)
        Me.btnBacka.TabIndex = 27
        Me.btnBacka.Text = "< Back"
        Me.OKButton.Location = New Point(292, 398)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(80, 26)
        Me.OKButton.TabIndex = 28
        Me.OKButton.Text = "OK"
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New Size(384, 436)
        Me.Controls.Add(Me.lblDimSituation)
        Me.Controls.Add(Me.cmbDimSituation)
        Me.Controls.Add(Me.lblEcNad)
        Me.Controls.Add(Me.cmbEcNad)
        Me.Controls.Add(Me.lblAlfacc)
        Me.Controls.Add(Me.edtAlfacc)
        Me.Controls.Add(Me.grpSprickkontroll)
        Me.Controls.Add(Me.grpSprickbredd)
        Me.Controls.Add(Me.grpUtmattning)
        Me.Controls.Add(Me.btnBacka)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgParam"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Parameters"
        Me.grpSprickkontroll.ResumeLayout(False)
        Me.grpSprickkontroll.PerformLayout()
        Me.grpSprickbredd.ResumeLayout(False)
        Me.grpSprickbredd.PerformLayout()
        Me.grpUtmattning.ResumeLayout(False)
        Me.grpUtmattning.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblDimSituation As Label
    Friend WithEvents cmbDimSituation As ComboBox
    Friend WithEvents lblEcNad As Label
    Friend WithEvents cmbEcNad As ComboBox
    Friend WithEvents lblAlfacc As Label
    Friend WithEvents edtAlfacc As TextBox
    Friend WithEvents grpSprickkontroll As GroupBox
    Friend WithEvents lblFieffK As Label
    Friend WithEvents edtFieffK As TextBox
    Friend WithEvents grpSprickbredd As GroupBox
    Friend WithEvents lblFieffW As Label
    Friend WithEvents edtFieffW As TextBox
    Friend WithEvents lblOk As Label
    Friend WithEvents lblUk As Label
    Friend WithEvents lblWk As Label
    Friend WithEvents edtWkOk As TextBox
    Friend WithEvents edtWkUk As TextBox
    Friend WithEvents lblZeta As Label
    Friend WithEvents edtZetaOk As TextBox
    Friend WithEvents edtZetaUk As TextBox
    Friend WithEvents grpUtmattning As GroupBox
    Friend WithEvents lblLambdaS As Label
    Friend WithEvents edtLambdaS As TextBox
    Friend WithEvents lblAntalCykler As Label
    Friend WithEvents edtAntalCykler As TextBox
    Friend WithEvents lblK1fat As Label
    Friend WithEvents edtK1fat As TextBox
    Friend WithEvents btnBacka As Button
    Friend WithEvents OKButton As Button
End Class
