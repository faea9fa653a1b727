<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgGenAsBojning
    Inherits Form

    Private Sub InitializeComponent()
        Me.lblInfo = New Label()
        Me.btnGenerera = New Button()
        Me.btnAvbryt = New Button()
        Me.SuspendLayout()
        Me.lblInfo.Location = New Point(12, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New Size(376, 52)
        Me.lblInfo.Text = "Bars are chosen from the required bending curves of the current line, with the grade and diameter of Material properties and the bars per layer of Rebar layers. The present bars are replaced."
        Me.btnGenerera.Location = New Point(192, 72)
        Me.btnGenerera.Name = "btnGenerera"
        Me.btnGenerera.Size = New Size(96, 26)
        Me.btnGenerera.Text = "Generate"
        Me.btnAvbryt.Location = New Point(296, 72)
        Me.btnAvbryt.Name = "btnAvbryt"
        Me.btnAvbryt.Size = New Size(92, 26)
        Me.btnAvbryt.Text = "Cancel"
        Me.btnAvbryt.DialogResult = DialogResult.Cancel
        Me.AutoScaleMode = AutoScaleMode.None
        Me.ClientSize = New Size(400, 110)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnGenerera)
        Me.Controls.Add(Me.btnAvbryt)
        Me.AcceptButton = Me.btnGenerera
        Me.CancelButton = Me.btnAvbryt
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgGenAsBojning"
        Me.Text = "Generate rebars"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend lblInfo As Label
    Friend WithEvents btnGenerera As Button
    Friend WithEvents btnAvbryt As Button
End Class
