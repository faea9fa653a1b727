<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgParam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDimSituation = New System.Windows.Forms.Label()
        Me.cmbDimSituation = New System.Windows.Forms.ComboBox()
        Me.lblEcNad = New System.Windows.Forms.Label()
        Me.cmbEcNad = New System.Windows.Forms.ComboBox()
        Me.lblAlfacc = New System.Windows.Forms.Label()
        Me.edtAlfacc = New System.Windows.Forms.TextBox()
        Me.grpSprickkontroll = New System.Windows.Forms.GroupBox()
        Me.lblFieffK = New System.Windows.Forms.Label()
        Me.edtFieffK = New System.Windows.Forms.TextBox()
        Me.grpSprickbredd = New System.Windows.Forms.GroupBox()
        Me.lblFieffW = New System.Windows.Forms.Label()
        Me.edtFieffW = New System.Windows.Forms.TextBox()
        Me.lblOk = New System.Windows.Forms.Label()
        Me.lblUk = New System.Windows.Forms.Label()
        Me.lblWk = New System.Windows.Forms.Label()
        Me.edtWkOk = New System.Windows.Forms.TextBox()
        Me.edtWkUk = New System.Windows.Forms.TextBox()
        Me.lblZeta = New System.Windows.Forms.Label()
        Me.edtZetaOk = New System.Windows.Forms.TextBox()
        Me.edtZetaUk = New System.Windows.Forms.TextBox()
        Me.grpUtmattning = New System.Windows.Forms.GroupBox()
        Me.lblLambdaS = New System.Windows.Forms.Label()
        Me.edtLambdaS = New System.Windows.Forms.TextBox()
        Me.lblAntalCykler = New System.Windows.Forms.Label()
        Me.edtAntalCykler = New System.Windows.Forms.TextBox()
        Me.lblK1fat = New System.Windows.Forms.Label()
        Me.edtK1fat = New System.Windows.Forms.TextBox()
        Me.btnBacka = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.grpSprickkontroll.SuspendLayout()
        Me.grpSprickbredd.SuspendLayout()
        Me.grpUtmattning.SuspendLayout()
        Me.SuspendLayout()
        Me.lblDimSituation.AutoSize = True
        Me.lblDimSituation.Location = New System.Drawing.Point(12, 15)
        Me.lblDimSituation.Name = "lblDimSituation"
        Me.lblDimSituation.Size = New System.Drawing.Size(130, 13)
        Me.lblDimSituation.TabIndex = 0
        Me.lblDimSituation.Text = "Design situation"
        Me.cmbDimSituation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDimSituation.Location = New System.Drawing.Point(150, 12)
        Me.cmbDimSituation.Name = "cmbDimSituation"
        Me.cmbDimSituation.Size = New System.Drawing.Size(210, 21)
        Me.cmbDimSituation.TabIndex = 1
        Me.lblEcNad.AutoSize = True
        Me.lblEcNad.Location = New System.Drawing.Point(12, 42)
        Me.lblEcNad.Name = "lblEcNad"
        Me.lblEcNad.Size = New System.Drawing.Size(130, 13)
        Me.lblEcNad.TabIndex = 2
        Me.lblEcNad.Text = "National annex"
        Me.cmbEcNad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEcNad.Location = New System.Drawing.Point(150, 39)
        Me.cmbEcNad.Name = "cmbEcNad"
        Me.cmbEcNad.Size = New System.Drawing.Size(210, 21)
        Me.cmbEcNad.TabIndex = 3
        Me.lblAlfacc.AutoSize = True
        Me.lblAlfacc.Location = New System.Drawing.Point(12, 69)
        Me.lblAlfacc.Name = "lblAlfacc"
        Me.lblAlfacc.Size = New System.Drawing.Size(130, 13)
        Me.lblAlfacc.TabIndex = 4
        Me.lblAlfacc.Text = "αcc"
        Me.edtAlfacc.Location = New System.Drawing.Point(150, 66)
        Me.edtAlfacc.Name = "edtAlfacc"
        Me.edtAlfacc.Size = New System.Drawing.Size(60, 20)
        Me.edtAlfacc.TabIndex = 5
        Me.grpSprickkontroll.Controls.Add(Me.lblFieffK)
        Me.grpSprickkontroll.Controls.Add(Me.edtFieffK)
        Me.grpSprickkontroll.Location = New System.Drawing.Point(12, 96)
        Me.grpSprickkontroll.Name = "grpSprickkontroll"
        Me.grpSprickkontroll.Size = New System.Drawing.Size(360, 50)
        Me.grpSprickkontroll.TabIndex = 6
        Me.grpSprickkontroll.Text = "SLS crack control"
        Me.grpSprickkontroll.TabStop = False
        Me.lblFieffK.AutoSize = True
        Me.lblFieffK.Location = New System.Drawing.Point(12, 22)
        Me.lblFieffK.Name = "lblFieffK"
        Me.lblFieffK.Size = New System.Drawing.Size(130, 13)
        Me.lblFieffK.TabIndex = 7
        Me.lblFieffK.Text = "φeff"
        Me.edtFieffK.Location = New System.Drawing.Point(138, 19)
        Me.edtFieffK.Name = "edtFieffK"
        Me.edtFieffK.Size = New System.Drawing.Size(60, 20)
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
        Me.grpSprickbredd.Location = New System.Drawing.Point(12, 154)
        Me.grpSprickbredd.Name = "grpSprickbredd"
        Me.grpSprickbredd.Size = New System.Drawing.Size(360, 124)
        Me.grpSprickbredd.TabIndex = 9
        Me.grpSprickbredd.Text = "SLS crack width"
        Me.grpSprickbredd.TabStop = False
        Me.lblFieffW.AutoSize = True
        Me.lblFieffW.Location = New System.Drawing.Point(12, 22)
        Me.lblFieffW.Name = "lblFieffW"
        Me.lblFieffW.Size = New System.Drawing.Size(120, 13)
        Me.lblFieffW.TabIndex = 10
        Me.lblFieffW.Text = "φeff"
        Me.edtFieffW.Location = New System.Drawing.Point(138, 19)
        Me.edtFieffW.Name = "edtFieffW"
        Me.edtFieffW.Size = New System.Drawing.Size(60, 20)
        Me.edtFieffW.TabIndex = 11
        Me.lblOk.AutoSize = True
        Me.lblOk.Location = New System.Drawing.Point(138, 46)
        Me.lblOk.Name = "lblOk"
        Me.lblOk.Size = New System.Drawing.Size(60, 13)
        Me.lblOk.TabIndex = 12
        Me.lblOk.Text = "Top"
        Me.lblUk.AutoSize = True
        Me.lblUk.Location = New System.Drawing.Point(208, 46)
        Me.lblUk.Name = "lblUk"
        Me.lblUk.Size = New System.Drawing.Size(60, 13)
        Me.lblUk.TabIndex = 13
        Me.lblUk.Text = "Bottom"
        Me.lblWk.AutoSize = True
        Me.lblWk.Location = New System.Drawing.Point(12, 68)
        Me.lblWk.Name = "lblWk"
        Me.lblWk.Size = New System.Drawing.Size(120, 13)
        Me.lblWk.TabIndex = 14
        Me.lblWk.Text = "wk,max (mm)"
        Me.edtWkOk.Location = New System.Drawing.Point(138, 65)
        Me.edtWkOk.Name = "edtWkOk"
        Me.edtWkOk.Size = New System.Drawing.Size(60, 20)
        Me.edtWkOk.TabIndex = 15
        Me.edtWkUk.Location = New System.Drawing.Point(208, 65)
        Me.edtWkUk.Name = "edtWkUk"
        Me.edtWkUk.Size = New System.Drawing.Size(60, 20)
        Me.edtWkUk.TabIndex = 16
        Me.lblZeta.AutoSize = True
        Me.lblZeta.Location = New System.Drawing.Point(12, 94)
        Me.lblZeta.Name = "lblZeta"
        Me.lblZeta.Size = New System.Drawing.Size(120, 13)
        Me.lblZeta.TabIndex = 17
        Me.lblZeta.Text = "ζ"
        Me.edtZetaOk.Location = New System.Drawing.Point(138, 91)
        Me.edtZetaOk.Name = "edtZetaOk"
        Me.edtZetaOk.Size = New System.Drawing.Size(60, 20)
        Me.edtZetaOk.TabIndex = 18
        Me.edtZetaUk.Location = New System.Drawing.Point(208, 91)
        Me.edtZetaUk.Name = "edtZetaUk"
        Me.edtZetaUk.Size = New System.Drawing.Size(60, 20)
        Me.edtZetaUk.TabIndex = 19
        Me.grpUtmattning.Controls.Add(Me.lblLambdaS)
        Me.grpUtmattning.Controls.Add(Me.edtLambdaS)
        Me.grpUtmattning.Controls.Add(Me.lblAntalCykler)
        Me.grpUtmattning.Controls.Add(Me.edtAntalCykler)
        Me.grpUtmattning.Controls.Add(Me.lblK1fat)
        Me.grpUtmattning.Controls.Add(Me.edtK1fat)
        Me.grpUtmattning.Location = New System.Drawing.Point(12, 286)
        Me.grpUtmattning.Name = "grpUtmattning"
        Me.grpUtmattning.Size = New System.Drawing.Size(360, 104)
        Me.grpUtmattning.TabIndex = 20
        Me.grpUtmattning.Text = "Fatigue"
        Me.grpUtmattning.TabStop = False
        Me.lblLambdaS.AutoSize = True
        Me.lblLambdaS.Location = New System.Drawing.Point(12, 22)
        Me.lblLambdaS.Name = "lblLambdaS"
        Me.lblLambdaS.Size = New System.Drawing.Size(120, 13)
        Me.lblLambdaS.TabIndex = 21
        Me.lblLambdaS.Text = "λs"
        Me.edtLambdaS.Location = New System.Drawing.Point(138, 19)
        Me.edtLambdaS.Name = "edtLambdaS"
        Me.edtLambdaS.Size = New System.Drawing.Size(60, 20)
        Me.edtLambdaS.TabIndex = 22
        Me.lblAntalCykler.AutoSize = True
        Me.lblAntalCykler.Location = New System.Drawing.Point(12, 48)
        Me.lblAntalCykler.Name = "lblAntalCykler"
        Me.lblAntalCykler.Size = New System.Drawing.Size(120, 13)
        Me.lblAntalCykler.TabIndex = 23
        Me.lblAntalCykler.Text = "Number of cycles N"
        Me.edtAntalCykler.Location = New System.Drawing.Point(138, 45)
        Me.edtAntalCykler.Name = "edtAntalCykler"
        Me.edtAntalCykler.Size = New System.Drawing.Size(90, 20)
        Me.edtAntalCykler.TabIndex = 24
        Me.lblK1fat.AutoSize = True
        Me.lblK1fat.Location = New System.Drawing.Point(12, 74)
        Me.lblK1fat.Name = "lblK1fat"
        Me.lblK1fat.Size = New System.Drawing.Size(120, 13)
        Me.lblK1fat.TabIndex = 25
        Me.lblK1fat.Text = "k1,fat"
        Me.edtK1fat.Location = New System.Drawing.Point(138, 71)
        Me.edtK1fat.Name = "edtK1fat"
        Me.edtK1fat.Size = New System.Drawing.Size(60, 20)
        Me.edtK1fat.TabIndex = 26
        Me.btnBacka.Location = New System.Drawing.Point(206, 398)
        Me.btnBacka.Name = "btnBacka"
        Me.btnBacka.Size = New System.Drawing.Size(80, 26)
        Me.btnBacka.TabIndex = 27
        Me.btnBacka.Text = "< Back"
        Me.btnBacka.UseVisualStyleBackColor = True
        Me.OKButton.Location = New System.Drawing.Point(292, 398)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(80, 26)
        Me.OKButton.TabIndex = 28
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(384, 436)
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgParam"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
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

    Friend WithEvents lblDimSituation As System.Windows.Forms.Label
    Friend WithEvents cmbDimSituation As System.Windows.Forms.ComboBox
    Friend WithEvents lblEcNad As System.Windows.Forms.Label
    Friend WithEvents cmbEcNad As System.Windows.Forms.ComboBox
    Friend WithEvents lblAlfacc As System.Windows.Forms.Label
    Friend WithEvents edtAlfacc As System.Windows.Forms.TextBox
    Friend WithEvents grpSprickkontroll As System.Windows.Forms.GroupBox
    Friend WithEvents lblFieffK As System.Windows.Forms.Label
    Friend WithEvents edtFieffK As System.Windows.Forms.TextBox
    Friend WithEvents grpSprickbredd As System.Windows.Forms.GroupBox
    Friend WithEvents lblFieffW As System.Windows.Forms.Label
    Friend WithEvents edtFieffW As System.Windows.Forms.TextBox
    Friend WithEvents lblOk As System.Windows.Forms.Label
    Friend WithEvents lblUk As System.Windows.Forms.Label
    Friend WithEvents lblWk As System.Windows.Forms.Label
    Friend WithEvents edtWkOk As System.Windows.Forms.TextBox
    Friend WithEvents edtWkUk As System.Windows.Forms.TextBox
    Friend WithEvents lblZeta As System.Windows.Forms.Label
    Friend WithEvents edtZetaOk As System.Windows.Forms.TextBox
    Friend WithEvents edtZetaUk As System.Windows.Forms.TextBox
    Friend WithEvents grpUtmattning As System.Windows.Forms.GroupBox
    Friend WithEvents lblLambdaS As System.Windows.Forms.Label
    Friend WithEvents edtLambdaS As System.Windows.Forms.TextBox
    Friend WithEvents lblAntalCykler As System.Windows.Forms.Label
    Friend WithEvents edtAntalCykler As System.Windows.Forms.TextBox
    Friend WithEvents lblK1fat As System.Windows.Forms.Label
    Friend WithEvents edtK1fat As System.Windows.Forms.TextBox
    Friend WithEvents btnBacka As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
