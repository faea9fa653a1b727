<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgTvarsnittVisa
    Inherits Form

    Private Sub InitializeComponent()
        Me.lblX = New Label()
        Me.pictSektion = New PictureBox()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.lblX.Location = New Point(12, 12)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New Size(300, 20)
        Me.lblX.Text = "x ="
        Me.pictSektion.Location = New Point(12, 36)
        Me.pictSektion.Name = "pictSektion"
        Me.pictSektion.Size = New Size(396, 340)
        Me.pictSektion.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.pictSektion.BackColor = Color.White
        Me.OKButton.Location = New Point(318, 386)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.OKButton.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.AutoScaleMode = AutoScaleMode.None
        Me.ClientSize = New Size(420, 420)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.pictSektion)
        Me.Controls.Add(Me.OKButton)
        Me.CancelButton = Me.OKButton
        Me.MinimumSize = New Size(300, 300)
        Me.ShowInTaskbar = False
        Me.Name = "dlgTvarsnittVisa"
        Me.Text = "Section"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend lblX As Label
    Friend WithEvents pictSektion As PictureBox
    Friend WithEvents OKButton As Button
End Class
