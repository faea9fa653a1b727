<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgInstAsvDiagram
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
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents Frame5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSkjuvLinjer As System.Windows.Forms.CheckBox
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSkjuvTackKurva As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgInstAsvDiagram))
        Me.btnVisa = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.chkSkjuvLinjer = New System.Windows.Forms.CheckBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkSkjuvTackKurva = New System.Windows.Forms.CheckBox()
        Me.Frame5.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnVisa
        '
        resources.ApplyResources(Me.btnVisa, "btnVisa")
        Me.btnVisa.BackColor = System.Drawing.SystemColors.Control
        Me.btnVisa.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnVisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnVisa.Name = "btnVisa"
        Me.btnVisa.UseVisualStyleBackColor = True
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
        'Frame5
        '
        resources.ApplyResources(Me.Frame5, "Frame5")
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.chkSkjuvLinjer)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Name = "Frame5"
        Me.Frame5.TabStop = False
        '
        'chkSkjuvLinjer
        '
        resources.ApplyResources(Me.chkSkjuvLinjer, "chkSkjuvLinjer")
        Me.chkSkjuvLinjer.BackColor = System.Drawing.SystemColors.Control
        Me.chkSkjuvLinjer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkjuvLinjer.Name = "chkSkjuvLinjer"
        Me.chkSkjuvLinjer.UseVisualStyleBackColor = True
        '
        'Frame1
        '
        resources.ApplyResources(Me.Frame1, "Frame1")
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.chkSkjuvTackKurva)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Name = "Frame1"
        Me.Frame1.TabStop = False
        '
        'chkSkjuvTackKurva
        '
        resources.ApplyResources(Me.chkSkjuvTackKurva, "chkSkjuvTackKurva")
        Me.chkSkjuvTackKurva.BackColor = System.Drawing.SystemColors.Control
        Me.chkSkjuvTackKurva.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkjuvTackKurva.Name = "chkSkjuvTackKurva"
        Me.chkSkjuvTackKurva.UseVisualStyleBackColor = True
        '
        'dlgInstAsvDiagram
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.OKButton
        Me.Controls.Add(Me.btnVisa)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.Frame1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgInstAsvDiagram"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Frame5.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
