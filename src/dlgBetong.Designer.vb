<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgBetong
    Inherits Form

    Private Sub InitializeComponent()
        Me.grpBetong = New GroupBox()
        Me.lblBetongklass = New Label()
        Me.cmbBetongklass = New ComboBox()
        Me.lblLivslangsklass = New Label()
        Me.cmbLivslangsklass = New ComboBox()
        Me.lblExponeringsklassOk = New Label()
        Me.cmbExponeringsklassOk = New ComboBox()
        Me.lblExponeringsklassUk = New Label()
        Me.cmbExponeringsklassUk = New ComboBox()
        Me.grpArmeringOk = New GroupBox()
        Me.chkMedOk = New CheckBox()
        Me.lblKvalitetOk = New Label()
        Me.cmbKvalitetOk = New ComboBox()
        Me.lblDiameterOk = New Label()
        Me.edtDiameterOk = New TextBox()
        Me.lblTackskiktOk = New Label()
        Me.edtTackskiktOk = New TextBox()
        Me.grpArmeringUk = New GroupBox()
        Me.chkMedUk = New CheckBox()
        Me.lblKvalitetUk = New Label()
        Me.cmbKvalitetUk = New ComboBox()
        Me.lblDiameterUk = New Label()
        Me.edtDiameterUk = New TextBox()
        Me.lblTackskiktUk = New Label()
        Me.edtTackskiktUk = New TextBox()
        Me.grpBygel = New GroupBox()
        Me.chkMedByg = New CheckBox()
        Me.lblKvalitetByg = New Label()
        Me.cmbKvalitetByg = New ComboBox()
        Me.lblDiameterByg = New Label()
        Me.edtDiameterByg = New TextBox()
        Me.lblTackskiktByg = New Label()
        Me.edtTackskiktByg = New TextBox()
        Me.btnBacka = New Button()
        Me.OKButton = New Button()
        Me.grpBetong.SuspendLayout()
        Me.grpArmeringOk.SuspendLayout()
        Me.grpArmeringUk.SuspendLayout()
        Me.grpBygel.SuspendLayout()
        Me.SuspendLayout()
        Me.grpBetong.Controls.Add(Me.lblBetongklass)
        Me.grpBetong.Controls.Add(Me.cmbBetongklass)
        Me.grpBetong.Controls.Add(Me.lblLivslangsklass)
        Me.grpBetong.Controls.Add(Me.cmbLivslangsklass)
        Me.grpBetong.Controls.Add(Me.lblExponeringsklassOk)
        Me.grpBetong.Controls.Add(Me.cmbExponeringsklassOk)
        Me.grpBetong.Controls.Add(Me.lblExponeringsklassUk)
        Me.grpBetong.Controls.Add(Me.cmbExponeringsklassUk)
        Me.grpBetong.Location = New Point(12, 12)
        Me.grpBetong.Name = "grpBetong"
        Me.grpBetong.Size = New Size(530, 86)
        Me.grpBetong.TabIndex = 0
        Me.grpBetong.Text = "Concrete"
        Me.lblBetongklass.AutoSize = True
        Me.lblBetongklass.Location = New Point(12, 24)
        Me.lblBetongklass.Name = "lblBetongklass"
        Me.lblBetongklass.Size = New Size(120, 13)
        Me.lblBetongklass.TabIndex = 1
        Me.lblBetongklass.Text = "Concrete class"
        Me.cmbBetongklass.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbBetongklass.Location = New Point(150, 20)
        Me.cmbBetongklass.Name = "cmbBetongklass"
        Me.cmbBetongklass.Size = New Size(100, 21)
        Me.cmbBetongklass.TabIndex = 2
        Me.lblLivslangsklass.AutoSize = True
        Me.lblLivslangsklass.Location = New Point(280, 24)
        Me.lblLivslangsklass.Name = "lblLivslangsklass"
        Me.lblLivslangsklass.Size = New Size(110, 13)
        Me.lblLivslangsklass.TabIndex = 3
        Me.lblLivslangsklass.Text = "Life class"
        Me.cmbLivslangsklass.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbLivslangsklass.Location = New Point(410, 20)
        Me.cmbLivslangsklass.Name = "cmbLivslangsklass"
        Me.cmbLivslangsklass.Size = New Size(100, 21)
        Me.cmbLivslangsklass.TabIndex = 4
        Me.lblExponeringsklassOk.AutoSize = True
        Me.lblExponeringsklassOk.Location = New Point(12, 54)
        Me.lblExponeringsklassOk.Name = "lblExponeringsklassOk"
        Me.lblExponeringsklassOk.Size = New Size(130, 13)
        Me.lblExponeringsklassOk.TabIndex = 5
        Me.lblExponeringsklassOk.Text = "Exposure class top"
        Me.cmbExponeringsklassOk.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbExponeringsklassOk.Location = New Point(150, 50)
        Me.cmbExponeringsklassOk.Name = "cmbExponeringsklassOk"
        Me.cmbExponeringsklassOk.Size = New Size(100, 21)
        Me.cmbExponeringsklassOk.TabIndex = 6
        Me.lblExponeringsklassUk.AutoSize = True
        Me.lblExponeringsklassUk.Location = New Point(280, 54)
        Me.lblExponeringsklassUk.Name = "lblExponeringsklassUk"
        Me.lblExponeringsklassUk.Size = New Size(130, 13)
        Me.lblExponeringsklassUk.TabIndex = 7
        Me.lblExponeringsklassUk.Text = "Exposure class bottom"
        Me.cmbExponeringsklassUk.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbExponeringsklassUk.Location = New Point(410, 50)
        Me.cmbExponeringsklassUk.Name = "cmbExponeringsklassUk"
        Me.cmbExponeringsklassUk.Size = New Size(100, 21)
        Me.cmbExponeringsklassUk.TabIndex = 8
        Me.grpArmeringOk.Controls.Add(Me.chkMedOk)
        Me.grpArmeringOk.Controls.Add(Me.lblKvalitetOk)
        Me.grpArmeringOk.Controls.Add(Me.cmbKvalitetOk)
        Me.grpArmeringOk.Controls.Add(Me.lblDiameterOk)
        Me.grpArmeringOk.Controls.Add(Me.edtDiameterOk)
        Me.grpArmeringOk.Controls.Add(Me.lblTackskiktOk)
        Me.grpArmeringOk.Controls.Add(Me.edtTackskiktOk)
        Me.grpArmeringOk.Location = New Point(12, 108)
        Me.grpArmeringOk.Name = "grpArmeringOk"
        Me.grpArmeringOk.Size = New Size(170, 142)
        Me.grpArmeringOk.TabIndex = 9
        Me.grpArmeringOk.Text = "Top reinforcement"
        Me.chkMedOk.AutoSize = True
        Me.chkMedOk.Location = New Point(12, 20)
        Me.chkMedOk.Name = "chkMedOk"
        Me.chkMedOk.Size = New Size(100, 17)
        Me.chkMedOk.TabIndex = 10
        Me.chkMedOk.Text = "In use"
        Me.chkMedOk.Checked = True
        Me.chkMedOk.CheckState = CheckState.Checked
        Me.lblKvalitetOk.AutoSize = True
        Me.lblKvalitetOk.Location = New Point(12, 50)
        Me.lblKvalitetOk.Name = "lblKvalitetOk"
        Me.lblKvalitetOk.Size = New Size(60, 13)
        Me.lblKvalitetOk.TabIndex = 11
        Me.lblKvalitetOk.Text = "Grade"
        Me.cmbKvalitetOk.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbKvalitetOk.Location = New Point(88, 46)
        Me.cmbKvalitetOk.Name = "cmbKvalitetOk"
        Me.cmbKvalitetOk.Size = New Size(72, 21)
        Me.cmbKvalitetOk.TabIndex = 12
        Me.lblDiameterOk.AutoSize = True
        Me.lblDiameterOk.Location = New Point(12, 80)
        Me.lblDiameterOk.Name = "lblDiameterOk"
        Me.lblDiameterOk.Size = New Size(60, 13)
        Me.lblDiameterOk.TabIndex = 13
        Me.lblDiameterOk.Text = "Ø (mm)"
        Me.edtDiameterOk.Location = New Point(88, 76)
        Me.edtDiameterOk.Name = "edtDiameterOk"
        Me.edtDiameterOk.Size = New Size(72, 20)
        Me.edtDiameterOk.TabIndex = 14
        Me.lblTackskiktOk.AutoSize = True
        Me.lblTackskiktOk.Location = New Point(12, 110)
        Me.lblTackskiktOk.Name = "lblTackskiktOk"
        Me.lblTackskiktOk.Size = New Size(65, 13)
        Me.lblTackskiktOk.TabIndex = 15
        Me.lblTackskiktOk.Text = "Cover (mm)"
        Me.edtTackskiktOk.Location = New Point(88, 106)
        Me.edtTackskiktOk.Name = "edtTackskiktOk"
        Me.edtTackskiktOk.Size = New Size(72, 20)
        Me.edtTackskiktOk.TabIndex = 16
        Me.grpArmeringUk.Controls.Add(Me.chkMedUk)
        Me.grpArmeringUk.Controls.Add(Me.lblKvalitetUk)
        Me.grpArmeringUk.Controls.Add(Me.cmbKvalitetUk)
        Me.grpArmeringUk.Controls.Add(Me.lblDiameterUk)
        Me.grpArmeringUk.Controls.Add(Me.edtDiameterUk)
        Me.grpArmeringUk.Controls.Add(Me.lblTackskiktUk)
        Me.grpArmeringUk.Controls.Add(Me.edtTackskiktUk)
        Me.grpArmeringUk.Location = New Point(192, 108)
        Me.grpArmeringUk.Name = "grpArmeringUk"
        Me.grpArmeringUk.Size = New Size(170, 142)
        Me.grpArmeringUk.TabIndex = 17
        Me.grpArmeringUk.Text = "Bottom reinforcement"
        Me.chkMedUk.AutoSize = True
        Me.chkMedUk.Location = New Point(12, 20)
        Me.chkMedUk.Name = "chkMedUk"
        Me.chkMedUk.Size = New Size(100, 17)
        Me.chkMedUk.TabIndex = 18
        Me.chkMedUk.Text = "In use"
        Me.chkMedUk.Checked = True
        Me.chkMedUk.CheckState = CheckState.Checked
        Me.lblKvalitetUk.AutoSize = True
        Me.lblKvalitetUk.Location = New Point(12, 50)
        Me.lblKvalitetUk.Name = "lblKvalitetUk"
        Me.lblKvalitetUk.Size = New Size(60, 13)
        Me.lblKvalitetUk.TabIndex = 19
        Me.lblKvalitetUk.Text = "Grade"
        Me.cmbKvalitetUk.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbKvalitetUk.Location = New Point(88, 46)
        Me.cmbKvalitetUk.Name = "cmbKvalitetUk"
        Me.cmbKvalitetUk.Size = New Size(72, 21)
        Me.cmbKvalitetUk.TabIndex = 20
        Me.lblDiameterUk.AutoSize = True
        Me.lblDiameterUk.Location = New Point(12, 80)
        Me.lblDiameterUk.Name = "lblDiameterUk"
        Me.lblDiameterUk.Size = New Size(60, 13)
        Me.lblDiameterUk.TabIndex = 21
        Me.lblDiameterUk.Text = "Ø (mm)"
        Me.edtDiameterUk.Location = New Point(88, 76)
        Me.edtDiameterUk.Name = "edtDiameterUk"
        Me.edtDiameterUk.Size = New Size(72, 20)
        Me.edtDiameterUk.TabIndex = 22
        Me.lblTackskiktUk.AutoSize = True
        Me.lblTackskiktUk.Location = New Point(12, 110)
        Me.lblTackskiktUk.Name = "lblTackskiktUk"
        Me.lblTackskiktUk.Size = New Size(65, 13)
        Me.lblTackskiktUk.TabIndex = 23
        Me.lblTackskiktUk.Text = "Cover (mm)"
        Me.edtTackskiktUk.Location = New Point(88, 106)
        Me.edtTackskiktUk.Name = "edtTackskiktUk"
        Me.edtTackskiktUk.Size = New Size(72, 20)
        Me.edtTackskiktUk.TabIndex = 24
        Me.grpBygel.Controls.Add(Me.chkMedByg)
        Me.grpBygel.Controls.Add(Me.lblKvalitetByg)
        Me.grpBygel.Controls.Add(Me.cmbKvalitetByg)
        Me.grpBygel.Controls.Add(Me.lblDiameterByg)
        Me.grpBygel.Controls.Add(Me.edtDiameterByg)
        Me.grpBygel.Controls.Add(Me.lblTackskiktByg)
        Me.grpBygel.Controls.Add(Me.edtTackskiktByg)
        Me.grpBygel.Location = New Point(372, 108)
        Me.grpBygel.Name = "grpBygel"
        Me.grpBygel.Size = New Size(170, 142)
        Me.grpBygel.TabIndex = 25
        Me.grpBygel.Text = "Stirrups"
        Me.chkMedByg.AutoSize = True
        Me.chkMedByg.Location = New Point(12, 20)
        Me.chkMedByg.Name = "chkMedByg"
        Me.chkMedByg.Size = New Size(100, 17)
        Me.chkMedByg.TabIndex = 26
        Me.chkMedByg.Text = "In use"
        Me.chkMedByg.Checked = True
        Me.chkMedByg.CheckState = CheckState.Checked
        Me.lblKvalitetByg.AutoSize = True
        Me.lblKvalitetByg.Location = New Point(12, 50)
        Me.lblKvalitetByg.Name = "lblKvalitetByg"
        Me.lblKvalitetByg.Size = New Size(60, 13)
        Me.lblKvalitetByg.TabIndex = 27
        Me.lblKvalitetByg.Text = "Grade"
        Me.cmbKvalitetByg.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbKvalitetByg.Location = New Point(88, 46)
        Me.cmbKvalitetByg.Name = "cmbKvalitetByg"
        Me.cmbKvalitetByg.Size = New Size(72, 21)
        Me.cmbKvalitetByg.TabIndex = 28
        Me.lblDiameterByg.AutoSize = True
        Me.lblDiameterByg.Location = New Point(12, 80)
        Me.lblDiameterByg.Name = "lblDiameterByg"
        Me.lblDiameterByg.Size = New Size(60, 13)
        Me.lblDiameterByg.TabIndex = 29
        Me.lblDiameterByg.Text = "Ø (mm)"
        Me.edtDiameterByg.Location = New Point(88, 76)
        Me.edtDiameterByg.Name = "edtDiameterByg"
        Me.edtDiameterByg.Size = New Size(72, 20)
        Me.edtDiameterByg.TabIndex = 30
        Me.lblTackskiktByg.AutoSize = True
        Me.lblTackskiktByg.Location = New Point(12, 110)
        Me.lblTackskiktByg.Name = "lblTackskiktByg"
        Me.lblTackskiktByg.Size = New Size(65, 13)
        Me.lblTackskiktByg.TabIndex = 31
        Me.lblTackskiktByg.Text = "Cover (mm)"
        Me.edtTackskiktByg.Location = New Point(88, 106)
        Me.edtTackskiktByg.Name = "edtTackskiktByg"
        Me.edtTackskiktByg.Size = New Size(72, 20)
        Me.edtTackskiktByg.TabIndex = 32
        Me.btnBacka.Location = New Point(376, 262)
        Me.btnBacka.Name = "btnBacka"
        Me.btnBacka.Size = New Size(80, 26)
        Me.btnBacka.TabIndex = 33
        Me.btnBacka.Text = "< Back"
        Me.OKButton.Location = New Point(462, 262)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(80, 26)
        Me.OKButton.TabIndex = 34
        Me.OKButton.Text = "OK"
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New Size(554, 300)
        Me.Controls.Add(Me.grpBetong)
        Me.Controls.Add(Me.grpArmeringOk)
        Me.Controls.Add(Me.grpArmeringUk)
        Me.Controls.Add(Me.grpBygel)
        Me.Controls.Add(Me.btnBacka)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgBetong"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Material properties"
        Me.grpBetong.ResumeLayout(False)
        Me.grpBetong.PerformLayout()
        Me.grpArmeringOk.ResumeLayout(False)
        Me.grpArmeringOk.PerformLayout()
        Me.grpArmeringUk.ResumeLayout(False)
        Me.grpArmeringUk.PerformLayout()
        Me.grpBygel.ResumeLayout(False)
        Me.grpBygel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents grpBetong As GroupBox
    Friend WithEvents lblBetongklass As Label
    Friend WithEvents cmbBetongklass As ComboBox
    Friend WithEvents lblLivslangsklass As Label
    Friend WithEvents cmbLivslangsklass As ComboBox
    Friend WithEvents lblExponeringsklassOk As Label
    Friend WithEvents cmbExponeringsklassOk As ComboBox
    Friend WithEvents lblExponeringsklassUk As Label
    Friend WithEvents cmbExponeringsklassUk As ComboBox
    Friend WithEvents grpArmeringOk As GroupBox
    Friend WithEvents chkMedOk As CheckBox
    Friend WithEvents lblKvalitetOk As Label
    Friend WithEvents cmbKvalitetOk As ComboBox
    Friend WithEvents lblDiameterOk As Label
    Friend WithEvents edtDiameterOk As TextBox
    Friend WithEvents lblTackskiktOk As Label
    Friend WithEvents edtTackskiktOk As TextBox
    Friend WithEvents grpArmeringUk As GroupBox
    Friend WithEvents chkMedUk As CheckBox
    Friend WithEvents lblKvalitetUk As Label
    Friend WithEvents cmbKvalitetUk As ComboBox
    Friend WithEvents lblDiameterUk As Label
    Friend WithEvents edtDiameterUk As TextBox
    Friend WithEvents lblTackskiktUk As Label
    Friend WithEvents edtTackskiktUk As TextBox
    Friend WithEvents grpBygel As GroupBox
    Friend WithEvents chkMedByg As CheckBox
    Friend WithEvents lblKvalitetByg As Label
    Friend WithEvents cmbKvalitetByg As ComboBox
    Friend WithEvents lblDiameterByg As Label
    Friend WithEvents edtDiameterByg As TextBox
    Friend WithEvents lblTackskiktByg As Label
    Friend WithEvents edtTackskiktByg As TextBox
    Friend WithEvents btnBacka As Button
    Friend WithEvents OKButton As Button
End Class
