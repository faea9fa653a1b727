<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgInstAsDiagram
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

    Friend WithEvents btnVisa As System.Windows.Forms.Button
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowAso As System.Windows.Forms.CheckBox
    Friend WithEvents chkTackKurvor As System.Windows.Forms.CheckBox
    Friend WithEvents Frame5 As System.Windows.Forms.GroupBox
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkULSBendingActingCurves As System.Windows.Forms.CheckBox
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSLSBendingCurves As System.Windows.Forms.CheckBox
    Friend WithEvents Frame6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkULSBendingCurves As System.Windows.Forms.CheckBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgInstAsDiagram))
        Me.btnVisa = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkShowAso = New System.Windows.Forms.CheckBox()
        Me.chkTackKurvor = New System.Windows.Forms.CheckBox()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.chkULSBendingActingCurves = New System.Windows.Forms.CheckBox()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.chkSLSBendingCurves = New System.Windows.Forms.CheckBox()
        Me.Frame6 = New System.Windows.Forms.GroupBox()
        Me.chkULSBendingCurves = New System.Windows.Forms.CheckBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.Frame1.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnVisa
        '
        resources.ApplyResources(Me.btnVisa, "btnVisa")
        Me.btnVisa.BackColor = System.Drawing.SystemColors.Control
        Me.btnVisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnVisa.Name = "btnVisa"
        Me.btnVisa.UseVisualStyleBackColor = True
        '
        'Frame1
        '
        resources.ApplyResources(Me.Frame1, "Frame1")
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.chkShowAso)
        Me.Frame1.Controls.Add(Me.chkTackKurvor)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Name = "Frame1"
        Me.Frame1.TabStop = False
        '
        'chkShowAso
        '
        resources.ApplyResources(Me.chkShowAso, "chkShowAso")
        Me.chkShowAso.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowAso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowAso.Name = "chkShowAso"
        Me.chkShowAso.UseVisualStyleBackColor = True
        '
        'chkTackKurvor
        '
        resources.ApplyResources(Me.chkTackKurvor, "chkTackKurvor")
        Me.chkTackKurvor.BackColor = System.Drawing.SystemColors.Control
        Me.chkTackKurvor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTackKurvor.Name = "chkTackKurvor"
        Me.chkTackKurvor.UseVisualStyleBackColor = True
        '
        'Frame5
        '
        resources.ApplyResources(Me.Frame5, "Frame5")
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.Frame4)
        Me.Frame5.Controls.Add(Me.Frame3)
        Me.Frame5.Controls.Add(Me.Frame6)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Name = "Frame5"
        Me.Frame5.TabStop = False
        '
        'Frame4
        '
        resources.ApplyResources(Me.Frame4, "Frame4")
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.chkULSBendingActingCurves)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Name = "Frame4"
        Me.Frame4.TabStop = False
        '
        'chkULSBendingActingCurves
        '
        resources.ApplyResources(Me.chkULSBendingActingCurves, "chkULSBendingActingCurves")
        Me.chkULSBendingActingCurves.BackColor = System.Drawing.SystemColors.Control
        Me.chkULSBendingActingCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkULSBendingActingCurves.Name = "chkULSBendingActingCurves"
        Me.chkULSBendingActingCurves.UseVisualStyleBackColor = True
        '
        'Frame3
        '
        resources.ApplyResources(Me.Frame3, "Frame3")
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.chkSLSBendingCurves)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Name = "Frame3"
        Me.Frame3.TabStop = False
        '
        'chkSLSBendingCurves
        '
        resources.ApplyResources(Me.chkSLSBendingCurves, "chkSLSBendingCurves")
        Me.chkSLSBendingCurves.BackColor = System.Drawing.SystemColors.Control
        Me.chkSLSBendingCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSLSBendingCurves.Name = "chkSLSBendingCurves"
        Me.chkSLSBendingCurves.UseVisualStyleBackColor = True
        '
        'Frame6
        '
        resources.ApplyResources(Me.Frame6, "Frame6")
        Me.Frame6.BackColor = System.Drawing.SystemColors.Control
        Me.Frame6.Controls.Add(Me.chkULSBendingCurves)
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Name = "Frame6"
        Me.Frame6.TabStop = False
        '
        'chkULSBendingCurves
        '
        resources.ApplyResources(Me.chkULSBendingCurves, "chkULSBendingCurves")
        Me.chkULSBendingCurves.BackColor = System.Drawing.SystemColors.Control
        Me.chkULSBendingCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkULSBendingCurves.Name = "chkULSBendingCurves"
        Me.chkULSBendingCurves.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        resources.ApplyResources(Me.OKButton, "OKButton")
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Name = "OKButton"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'dlgInstAsDiagram
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.OKButton
        Me.Controls.Add(Me.btnVisa)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.OKButton)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgInstAsDiagram"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Frame1.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
