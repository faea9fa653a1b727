<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgArende
    Inherits Form

    Private Sub InitializeComponent()
        Me.lblRubrik = New Label()
        Me.txtInfo = New TextBox()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.lblRubrik.AutoSize = True
        Me.lblRubrik.Location = New Point(12, 12)
        Me.lblRubrik.Name = "lblRubrik"
        Me.lblRubrik.Text = "Please include this information when you ask for support:"
        Me.txtInfo.Location = New Point(12, 34)
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.ScrollBars = ScrollBars.Vertical
        Me.txtInfo.Size = New Size(456, 120)
        Me.txtInfo.TabIndex = 0
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.OKButton.Location = New Point(393, 164)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(75, 23)
        Me.OKButton.TabIndex = 1
        Me.OKButton.Text = "Close"
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New Size(480, 199)
        Me.Controls.Add(Me.lblRubrik)
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgArende"
        Me.ShowInTaskbar = False
        Me.Text = "Support"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblRubrik As Label
    Friend WithEvents txtInfo As TextBox
    Friend WithEvents OKButton As Button
End Class
