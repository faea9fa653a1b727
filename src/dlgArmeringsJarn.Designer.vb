<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgArmeringsJarn
    Inherits Form

    Private Sub InitializeComponent()
        Me.lblAntal = New Label()
        Me.edtAntal = New TextBox()
        Me.lblDiameter = New Label()
        Me.edtDiameter = New TextBox()
        Me.lblxBeg = New Label()
        Me.edtxBeg = New TextBox()
        Me.lblxEnd = New Label()
        Me.edtxEnd = New TextBox()
        Me.lblKant = New Label()
        Me.cmbKant = New ComboBox()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.lblAntal.Location = New Point(12, 15)
        Me.lblAntal.Name = "lblAntal"
        Me.lblAntal.Size = New Size(140, 20)
        Me.lblAntal.Text = "Number of bars"
        Me.edtAntal.Location = New Point(160, 12)
        Me.edtAntal.Name = "edtAntal"
        Me.edtAntal.Size = New Size(100, 22)
        Me.lblDiameter.Location = New Point(12, 43)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New Size(140, 20)
        Me.lblDiameter.Text = "Diameter (mm)"
        Me.edtDiameter.Location = New Point(160, 40)
        Me.edtDiameter.Name = "edtDiameter"
        Me.edtDiameter.Size = New Size(100, 22)
        Me.lblxBeg.Location = New Point(12, 71)
        Me.lblxBeg.Name = "lblxBeg"
        Me.lblxBeg.Size = New Size(140, 20)
        Me.lblxBeg.Text = "Start x (m)"
        Me.edtxBeg.Location = New Point(160, 68)
        Me.edtxBeg.Name = "edtxBeg"
        Me.edtxBeg.Size = New Size(100, 22)
        Me.lblxEnd.Location = New Point(12, 99)
        Me.lblxEnd.Name = "lblxEnd"
        Me.lblxEnd.Size = New Size(140, 20)
        Me.lblxEnd.Text = "End x (m)"
        Me.edtxEnd.Location = New Point(160, 96)
        Me.edtxEnd.Name = "edtxEnd"
        Me.edtxEnd.Size = New Size(100, 22)
        Me.lblKant.Location = New Point(12, 127)
        Me.lblKant.Name = "lblKant"
        Me.lblKant.Size = New Size(140, 20)
        Me.lblKant.Text = "Edge"
        Me.cmbKant.Location = New Point(160, 124)
        Me.cmbKant.Name = "cmbKant"
        Me.cmbKant.Size = New Size(100, 22)
        Me.cmbKant.DropDownStyle = ComboBoxStyle.DropDownList
        Me.OKButton.Location = New Point(178, 164)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.AutoScaleMode = AutoScaleMode.None
        Me.ClientSize = New Size(280, 202)
        Me.Controls.Add(Me.lblAntal)
        Me.Controls.Add(Me.edtAntal)
        Me.Controls.Add(Me.lblDiameter)
        Me.Controls.Add(Me.edtDiameter)
        Me.Controls.Add(Me.lblxBeg)
        Me.Controls.Add(Me.edtxBeg)
        Me.Controls.Add(Me.lblxEnd)
        Me.Controls.Add(Me.edtxEnd)
        Me.Controls.Add(Me.lblKant)
        Me.Controls.Add(Me.cmbKant)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgArmeringsJarn"
        Me.Text = "Bar"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend lblAntal As Label
    Friend WithEvents edtAntal As TextBox
    Friend lblDiameter As Label
    Friend WithEvents edtDiameter As TextBox
    Friend lblxBeg As Label
    Friend WithEvents edtxBeg As TextBox
    Friend lblxEnd As Label
    Friend WithEvents edtxEnd As TextBox
    Friend lblKant As Label
    Friend WithEvents cmbKant As ComboBox
    Friend WithEvents OKButton As Button
End Class
