<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgLasSnittkrafter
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
        Me.lblFilnamn = New System.Windows.Forms.Label()
        Me.edtFilnamn = New System.Windows.Forms.TextBox()
        Me.btnBladdra = New System.Windows.Forms.Button()
        Me.chkStoreEnvelopes = New System.Windows.Forms.CheckBox()
        Me.btnLas = New System.Windows.Forms.Button()
        Me.btnAvbryt = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblFilnamn.AutoSize = True
        Me.lblFilnamn.Location = New System.Drawing.Point(12, 15)
        Me.lblFilnamn.Name = "lblFilnamn"
        Me.lblFilnamn.Size = New System.Drawing.Size(120, 13)
        Me.lblFilnamn.Text = "XML result file:"
        Me.edtFilnamn.Location = New System.Drawing.Point(12, 34)
        Me.edtFilnamn.Name = "edtFilnamn"
        Me.edtFilnamn.Size = New System.Drawing.Size(360, 20)
        Me.edtFilnamn.TabIndex = 0
        Me.btnBladdra.Location = New System.Drawing.Point(380, 32)
        Me.btnBladdra.Name = "btnBladdra"
        Me.btnBladdra.Size = New System.Drawing.Size(80, 24)
        Me.btnBladdra.TabIndex = 1
        Me.btnBladdra.Text = "Browse..."
        Me.btnBladdra.UseVisualStyleBackColor = True
        Me.chkStoreEnvelopes.AutoSize = True
        Me.chkStoreEnvelopes.Location = New System.Drawing.Point(12, 66)
        Me.chkStoreEnvelopes.Name = "chkStoreEnvelopes"
        Me.chkStoreEnvelopes.Size = New System.Drawing.Size(250, 17)
        Me.chkStoreEnvelopes.TabIndex = 2
        Me.chkStoreEnvelopes.Text = "Store the envelopes of all load combinations"
        Me.chkStoreEnvelopes.UseVisualStyleBackColor = True
        Me.btnLas.Location = New System.Drawing.Point(294, 100)
        Me.btnLas.Name = "btnLas"
        Me.btnLas.Size = New System.Drawing.Size(80, 24)
        Me.btnLas.TabIndex = 3
        Me.btnLas.Text = "Read"
        Me.btnLas.UseVisualStyleBackColor = True
        Me.btnAvbryt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAvbryt.Location = New System.Drawing.Point(380, 100)
        Me.btnAvbryt.Name = "btnAvbryt"
        Me.btnAvbryt.Size = New System.Drawing.Size(80, 24)
        Me.btnAvbryt.TabIndex = 4
        Me.btnAvbryt.Text = "Cancel"
        Me.btnAvbryt.UseVisualStyleBackColor = True
        Me.AcceptButton = Me.btnLas
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAvbryt
        Me.ClientSize = New System.Drawing.Size(474, 136)
        Me.Controls.Add(Me.lblFilnamn)
        Me.Controls.Add(Me.edtFilnamn)
        Me.Controls.Add(Me.btnBladdra)
        Me.Controls.Add(Me.chkStoreEnvelopes)
        Me.Controls.Add(Me.btnLas)
        Me.Controls.Add(Me.btnAvbryt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(100, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgLasSnittkrafter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Read section forces"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFilnamn As System.Windows.Forms.Label
    Friend WithEvents edtFilnamn As System.Windows.Forms.TextBox
    Friend WithEvents btnBladdra As System.Windows.Forms.Button
    Friend WithEvents chkStoreEnvelopes As System.Windows.Forms.CheckBox
    Friend WithEvents btnLas As System.Windows.Forms.Button
    Friend WithEvents btnAvbryt As System.Windows.Forms.Button
End Class
