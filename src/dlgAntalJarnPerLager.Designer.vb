<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAntalJarnPerLager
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

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAntalOk = New System.Windows.Forms.Label()
        Me.edtAntalOk = New System.Windows.Forms.TextBox()
        Me.lblAntalUk = New System.Windows.Forms.Label()
        Me.edtAntalUk = New System.Windows.Forms.TextBox()
        Me.btnBacka = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblAntalOk.AutoSize = True
        Me.lblAntalOk.Location = New System.Drawing.Point(12, 15)
        Me.lblAntalOk.Name = "lblAntalOk"
        Me.lblAntalOk.Size = New System.Drawing.Size(200, 13)
        Me.lblAntalOk.TabIndex = 0
        Me.lblAntalOk.Text = "Bars per layer, top"
        Me.edtAntalOk.Location = New System.Drawing.Point(220, 12)
        Me.edtAntalOk.Name = "edtAntalOk"
        Me.edtAntalOk.Size = New System.Drawing.Size(60, 20)
        Me.edtAntalOk.TabIndex = 1
        Me.lblAntalUk.AutoSize = True
        Me.lblAntalUk.Location = New System.Drawing.Point(12, 41)
        Me.lblAntalUk.Name = "lblAntalUk"
        Me.lblAntalUk.Size = New System.Drawing.Size(200, 13)
        Me.lblAntalUk.TabIndex = 2
        Me.lblAntalUk.Text = "Bars per layer, bottom"
        Me.edtAntalUk.Location = New System.Drawing.Point(220, 38)
        Me.edtAntalUk.Name = "edtAntalUk"
        Me.edtAntalUk.Size = New System.Drawing.Size(60, 20)
        Me.edtAntalUk.TabIndex = 3
        Me.btnBacka.Location = New System.Drawing.Point(114, 74)
        Me.btnBacka.Name = "btnBacka"
        Me.btnBacka.Size = New System.Drawing.Size(80, 26)
        Me.btnBacka.TabIndex = 4
        Me.btnBacka.Text = "< Back"
        Me.btnBacka.UseVisualStyleBackColor = True
        Me.OKButton.Location = New System.Drawing.Point(200, 74)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(80, 26)
        Me.OKButton.TabIndex = 5
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(292, 112)
        Me.Controls.Add(Me.lblAntalOk)
        Me.Controls.Add(Me.edtAntalOk)
        Me.Controls.Add(Me.lblAntalUk)
        Me.Controls.Add(Me.edtAntalUk)
        Me.Controls.Add(Me.btnBacka)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgAntalJarnPerLager"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Rebar layers"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblAntalOk As System.Windows.Forms.Label
    Friend WithEvents edtAntalOk As System.Windows.Forms.TextBox
    Friend WithEvents lblAntalUk As System.Windows.Forms.Label
    Friend WithEvents edtAntalUk As System.Windows.Forms.TextBox
    Friend WithEvents btnBacka As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
