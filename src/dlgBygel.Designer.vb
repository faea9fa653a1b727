<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgBygel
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
        Me.lblNr = New System.Windows.Forms.Label()
        Me.lblLittera = New System.Windows.Forms.Label()
        Me.edtLittera = New System.Windows.Forms.TextBox()
        Me.lblxBeg = New System.Windows.Forms.Label()
        Me.edtxBeg = New System.Windows.Forms.TextBox()
        Me.lblxEnd = New System.Windows.Forms.Label()
        Me.edtxEnd = New System.Windows.Forms.TextBox()
        Me.lblDiameter = New System.Windows.Forms.Label()
        Me.edtDiameter = New System.Windows.Forms.TextBox()
        Me.lblAntalSkar = New System.Windows.Forms.Label()
        Me.edtAntalSkar = New System.Windows.Forms.TextBox()
        Me.lblAlpha = New System.Windows.Forms.Label()
        Me.edtAlpha = New System.Windows.Forms.TextBox()
        Me.lblDelning = New System.Windows.Forms.Label()
        Me.edtDelning = New System.Windows.Forms.TextBox()
        Me.lblTeta = New System.Windows.Forms.Label()
        Me.edtTeta = New System.Windows.Forms.TextBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblNr.Location = New System.Drawing.Point(12, 12)
        Me.lblNr.Name = "lblNr"
        Me.lblNr.Size = New System.Drawing.Size(200, 20)
        Me.lblNr.Text = "Zone"
        Me.lblLittera.Location = New System.Drawing.Point(12, 43)
        Me.lblLittera.Name = "lblLittera"
        Me.lblLittera.Size = New System.Drawing.Size(140, 20)
        Me.lblLittera.Text = "Littera"
        Me.edtLittera.Location = New System.Drawing.Point(160, 40)
        Me.edtLittera.Name = "edtLittera"
        Me.edtLittera.Size = New System.Drawing.Size(100, 22)
        Me.lblxBeg.Location = New System.Drawing.Point(12, 71)
        Me.lblxBeg.Name = "lblxBeg"
        Me.lblxBeg.Size = New System.Drawing.Size(140, 20)
        Me.lblxBeg.Text = "Start x (m)"
        Me.edtxBeg.Location = New System.Drawing.Point(160, 68)
        Me.edtxBeg.Name = "edtxBeg"
        Me.edtxBeg.Size = New System.Drawing.Size(100, 22)
        Me.lblxEnd.Location = New System.Drawing.Point(12, 99)
        Me.lblxEnd.Name = "lblxEnd"
        Me.lblxEnd.Size = New System.Drawing.Size(140, 20)
        Me.lblxEnd.Text = "End x (m)"
        Me.edtxEnd.Location = New System.Drawing.Point(160, 96)
        Me.edtxEnd.Name = "edtxEnd"
        Me.edtxEnd.Size = New System.Drawing.Size(100, 22)
        Me.lblDiameter.Location = New System.Drawing.Point(12, 127)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New System.Drawing.Size(140, 20)
        Me.lblDiameter.Text = "Diameter (mm)"
        Me.edtDiameter.Location = New System.Drawing.Point(160, 124)
        Me.edtDiameter.Name = "edtDiameter"
        Me.edtDiameter.Size = New System.Drawing.Size(100, 22)
        Me.lblAntalSkar.Location = New System.Drawing.Point(12, 155)
        Me.lblAntalSkar.Name = "lblAntalSkar"
        Me.lblAntalSkar.Size = New System.Drawing.Size(140, 20)
        Me.lblAntalSkar.Text = "Legs"
        Me.edtAntalSkar.Location = New System.Drawing.Point(160, 152)
        Me.edtAntalSkar.Name = "edtAntalSkar"
        Me.edtAntalSkar.Size = New System.Drawing.Size(100, 22)
        Me.lblAlpha.Location = New System.Drawing.Point(12, 183)
        Me.lblAlpha.Name = "lblAlpha"
        Me.lblAlpha.Size = New System.Drawing.Size(140, 20)
        Me.lblAlpha.Text = "Angle α (°)"
        Me.edtAlpha.Location = New System.Drawing.Point(160, 180)
        Me.edtAlpha.Name = "edtAlpha"
        Me.edtAlpha.Size = New System.Drawing.Size(100, 22)
        Me.lblDelning.Location = New System.Drawing.Point(12, 211)
        Me.lblDelning.Name = "lblDelning"
        Me.lblDelning.Size = New System.Drawing.Size(140, 20)
        Me.lblDelning.Text = "Spacing s (mm)"
        Me.edtDelning.Location = New System.Drawing.Point(160, 208)
        Me.edtDelning.Name = "edtDelning"
        Me.edtDelning.Size = New System.Drawing.Size(100, 22)
        Me.lblTeta.Location = New System.Drawing.Point(12, 239)
        Me.lblTeta.Name = "lblTeta"
        Me.lblTeta.Size = New System.Drawing.Size(140, 20)
        Me.lblTeta.Text = "cot θ"
        Me.edtTeta.Location = New System.Drawing.Point(160, 236)
        Me.edtTeta.Name = "edtTeta"
        Me.edtTeta.Size = New System.Drawing.Size(100, 22)
        Me.OKButton.Location = New System.Drawing.Point(178, 276)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(280, 314)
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
        Me.CancelButton = Me.OKButton
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgBygel"
        Me.Text = "Stirrup zone"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend lblNr As System.Windows.Forms.Label
    Friend lblLittera As System.Windows.Forms.Label
    Friend WithEvents edtLittera As System.Windows.Forms.TextBox
    Friend lblxBeg As System.Windows.Forms.Label
    Friend WithEvents edtxBeg As System.Windows.Forms.TextBox
    Friend lblxEnd As System.Windows.Forms.Label
    Friend WithEvents edtxEnd As System.Windows.Forms.TextBox
    Friend lblDiameter As System.Windows.Forms.Label
    Friend WithEvents edtDiameter As System.Windows.Forms.TextBox
    Friend lblAntalSkar As System.Windows.Forms.Label
    Friend WithEvents edtAntalSkar As System.Windows.Forms.TextBox
    Friend lblAlpha As System.Windows.Forms.Label
    Friend WithEvents edtAlpha As System.Windows.Forms.TextBox
    Friend lblDelning As System.Windows.Forms.Label
    Friend WithEvents edtDelning As System.Windows.Forms.TextBox
    Friend lblTeta As System.Windows.Forms.Label
    Friend WithEvents edtTeta As System.Windows.Forms.TextBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
