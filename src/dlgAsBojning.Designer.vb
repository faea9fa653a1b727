<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgAsBojning
    Inherits Form

    Private Sub InitializeComponent()
        Me.lstJarn = New ListBox()
        Me.btnNy = New Button()
        Me.btnAndra = New Button()
        Me.btnTaBort = New Button()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.lstJarn.Location = New Point(12, 12)
        Me.lstJarn.Name = "lstJarn"
        Me.lstJarn.Size = New Size(420, 250)
        Me.lstJarn.IntegralHeight = False
        Me.btnNy.Location = New Point(444, 12)
        Me.btnNy.Name = "btnNy"
        Me.btnNy.Size = New Size(104, 26)
        Me.btnNy.Text = "Add..."
        Me.btnAndra.Location = New Point(444, 44)
        Me.btnAndra.Name = "btnAndra"
        Me.btnAndra.Size = New Size(104, 26)
        Me.btnAndra.Text = "Change..."
        Me.btnTaBort.Location = New Point(444, 76)
        Me.btnTaBort.Name = "btnTaBort"
        Me.btnTaBort.Size = New Size(104, 26)
        Me.btnTaBort.Text = "Remove"
        Me.OKButton.Location = New Point(458, 244)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = DialogResult.Cancel
        Me.AutoScaleMode = AutoScaleMode.None
        Me.ClientSize = New Size(560, 280)
        Me.Controls.Add(Me.lstJarn)
        Me.Controls.Add(Me.btnNy)
        Me.Controls.Add(Me.btnAndra)
        Me.Controls.Add(Me.btnTaBort)
        Me.Controls.Add(Me.OKButton)
        Me.CancelButton = Me.OKButton
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgAsBojning"
        Me.Text = "Bending reinforcement (curtailment)"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lstJarn As ListBox
    Friend WithEvents btnNy As Button
    Friend WithEvents btnAndra As Button
    Friend WithEvents btnTaBort As Button
    Friend WithEvents OKButton As Button
End Class
