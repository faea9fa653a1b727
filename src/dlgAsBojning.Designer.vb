<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAsBojning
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
        Me.lstJarn = New System.Windows.Forms.ListBox()
        Me.btnNy = New System.Windows.Forms.Button()
        Me.btnAndra = New System.Windows.Forms.Button()
        Me.btnTaBort = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lstJarn.Location = New System.Drawing.Point(12, 12)
        Me.lstJarn.Name = "lstJarn"
        Me.lstJarn.Size = New System.Drawing.Size(420, 250)
        Me.lstJarn.IntegralHeight = False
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
        Me.OKButton.Location = New System.Drawing.Point(458, 244)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(560, 280)
        Me.Controls.Add(Me.lstJarn)
        Me.Controls.Add(Me.btnNy)
        Me.Controls.Add(Me.btnAndra)
        Me.Controls.Add(Me.btnTaBort)
        Me.Controls.Add(Me.OKButton)
        Me.CancelButton = Me.OKButton
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgAsBojning"
        Me.Text = "Bending reinforcement (curtailment)"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lstJarn As System.Windows.Forms.ListBox
    Friend WithEvents btnNy As System.Windows.Forms.Button
    Friend WithEvents btnAndra As System.Windows.Forms.Button
    Friend WithEvents btnTaBort As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
