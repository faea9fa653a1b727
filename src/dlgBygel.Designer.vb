<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgBygel
    Inherits Form

    Private Sub InitializeComponent()
        Me.lblNr = New Label()
        Me.lblLittera = New Label()
        Me.edtLittera = New TextBox()
        Me.lblxBeg = New Label()
        Me.edtxBeg = New TextBox()
        Me.lblxEnd = New Label()
        Me.edtxEnd = New TextBox()
        Me.lblDiameter = New Label()
        Me.edtDiameter = New TextBox()
        Me.lblAntalSkar = New Label()
        Me.edtAntalSkar = New TextBox()
        Me.lblAlpha = New Label()
        Me.edtAlpha = New TextBox()
        Me.lblDelning = New Label()
        Me.edtDelning = New TextBox()
        Me.lblTeta = New Label()
        Me.edtTeta = New TextBox()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.lblNr.Location = New Point(12, 12)
        Me.lblNr.Name = "lblNr"
        Me.lblNr.Size = New Size(200, 20)
        Me.lblNr.Text = "Zone"
        Me.lblLittera.Location = New Point(12, 43)
        Me.lblLittera.Name = "lblLittera"
        Me.lblLittera.Size = New Size(140, 20)
        Me.lblLittera.Text = "Littera"
        Me.edtLittera.Location = New Point(160, 40)
        Me.edtLittera.Name = "edtLittera"
        Me.edtLittera.Size = New Size(100, 22)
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
        Me.lblDiameter.Location = New Point(12, 127)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New Size(140, 20)
        Me.lblDiameter.Text = "Diameter (mm)"
        Me.edtDiameter.Location = New Point(160, 124)
        Me.edtDiameter.Name = "edtDiameter"
        Me.edtDiameter.Size = New Size(100, 22)
        Me.lblAntalSkar.Location = New Point(12, 155)
        Me.lblAntalSkar.Name = "lblAntalSkar"
        Me.lblAntalSkar.Size = New Size(140, 20)
        Me.lblAntalSkar.Text = "Legs"
        Me.edtAntalSkar.Location = New Point(160, 152)
        Me.edtAntalSkar.Name = "edtAntalSkar"
        Me.edtAntalSkar.Size = New Size(100, 22)
        Me.lblAlpha.Location = New Point(12, 183)
        Me.lblAlpha.Name = "lblAlpha"
        Me.lblAlpha.Size = New Size(140, 20)
        Me.lblAlpha.Text = "Angle α (°)"
        Me.edtAlpha.Location = New Point(160, 180)
        Me.edtAlpha.Name = "edtAlpha"
        Me.edtAlpha.Size = New Size(100, 22)
        Me.lblDelning.Location = New Point(12, 211)
        Me.lblDelning.Name = "lblDelning"
        Me.lblDelning.Size = New Size(140, 20)
        Me.lblDelning.Text = "Spacing s (mm)"
        Me.edtDelning.Location = New Point(160, 208)
        Me.edtDelning.Name = "edtDelning"
        Me.edtDelning.Size = New Size(100, 22)
        Me.lblTeta.Location = New Point(12, 239)
        Me.lblTeta.Name = "lblTeta"
        Me.lblTeta.Size = New Size(140, 20)
        Me.lblTeta.Text = "cot θ"
        Me.edtTeta.Location = New Point(160, 236)
        Me.edtTeta.Name = "edtTeta"
        Me.edtTeta.Size = New Size(100, 22)
        Me.OKButton.Location = New Point(178, 276)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.AutoScaleMode = AutoScaleMode.None
        Me.ClientSize = New Size(280, 314)
        Me.Controls.Add(Me.lblNr)
        Me.Controls.Add(Me.lblLittera)
        Me.Controls.Add(Me.edtLittera)
        Me.Controls.Add(Me.lblxBeg)
        Me.Controls.Add(Me.edtxBeg)
        Me.Controls.Add(Me.lblxEnd)
        Me.Controls.Add(Me.edtxEnd)
        Me.Controls.Add(Me.lblDiameter)
        Me.Controls.Add(Me.edtDiameter)
        Me.Controls.Add(Me.lblAntalSkar)
        Me.Controls.Add(Me.edtAntalSkar)
        Me.Controls.Add(Me.lblAlpha)
        Me.Controls.Add(Me.edtAlpha)
        Me.Controls.Add(Me.lblDelning)
        Me.Controls.Add(Me.edtDelning)
        Me.Controls.Add(Me.lblTeta)
        Me.Controls.Add(Me.edtTeta)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgBygel"
        Me.Text = "Stirrup zone"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend lblNr As Label
    Friend lblLittera As Label
    Friend WithEvents edtLittera As TextBox
    Friend lblxBeg As Label
    Friend WithEvents edtxBeg As TextBox
    Friend lblxEnd As Label
    Friend WithEvents edtxEnd As TextBox
    Friend lblDiameter As Label
    Friend WithEvents edtDiameter As TextBox
    Friend lblAntalSkar As Label
    Friend WithEvents edtAntalSkar As TextBox
    Friend lblAlpha As Label
    Friend WithEvents edtAlpha As TextBox
    Friend lblDelning As Label
    Friend WithEvents edtDelning As TextBox
    Friend lblTeta As Label
    Friend WithEvents edtTeta As TextBox
    Friend WithEvents OKButton As Button
End Class
