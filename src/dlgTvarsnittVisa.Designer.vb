<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgTvarsnittVisa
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
        Me.lblX = New System.Windows.Forms.Label()
        Me.pictSektion = New System.Windows.Forms.PictureBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblX.Location = New System.Drawing.Point(12, 12)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(300, 20)
        Me.lblX.Text = "x ="
        Me.pictSektion.Location = New System.Drawing.Point(12, 36)
        Me.pictSektion.Name = "pictSektion"
        Me.pictSektion.Size = New System.Drawing.Size(396, 340)
        Me.pictSektion.Anchor = CType(15, System.Windows.Forms.AnchorStyles)
        Me.pictSektion.BackColor = System.Drawing.Color.White
        Me.OKButton.Location = New System.Drawing.Point(318, 386)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Anchor = CType(10, System.Windows.Forms.AnchorStyles)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(420, 420)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.pictSektion)
        Me.Controls.Add(Me.OKButton)
        Me.CancelButton = Me.OKButton
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.ShowInTaskbar = False
        Me.Name = "dlgTvarsnittVisa"
        Me.Text = "Section"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend lblX As System.Windows.Forms.Label
    Friend WithEvents pictSektion As System.Windows.Forms.PictureBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
