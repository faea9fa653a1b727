<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgLasSnittkrafter
    Inherits Form

    Private Sub InitializeComponent()
        Me.lblFilnamn = New Label()
        Me.edtFilnamn = New TextBox()
        Me.btnBladdra = New Button()
        Me.chkStoreEnvelopes = New CheckBox()
        Me.btnLas = New Button()
        Me.btnAvbryt = New Button()
        Me.SuspendLayout()
        Me.lblFilnamn.AutoSize = True
        Me.lblFilnamn.Location = New Point(12, 15)
        Me.lblFilnamn.Name = "lblFilnamn"
        Me.lblFilnamn.Size = New Size(120, 13)
        Me.lblFilnamn.Text = "XML result file:"
        Me.edtFilnamn.Location = New Point(12, 34)
        Me.edtFilnamn.Name = "edtFilnamn"
        Me.edtFilnamn.Size = New Size(360, 20)
        Me.edtFilnamn.TabIndex = 0
        Me.btnBladdra.Location = New Point(380, 32)
        Me.btnBladdra.Name = "btnBladdra"
        Me.btnBladdra.Size = New Size(80, 24)
        Me.btnBladdra.TabIndex = 1
        Me.btnBladdra.Text = "Browse..."
        Me.chkStoreEnvelopes.AutoSize = True
        Me.chkStoreEnvelopes.Location = New Point(12, 66)
        Me.chkStoreEnvelopes.Name = "chkStoreEnvelopes"
        Me.chkStoreEnvelopes.Size = New Size(250, 17)
        Me.chkStoreEnvelopes.TabIndex = 2
        Me.chkStoreEnvelopes.Text = "Store the envelopes of all load combinations"
        Me.btnLas.Location = New Point(294, 100)
        Me.btnLas.Name = "btnLas"
        Me.btnLas.Size = New Size(80, 24)
        Me.btnLas.TabIndex = 3
        Me.btnLas.Text = "Read"
        Me.btnAvbryt.DialogResult = DialogResult.Cancel
        Me.btnAvbryt.Location = New Point(380, 100)
        Me.btnAvbryt.Name = "btnAvbryt"
        Me.btnAvbryt.Size = New Size(80, 24)
        Me.btnAvbryt.TabIndex = 4
        Me.btnAvbryt.Text = "Cancel"
        Me.AcceptButton = Me.btnLas
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.CancelButton = Me.btnAvbryt
        Me.ClientSize = New Size(474, 136)
        Me.Controls.Add(Me.lblFilnamn)
        Me.Controls.Add(Me.edtFilnamn)
        Me.Controls.Add(Me.btnBladdra)
        Me.Controls.Add(Me.chkStoreEnvelopes)
        Me.Controls.Add(Me.btnLas)
        Me.Controls.Add(Me.btnAvbryt)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Location = New Point(100, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgLasSnittkrafter"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Read section forces"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblFilnamn As Label
    Friend WithEvents edtFilnamn As TextBox
    Friend WithEvents btnBladdra As Button
    Friend WithEvents chkStoreEnvelopes As CheckBox
    Friend WithEvents btnLas As Button
    Friend WithEvents btnAvbryt As Button
End Class
