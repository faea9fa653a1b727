<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgBetong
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
        Me.grpBetong = New System.Windows.Forms.GroupBox()
        Me.lblBetongklass = New System.Windows.Forms.Label()
        Me.cmbBetongklass = New System.Windows.Forms.ComboBox()
        Me.lblLivslangsklass = New System.Windows.Forms.Label()
        Me.cmbLivslangsklass = New System.Windows.Forms.ComboBox()
        Me.lblExponeringsklassOk = New System.Windows.Forms.Label()
        Me.cmbExponeringsklassOk = New System.Windows.Forms.ComboBox()
        Me.lblExponeringsklassUk = New System.Windows.Forms.Label()
        Me.cmbExponeringsklassUk = New System.Windows.Forms.ComboBox()
        Me.grpArmeringOk = New System.Windows.Forms.GroupBox()
        Me.chkMedOk = New System.Windows.Forms.CheckBox()
        Me.lblKvalitetOk = New System.Windows.Forms.Label()
        Me.cmbKvalitetOk = New System.Windows.Forms.ComboBox()
        Me.lblDiameterOk = New System.Windows.Forms.Label()
        Me.edtDiameterOk = New System.Windows.Forms.TextBox()
        Me.lblTackskiktOk = New System.Windows.Forms.Label()
        Me.edtTackskiktOk = New System.Windows.Forms.TextBox()
        Me.grpArmeringUk = New System.Windows.Forms.GroupBox()
        Me.chkMedUk = New System.Windows.Forms.CheckBox()
        Me.lblKvalitetUk = New System.Windows.Forms.Label()
        Me.cmbKvalitetUk = New System.Windows.Forms.ComboBox()
        Me.lblDiameterUk = New System.Windows.Forms.Label()
        Me.edtDiameterUk = New System.Windows.Forms.TextBox()
        Me.lblTackskiktUk = New System.Windows.Forms.Label()
        Me.edtTackskiktUk = New System.Windows.Forms.TextBox()
        Me.grpBygel = New System.Windows.Forms.GroupBox()
        Me.chkMedByg = New System.Windows.Forms.CheckBox()
        Me.lblKvalitetByg = New System.Windows.Forms.Label()
        Me.cmbKvalitetByg = New System.Windows.Forms.ComboBox()
        Me.lblDiameterByg = New System.Windows.Forms.Label()
        Me.edtDiameterByg = New System.Windows.Forms.TextBox()
        Me.lblTackskiktByg = New System.Windows.Forms.Label()
        Me.edtTackskiktByg = New System.Windows.Forms.TextBox()
        Me.btnBacka = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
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
        Me.grpBetong.Location = New System.Drawing.Point(12, 12)
        Me.grpBetong.Name = "grpBetong"
        Me.grpBetong.Size = New System.Drawing.Size(530, 86)
        Me.grpBetong.TabIndex = 0
        Me.grpBetong.Text = "Concrete"
        Me.grpBetong.TabStop = False
        Me.lblBetongklass.AutoSize = True
        Me.lblBetongklass.Location = New System.Drawing.Point(12, 24)
        Me.lblBetongklass.Name = "lblBetongklass"
        Me.lblBetongklass.Size = New System.Drawing.Size(120, 13)
        Me.lblBetongklass.TabIndex = 1
        Me.lblBetongklass.Text = "Concrete class"
        Me.cmbBetongklass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBetongklass.Location = New System.Drawing.Point(150, 20)
        Me.cmbBetongklass.Name = "cmbBetongklass"
        Me.cmbBetongklass.Size = New System.Drawing.Size(100, 21)
        Me.cmbBetongklass.TabIndex = 2
        Me.lblLivslangsklass.AutoSize = True
        Me.lblLivslangsklass.Location = New System.Drawing.Point(280, 24)
        Me.lblLivslangsklass.Name = "lblLivslangsklass"
        Me.lblLivslangsklass.Size = New System.Drawing.Size(110, 13)
        Me.lblLivslangsklass.TabIndex = 3
        Me.lblLivslangsklass.Text = "Life class"
        Me.cmbLivslangsklass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLivslangsklass.Location = New System.Drawing.Point(410, 20)
        Me.cmbLivslangsklass.Name = "cmbLivslangsklass"
        Me.cmbLivslangsklass.Size = New System.Drawing.Size(100, 21)
        Me.cmbLivslangsklass.TabIndex = 4
        Me.lblExponeringsklassOk.AutoSize = True
        Me.lblExponeringsklassOk.Location = New System.Drawing.Point(12, 54)
        Me.lblExponeringsklassOk.Name = "lblExponeringsklassOk"
        Me.lblExponeringsklassOk.Size = New System.Drawing.Size(130, 13)
        Me.lblExponeringsklassOk.TabIndex = 5
        Me.lblExponeringsklassOk.Text = "Exposure class top"
        Me.cmbExponeringsklassOk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExponeringsklassOk.Location = New System.Drawing.Point(150, 50)
        Me.cmbExponeringsklassOk.Name = "cmbExponeringsklassOk"
        Me.cmbExponeringsklassOk.Size = New System.Drawing.Size(100, 21)
        Me.cmbExponeringsklassOk.TabIndex = 6
        Me.lblExponeringsklassUk.AutoSize = True
        Me.lblExponeringsklassUk.Location = New System.Drawing.Point(280, 54)
        Me.lblExponeringsklassUk.Name = "lblExponeringsklassUk"
        Me.lblExponeringsklassUk.Size = New System.Drawing.Size(130, 13)
        Me.lblExponeringsklassUk.TabIndex = 7
        Me.lblExponeringsklassUk.Text = "Exposure class bottom"
        Me.cmbExponeringsklassUk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExponeringsklassUk.Location = New System.Drawing.Point(410, 50)
        Me.cmbExponeringsklassUk.Name = "cmbExponeringsklassUk"
        Me.cmbExponeringsklassUk.Size = New System.Drawing.Size(100, 21)
        Me.cmbExponeringsklassUk.TabIndex = 8
        Me.grpArmeringOk.Controls.Add(Me.chkMedOk)
        Me.grpArmeringOk.Controls.Add(Me.lblKvalitetOk)
        Me.grpArmeringOk.Controls.Add(Me.cmbKvalitetOk)
        Me.grpArmeringOk.Controls.Add(Me.lblDiameterOk)
        Me.grpArmeringOk.Controls.Add(Me.edtDiameterOk)
        Me.grpArmeringOk.Controls.Add(Me.lblTackskiktOk)
        Me.grpArmeringOk.Controls.Add(Me.edtTackskiktOk)
        Me.grpArmeringOk.Location = New System.Drawing.Point(12, 108)
        Me.grpArmeringOk.Name = "grpArmeringOk"
        Me.grpArmeringOk.Size = New System.Drawing.Size(170, 142)
        Me.grpArmeringOk.TabIndex = 9
        Me.grpArmeringOk.Text = "Top reinforcement"
        Me.grpArmeringOk.TabStop = False
        Me.chkMedOk.AutoSize = True
        Me.chkMedOk.Location = New System.Drawing.Point(12, 20)
        Me.chkMedOk.Name = "chkMedOk"
        Me.chkMedOk.Size = New System.Drawing.Size(100, 17)
        Me.chkMedOk.TabIndex = 10
        Me.chkMedOk.Text = "In use"
        Me.chkMedOk.UseVisualStyleBackColor = True
        Me.chkMedOk.Checked = True
        Me.chkMedOk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblKvalitetOk.AutoSize = True
        Me.lblKvalitetOk.Location = New System.Drawing.Point(12, 50)
        Me.lblKvalitetOk.Name = "lblKvalitetOk"
        Me.lblKvalitetOk.Size = New System.Drawing.Size(60, 13)
        Me.lblKvalitetOk.TabIndex = 11
        Me.lblKvalitetOk.Text = "Grade"
        Me.cmbKvalitetOk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKvalitetOk.Location = New System.Drawing.Point(88, 46)
        Me.cmbKvalitetOk.Name = "cmbKvalitetOk"
        Me.cmbKvalitetOk.Size = New System.Drawing.Size(72, 21)
        Me.cmbKvalitetOk.TabIndex = 12
        Me.lblDiameterOk.AutoSize = True
        Me.lblDiameterOk.Location = New System.Drawing.Point(12, 80)
        Me.lblDiameterOk.Name = "lblDiameterOk"
        Me.lblDiameterOk.Size = New System.Drawing.Size(60, 13)
        Me.lblDiameterOk.TabIndex = 13
        Me.lblDiameterOk.Text = "Ø (mm)"
        Me.edtDiameterOk.Location = New System.Drawing.Point(88, 76)
        Me.edtDiameterOk.Name = "edtDiameterOk"
        Me.edtDiameterOk.Size = New System.Drawing.Size(72, 20)
        Me.edtDiameterOk.TabIndex = 14
        Me.lblTackskiktOk.AutoSize = True
        Me.lblTackskiktOk.Location = New System.Drawing.Point(12, 110)
        Me.lblTackskiktOk.Name = "lblTackskiktOk"
        Me.lblTackskiktOk.Size = New System.Drawing.Size(65, 13)
        Me.lblTackskiktOk.TabIndex = 15
        Me.lblTackskiktOk.Text = "Cover (mm)"
        Me.edtTackskiktOk.Location = New System.Drawing.Point(88, 106)
        Me.edtTackskiktOk.Name = "edtTackskiktOk"
        Me.edtTackskiktOk.Size = New System.Drawing.Size(72, 20)
        Me.edtTackskiktOk.TabIndex = 16
        Me.grpArmeringUk.Controls.Add(Me.chkMedUk)
        Me.grpArmeringUk.Controls.Add(Me.lblKvalitetUk)
        Me.grpArmeringUk.Controls.Add(Me.cmbKvalitetUk)
        Me.grpArmeringUk.Controls.Add(Me.lblDiameterUk)
        Me.grpArmeringUk.Controls.Add(Me.edtDiameterUk)
        Me.grpArmeringUk.Controls.Add(Me.lblTackskiktUk)
        Me.grpArmeringUk.Controls.Add(Me.edtTackskiktUk)
        Me.grpArmeringUk.Location = New System.Drawing.Point(192, 108)
        Me.grpArmeringUk.Name = "grpArmeringUk"
        Me.grpArmeringUk.Size = New System.Drawing.Size(170, 142)
        Me.grpArmeringUk.TabIndex = 17
        Me.grpArmeringUk.Text = "Bottom reinforcement"
        Me.grpArmeringUk.TabStop = False
        Me.chkMedUk.AutoSize = True
        Me.chkMedUk.Location = New System.Drawing.Point(12, 20)
        Me.chkMedUk.Name = "chkMedUk"
        Me.chkMedUk.Size = New System.Drawing.Size(100, 17)
        Me.chkMedUk.TabIndex = 18
        Me.chkMedUk.Text = "In use"
        Me.chkMedUk.UseVisualStyleBackColor = True
        Me.chkMedUk.Checked = True
        Me.chkMedUk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblKvalitetUk.AutoSize = True
        Me.lblKvalitetUk.Location = New System.Drawing.Point(12, 50)
        Me.lblKvalitetUk.Name = "lblKvalitetUk"
        Me.lblKvalitetUk.Size = New System.Drawing.Size(60, 13)
        Me.lblKvalitetUk.TabIndex = 19
        Me.lblKvalitetUk.Text = "Grade"
        Me.cmbKvalitetUk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKvalitetUk.Location = New System.Drawing.Point(88, 46)
        Me.cmbKvalitetUk.Name = "cmbKvalitetUk"
        Me.cmbKvalitetUk.Size = New System.Drawing.Size(72, 21)
        Me.cmbKvalitetUk.TabIndex = 20
        Me.lblDiameterUk.AutoSize = True
        Me.lblDiameterUk.Location = New System.Drawing.Point(12, 80)
        Me.lblDiameterUk.Name = "lblDiameterUk"
        Me.lblDiameterUk.Size = New System.Drawing.Size(60, 13)
        Me.lblDiameterUk.TabIndex = 21
        Me.lblDiameterUk.Text = "Ø (mm)"
        Me.edtDiameterUk.Location = New System.Drawing.Point(88, 76)
        Me.edtDiameterUk.Name = "edtDiameterUk"
        Me.edtDiameterUk.Size = New System.Drawing.Size(72, 20)
        Me.edtDiameterUk.TabIndex = 22
        Me.lblTackskiktUk.AutoSize = True
        Me.lblTackskiktUk.Location = New System.Drawing.Point(12, 110)
        Me.lblTackskiktUk.Name = "lblTackskiktUk"
        Me.lblTackskiktUk.Size = New System.Drawing.Size(65, 13)
        Me.lblTackskiktUk.TabIndex = 23
        Me.lblTackskiktUk.Text = "Cover (mm)"
        Me.edtTackskiktUk.Location = New System.Drawing.Point(88, 106)
        Me.edtTackskiktUk.Name = "edtTackskiktUk"
        Me.edtTackskiktUk.Size = New System.Drawing.Size(72, 20)
        Me.edtTackskiktUk.TabIndex = 24
        Me.grpBygel.Controls.Add(Me.chkMedByg)
        Me.grpBygel.Controls.Add(Me.lblKvalitetByg)
        Me.grpBygel.Controls.Add(Me.cmbKvalitetByg)
        Me.grpBygel.Controls.Add(Me.lblDiameterByg)
        Me.grpBygel.Controls.Add(Me.edtDiameterByg)
        Me.grpBygel.Controls.Add(Me.lblTackskiktByg)
        Me.grpBygel.Controls.Add(Me.edtTackskiktByg)
        Me.grpBygel.Location = New System.Drawing.Point(372, 108)
        Me.grpBygel.Name = "grpBygel"
        Me.grpBygel.Size = New System.Drawing.Size(170, 142)
        Me.grpBygel.TabIndex = 25
        Me.grpBygel.Text = "Stirrups"
        Me.grpBygel.TabStop = False
        Me.chkMedByg.AutoSize = True
        Me.chkMedByg.Location = New System.Drawing.Point(12, 20)
        Me.chkMedByg.Name = "chkMedByg"
        Me.chkMedByg.Size = New System.Drawing.Size(100, 17)
        Me.chkMedByg.TabIndex = 26
        Me.chkMedByg.Text = "In use"
        Me.chkMedByg.UseVisualStyleBackColor = True
        Me.chkMedByg.Checked = True
        Me.chkMedByg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.lblKvalitetByg.AutoSize = True
        Me.lblKvalitetByg.Location = New System.Drawing.Point(12, 50)
        Me.lblKvalitetByg.Name = "lblKvalitetByg"
        Me.lblKvalitetByg.Size = New System.Drawing.Size(60, 13)
        Me.lblKvalitetByg.TabIndex = 27
        Me.lblKvalitetByg.Text = "Grade"
        Me.cmbKvalitetByg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKvalitetByg.Location = New System.Drawing.Point(88, 46)
        Me.cmbKvalitetByg.Name = "cmbKvalitetByg"
        Me.cmbKvalitetByg.Size = New System.Drawing.Size(72, 21)
        Me.cmbKvalitetByg.TabIndex = 28
        Me.lblDiameterByg.AutoSize = True
        Me.lblDiameterByg.Location = New System.Drawing.Point(12, 80)
        Me.lblDiameterByg.Name = "lblDiameterByg"
        Me.lblDiameterByg.Size = New System.Drawing.Size(60, 13)
        Me.lblDiameterByg.TabIndex = 29
        Me.lblDiameterByg.Text = "Ø (mm)"
        Me.edtDiameterByg.Location = New System.Drawing.Point(88, 76)
        Me.edtDiameterByg.Name = "edtDiameterByg"
        Me.edtDiameterByg.Size = New System.Drawing.Size(72, 20)
        Me.edtDiameterByg.TabIndex = 30
        Me.lblTackskiktByg.AutoSize = True
        Me.lblTackskiktByg.Location = New System.Drawing.Point(12, 110)
        Me.lblTackskiktByg.Name = "lblTackskiktByg"
        Me.lblTackskiktByg.Size = New System.Drawing.Size(65, 13)
        Me.lblTackskiktByg.TabIndex = 31
        Me.lblTackskiktByg.Text = "Cover (mm)"
        Me.edtTackskiktByg.Location = New System.Drawing.Point(88, 106)
        Me.edtTackskiktByg.Name = "edtTackskiktByg"
        Me.edtTackskiktByg.Size = New System.Drawing.Size(72, 20)
        Me.edtTackskiktByg.TabIndex = 32
        Me.btnBacka.Location = New System.Drawing.Point(376, 262)
        Me.btnBacka.Name = "btnBacka"
        Me.btnBacka.Size = New System.Drawing.Size(80, 26)
        Me.btnBacka.TabIndex = 33
        Me.btnBacka.Text = "< Back"
        Me.btnBacka.UseVisualStyleBackColor = True
        Me.OKButton.Location = New System.Drawing.Point(462, 262)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(80, 26)
        Me.OKButton.TabIndex = 34
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(554, 300)
        Me.Controls.Add(Me.grpBetong)
        Me.Controls.Add(Me.grpArmeringOk)
        Me.Controls.Add(Me.grpArmeringUk)
        Me.Controls.Add(Me.grpBygel)
        Me.Controls.Add(Me.btnBacka)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgBetong"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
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

    Friend WithEvents grpBetong As System.Windows.Forms.GroupBox
    Friend WithEvents lblBetongklass As System.Windows.Forms.Label
    Friend WithEvents cmbBetongklass As System.Windows.Forms.ComboBox
    Friend WithEvents lblLivslangsklass As System.Windows.Forms.Label
    Friend WithEvents cmbLivslangsklass As System.Windows.Forms.ComboBox
    Friend WithEvents lblExponeringsklassOk As System.Windows.Forms.Label
    Friend WithEvents cmbExponeringsklassOk As System.Windows.Forms.ComboBox
    Friend WithEvents lblExponeringsklassUk As System.Windows.Forms.Label
    Friend WithEvents cmbExponeringsklassUk As System.Windows.Forms.ComboBox
    Friend WithEvents grpArmeringOk As System.Windows.Forms.GroupBox
    Friend WithEvents chkMedOk As System.Windows.Forms.CheckBox
    Friend WithEvents lblKvalitetOk As System.Windows.Forms.Label
    Friend WithEvents cmbKvalitetOk As System.Windows.Forms.ComboBox
    Friend WithEvents lblDiameterOk As System.Windows.Forms.Label
    Friend WithEvents edtDiameterOk As System.Windows.Forms.TextBox
    Friend WithEvents lblTackskiktOk As System.Windows.Forms.Label
    Friend WithEvents edtTackskiktOk As System.Windows.Forms.TextBox
    Friend WithEvents grpArmeringUk As System.Windows.Forms.GroupBox
    Friend WithEvents chkMedUk As System.Windows.Forms.CheckBox
    Friend WithEvents lblKvalitetUk As System.Windows.Forms.Label
    Friend WithEvents cmbKvalitetUk As System.Windows.Forms.ComboBox
    Friend WithEvents lblDiameterUk As System.Windows.Forms.Label
    Friend WithEvents edtDiameterUk As System.Windows.Forms.TextBox
    Friend WithEvents lblTackskiktUk As System.Windows.Forms.Label
    Friend WithEvents edtTackskiktUk As System.Windows.Forms.TextBox
    Friend WithEvents grpBygel As System.Windows.Forms.GroupBox
    Friend WithEvents chkMedByg As System.Windows.Forms.CheckBox
    Friend WithEvents lblKvalitetByg As System.Windows.Forms.Label
    Friend WithEvents cmbKvalitetByg As System.Windows.Forms.ComboBox
    Friend WithEvents lblDiameterByg As System.Windows.Forms.Label
    Friend WithEvents edtDiameterByg As System.Windows.Forms.TextBox
    Friend WithEvents lblTackskiktByg As System.Windows.Forms.Label
    Friend WithEvents edtTackskiktByg As System.Windows.Forms.TextBox
    Friend WithEvents btnBacka As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
