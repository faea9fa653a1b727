<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgInstKlassning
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgInstKlassning))
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.Frame9 = New System.Windows.Forms.GroupBox()
        Me.chkVisaB = New System.Windows.Forms.CheckBox()
        Me.chkVisaA = New System.Windows.Forms.CheckBox()
        Me.Frame8 = New System.Windows.Forms.GroupBox()
        Me.edtBnew = New System.Windows.Forms.TextBox()
        Me.edtAnew = New System.Windows.Forms.TextBox()
        Me.Frame7 = New System.Windows.Forms.GroupBox()
        Me.lblBref = New System.Windows.Forms.Label()
        Me.lblAref = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.listVisaLinjer = New System.Windows.Forms.ListBox()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.Frame6 = New System.Windows.Forms.GroupBox()
        Me.chkBrottMedel = New System.Windows.Forms.CheckBox()
        Me.chkBrottLinjer = New System.Windows.Forms.CheckBox()
        Me.chkBrottMax = New System.Windows.Forms.CheckBox()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.chkForskjutnaMax = New System.Windows.Forms.CheckBox()
        Me.chkForskjutnaLinjer = New System.Windows.Forms.CheckBox()
        Me.chkForskjutnaMedel = New System.Windows.Forms.CheckBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkTackKurvor = New System.Windows.Forms.CheckBox()
        Me.btnVisa = New System.Windows.Forms.Button()
        Me.Frame3.SuspendLayout()
        Me.Frame9.SuspendLayout()
        Me.Frame8.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Frame9)
        Me.Frame3.Controls.Add(Me.Frame8)
        Me.Frame3.Controls.Add(Me.Frame7)
        Me.Frame3.Controls.Add(Me.Label2)
        Me.Frame3.Controls.Add(Me.Label1)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Frame3, "Frame3")
        Me.Frame3.Name = "Frame3"
        Me.Frame3.TabStop = False
        '
        'Frame9
        '
        Me.Frame9.BackColor = System.Drawing.SystemColors.Control
        Me.Frame9.Controls.Add(Me.chkVisaB)
        Me.Frame9.Controls.Add(Me.chkVisaA)
        Me.Frame9.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Frame9, "Frame9")
        Me.Frame9.Name = "Frame9"
        Me.Frame9.TabStop = False
        '
        'chkVisaB
        '
        Me.chkVisaB.BackColor = System.Drawing.SystemColors.Control
        Me.chkVisaB.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkVisaB, "chkVisaB")
        Me.chkVisaB.Name = "chkVisaB"
        Me.chkVisaB.UseVisualStyleBackColor = True
        '
        'chkVisaA
        '
        Me.chkVisaA.BackColor = System.Drawing.SystemColors.Control
        Me.chkVisaA.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkVisaA, "chkVisaA")
        Me.chkVisaA.Name = "chkVisaA"
        Me.chkVisaA.UseVisualStyleBackColor = True
        '
        'Frame8
        '
        Me.Frame8.BackColor = System.Drawing.SystemColors.Control
        Me.Frame8.Controls.Add(Me.edtBnew)
        Me.Frame8.Controls.Add(Me.edtAnew)
        Me.Frame8.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Frame8, "Frame8")
        Me.Frame8.Name = "Frame8"
        Me.Frame8.TabStop = False
        '
        'edtBnew
        '
        Me.edtBnew.BackColor = System.Drawing.SystemColors.Window
        Me.edtBnew.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.edtBnew, "edtBnew")
        Me.edtBnew.Name = "edtBnew"
        '
        'edtAnew
        '
        Me.edtAnew.BackColor = System.Drawing.SystemColors.Window
        Me.edtAnew.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.edtAnew, "edtAnew")
        Me.edtAnew.Name = "edtAnew"
        '
        'Frame7
        '
        Me.Frame7.BackColor = System.Drawing.SystemColors.Control
        Me.Frame7.Controls.Add(Me.lblBref)
        Me.Frame7.Controls.Add(Me.lblAref)
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Frame7, "Frame7")
        Me.Frame7.Name = "Frame7"
        Me.Frame7.TabStop = False
        '
        'lblBref
        '
        Me.lblBref.BackColor = System.Drawing.SystemColors.Control
        Me.lblBref.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBref.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblBref, "lblBref")
        Me.lblBref.Name = "lblBref"
        '
        'lblAref
        '
        Me.lblAref.BackColor = System.Drawing.SystemColors.Control
        Me.lblAref.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAref.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblAref, "lblAref")
        Me.lblAref.Name = "lblAref"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.OKButton, "OKButton")
        Me.OKButton.Name = "OKButton"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.listVisaLinjer)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Frame2, "Frame2")
        Me.Frame2.Name = "Frame2"
        Me.Frame2.TabStop = False
        '
        'listVisaLinjer
        '
        Me.listVisaLinjer.BackColor = System.Drawing.SystemColors.Window
        Me.listVisaLinjer.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.listVisaLinjer, "listVisaLinjer")
        Me.listVisaLinjer.Name = "listVisaLinjer"
        Me.listVisaLinjer.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.Frame6)
        Me.Frame5.Controls.Add(Me.Frame4)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Frame5, "Frame5")
        Me.Frame5.Name = "Frame5"
        Me.Frame5.TabStop = False
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.SystemColors.Control
        Me.Frame6.Controls.Add(Me.chkBrottMedel)
        Me.Frame6.Controls.Add(Me.chkBrottLinjer)
        Me.Frame6.Controls.Add(Me.chkBrottMax)
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Frame6, "Frame6")
        Me.Frame6.Name = "Frame6"
        Me.Frame6.TabStop = False
        '
        'chkBrottMedel
        '
        Me.chkBrottMedel.BackColor = System.Drawing.SystemColors.Control
        Me.chkBrottMedel.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkBrottMedel, "chkBrottMedel")
        Me.chkBrottMedel.Name = "chkBrottMedel"
        Me.chkBrottMedel.UseVisualStyleBackColor = True
        '
        'chkBrottLinjer
        '
        Me.chkBrottLinjer.BackColor = System.Drawing.SystemColors.Control
        Me.chkBrottLinjer.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkBrottLinjer, "chkBrottLinjer")
        Me.chkBrottLinjer.Name = "chkBrottLinjer"
        Me.chkBrottLinjer.UseVisualStyleBackColor = True
        '
        'chkBrottMax
        '
        Me.chkBrottMax.BackColor = System.Drawing.SystemColors.Control
        Me.chkBrottMax.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkBrottMax, "chkBrottMax")
        Me.chkBrottMax.Name = "chkBrottMax"
        Me.chkBrottMax.UseVisualStyleBackColor = True
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.chkForskjutnaMax)
        Me.Frame4.Controls.Add(Me.chkForskjutnaLinjer)
        Me.Frame4.Controls.Add(Me.chkForskjutnaMedel)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Frame4, "Frame4")
        Me.Frame4.Name = "Frame4"
        Me.Frame4.TabStop = False
        '
        'chkForskjutnaMax
        '
        Me.chkForskjutnaMax.BackColor = System.Drawing.SystemColors.Control
        Me.chkForskjutnaMax.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkForskjutnaMax, "chkForskjutnaMax")
        Me.chkForskjutnaMax.Name = "chkForskjutnaMax"
        Me.chkForskjutnaMax.UseVisualStyleBackColor = True
        '
        'chkForskjutnaLinjer
        '
        Me.chkForskjutnaLinjer.BackColor = System.Drawing.SystemColors.Control
        Me.chkForskjutnaLinjer.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkForskjutnaLinjer, "chkForskjutnaLinjer")
        Me.chkForskjutnaLinjer.Name = "chkForskjutnaLinjer"
        Me.chkForskjutnaLinjer.UseVisualStyleBackColor = True
        '
        'chkForskjutnaMedel
        '
        Me.chkForskjutnaMedel.BackColor = System.Drawing.SystemColors.Control
        Me.chkForskjutnaMedel.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkForskjutnaMedel, "chkForskjutnaMedel")
        Me.chkForskjutnaMedel.Name = "chkForskjutnaMedel"
        Me.chkForskjutnaMedel.UseVisualStyleBackColor = True
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.chkTackKurvor)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Frame1, "Frame1")
        Me.Frame1.Name = "Frame1"
        Me.Frame1.TabStop = False
        '
        'chkTackKurvor
        '
        Me.chkTackKurvor.BackColor = System.Drawing.SystemColors.Control
        Me.chkTackKurvor.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkTackKurvor, "chkTackKurvor")
        Me.chkTackKurvor.Name = "chkTackKurvor"
        Me.chkTackKurvor.UseVisualStyleBackColor = True
        '
        'btnVisa
        '
        Me.btnVisa.BackColor = System.Drawing.SystemColors.Control
        Me.btnVisa.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.btnVisa, "btnVisa")
        Me.btnVisa.Name = "btnVisa"
        Me.btnVisa.UseVisualStyleBackColor = True
        '
        'dlgInstKlassning
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.OKButton
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btnVisa)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgInstKlassning"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Frame3.ResumeLayout(False)
        Me.Frame9.ResumeLayout(False)
        Me.Frame8.ResumeLayout(False)
        Me.Frame8.PerformLayout()
        Me.Frame7.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame6.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents Frame9 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVisaB As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisaA As System.Windows.Forms.CheckBox
    Friend WithEvents Frame8 As System.Windows.Forms.GroupBox
    Friend WithEvents edtBnew As System.Windows.Forms.TextBox
    Friend WithEvents edtAnew As System.Windows.Forms.TextBox
    Friend WithEvents Frame7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblBref As System.Windows.Forms.Label
    Friend WithEvents lblAref As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents listVisaLinjer As System.Windows.Forms.ListBox
    Friend WithEvents Frame5 As System.Windows.Forms.GroupBox
    Friend WithEvents Frame6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkBrottMedel As System.Windows.Forms.CheckBox
    Friend WithEvents chkBrottLinjer As System.Windows.Forms.CheckBox
    Friend WithEvents chkBrottMax As System.Windows.Forms.CheckBox
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkForskjutnaMax As System.Windows.Forms.CheckBox
    Friend WithEvents chkForskjutnaLinjer As System.Windows.Forms.CheckBox
    Friend WithEvents chkForskjutnaMedel As System.Windows.Forms.CheckBox
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTackKurvor As System.Windows.Forms.CheckBox
    Friend WithEvents btnVisa As System.Windows.Forms.Button
End Class
