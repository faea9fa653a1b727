<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgGenAsBojning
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
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnGenerera = New System.Windows.Forms.Button()
        Me.btnAvbryt = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblInfo.Location = New System.Drawing.Point(12, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(376, 52)
        Me.lblInfo.Text = "Bars are chosen from the required bending curves of the current line, with the grade and diameter of Material properties and the bars per layer of Rebar layers. The present bars are replaced."
        Me.btnGenerera.Location = New System.Drawing.Point(192, 72)
        Me.btnGenerera.Name = "btnGenerera"
        Me.btnGenerera.Size = New System.Drawing.Size(96, 26)
        Me.btnGenerera.Text = "Generate"
        Me.btnAvbryt.Location = New System.Drawing.Point(296, 72)
        Me.btnAvbryt.Name = "btnAvbryt"
        Me.btnAvbryt.Size = New System.Drawing.Size(92, 26)
        Me.btnAvbryt.Text = "Cancel"
        Me.btnAvbryt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(400, 110)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnGenerera)
        Me.Controls.Add(Me.btnAvbryt)
        Me.AcceptButton = Me.btnGenerera
        Me.CancelButton = Me.btnAvbryt
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgGenAsBojning"
        Me.Text = "Generate rebars"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnGenerera As System.Windows.Forms.Button
    Friend WithEvents btnAvbryt As System.Windows.Forms.Button
End Class
