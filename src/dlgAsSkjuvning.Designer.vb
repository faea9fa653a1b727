<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAsSkjuvning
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
        Me.lstZoner = New System.Windows.Forms.ListBox()
        Me.btnNy = New System.Windows.Forms.Button()
        Me.btnAndra = New System.Windows.Forms.Button()
        Me.btnTaBort = New System.Windows.Forms.Button()
        Me.btnLasCsv = New System.Windows.Forms.Button()
        Me.chkGeDelning = New System.Windows.Forms.CheckBox()
        Me.chkGeCotTeta = New System.Windows.Forms.CheckBox()
        Me.lblCsv = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lstZoner.Location = New System.Drawing.Point(12, 12)
        Me.lstZoner.Name = "lstZoner"
        Me.lstZoner.Size = New System.Drawing.Size(420, 220)
        Me.lstZoner.IntegralHeight = False
        Me.btnNy.Location = New System.Drawing.Point(444, 12)
        Me.btnNy.Name = "btnNy"
        Me.btnNy.Size = New System.Drawing.Size(104, 26)
        Me.btnNy.Text = "Add..."
        Me.btnAndra.Location = New System.Drawing.Point(444, 44)
        Me.btnAndra.Name = "btnAndra"
        Me.btnAndra.Size = New System.Drawing.Size(104, 26)
        Me.btnAndra.Text = "Change..."
        Me.btnTaBort.Location = New System.Drawing.Point(444, 76)
        Me.btnTaBort.Name = "btnTaBort"
        Me.btnTaBort.Size = New System.Drawing.Size(104, 26)
        Me.btnTaBort.Text = "Remove"
        Me.btnLasCsv.Location = New System.Drawing.Point(444, 124)
        Me.btnLasCsv.Name = "btnLasCsv"
        Me.btnLasCsv.Size = New System.Drawing.Size(104, 26)
        Me.btnLasCsv.Text = "Read CSV..."
        Me.chkGeDelning.Location = New System.Drawing.Point(12, 240)
        Me.chkGeDelning.Name = "chkGeDelning"
        Me.chkGeDelning.Size = New System.Drawing.Size(260, 22)
        Me.chkGeDelning.Text = "Give spacing (else area Asw)"
        Me.chkGeCotTeta.Location = New System.Drawing.Point(280, 240)
        Me.chkGeCotTeta.Name = "chkGeCotTeta"
        Me.chkGeCotTeta.Size = New System.Drawing.Size(200, 22)
        Me.chkGeCotTeta.Text = "Give cot θ (else θ)"
        Me.lblCsv.Location = New System.Drawing.Point(12, 270)
        Me.lblCsv.Name = "lblCsv"
        Me.lblCsv.Size = New System.Drawing.Size(536, 20)
        Me.lblCsv.Text = "CSV columns: xStart;xSlut;Area (m²/m);Diam (m);Beta;Teta (°);AntalSkar"
        Me.OKButton.Location = New System.Drawing.Point(458, 296)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(560, 330)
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgAsSkjuvning"
        Me.Text = "Provided shear reinforcement"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lstZoner As System.Windows.Forms.ListBox
    Friend WithEvents btnNy As System.Windows.Forms.Button
    Friend WithEvents btnAndra As System.Windows.Forms.Button
    Friend WithEvents btnTaBort As System.Windows.Forms.Button
    Friend WithEvents btnLasCsv As System.Windows.Forms.Button
    Friend WithEvents chkGeDelning As System.Windows.Forms.CheckBox
    Friend WithEvents chkGeCotTeta As System.Windows.Forms.CheckBox
    Friend lblCsv As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
