<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgShowAsCalc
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
        Me.rbBojning = New System.Windows.Forms.RadioButton()
        Me.rbSkjuv = New System.Windows.Forms.RadioButton()
        Me.chkULSmax = New System.Windows.Forms.CheckBox()
        Me.chkULSmin = New System.Windows.Forms.CheckBox()
        Me.chkSLSmax = New System.Windows.Forms.CheckBox()
        Me.chkSLSmin = New System.Windows.Forms.CheckBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.rbBojning.Location = New System.Drawing.Point(12, 12)
        Me.rbBojning.Name = "rbBojning"
        Me.rbBojning.Size = New System.Drawing.Size(110, 22)
        Me.rbBojning.Text = "Bending"
        Me.rbSkjuv.Location = New System.Drawing.Point(130, 12)
        Me.rbSkjuv.Name = "rbSkjuv"
        Me.rbSkjuv.Size = New System.Drawing.Size(110, 22)
        Me.rbSkjuv.Text = "Shear"
        Me.chkULSmax.Location = New System.Drawing.Point(24, 44)
        Me.chkULSmax.Name = "chkULSmax"
        Me.chkULSmax.Size = New System.Drawing.Size(200, 22)
        Me.chkULSmax.Text = "ULS max"
        Me.chkULSmin.Location = New System.Drawing.Point(24, 70)
        Me.chkULSmin.Name = "chkULSmin"
        Me.chkULSmin.Size = New System.Drawing.Size(200, 22)
        Me.chkULSmin.Text = "ULS min"
        Me.chkSLSmax.Location = New System.Drawing.Point(24, 96)
        Me.chkSLSmax.Name = "chkSLSmax"
        Me.chkSLSmax.Size = New System.Drawing.Size(200, 22)
        Me.chkSLSmax.Text = "SLS crack width max"
        Me.chkSLSmin.Location = New System.Drawing.Point(24, 122)
        Me.chkSLSmin.Name = "chkSLSmin"
        Me.chkSLSmin.Size = New System.Drawing.Size(200, 22)
        Me.chkSLSmin.Text = "SLS crack width min"
        Me.OKButton.Location = New System.Drawing.Point(158, 190)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(260, 230)
        Me.Controls.Add(Me.rbBojning)
        Me.Controls.Add(Me.rbSkjuv)
        Me.Controls.Add(Me.chkULSmax)
        Me.Controls.Add(Me.chkULSmin)
        Me.Controls.Add(Me.chkSLSmax)
        Me.Controls.Add(Me.chkSLSmin)
        Me.Controls.Add(Me.OKButton)
        Me.CancelButton = Me.OKButton
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgShowAsCalc"
        Me.Text = "Show reinforcement"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents rbBojning As System.Windows.Forms.RadioButton
    Friend WithEvents rbSkjuv As System.Windows.Forms.RadioButton
    Friend WithEvents chkULSmax As System.Windows.Forms.CheckBox
    Friend WithEvents chkULSmin As System.Windows.Forms.CheckBox
    Friend WithEvents chkSLSmax As System.Windows.Forms.CheckBox
    Friend WithEvents chkSLSmin As System.Windows.Forms.CheckBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
