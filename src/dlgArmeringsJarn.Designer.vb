<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgArmeringsJarn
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
        Me.lblAntal = New System.Windows.Forms.Label()
        Me.edtAntal = New System.Windows.Forms.TextBox()
        Me.lblDiameter = New System.Windows.Forms.Label()
        Me.edtDiameter = New System.Windows.Forms.TextBox()
        Me.lblxBeg = New System.Windows.Forms.Label()
        Me.edtxBeg = New System.Windows.Forms.TextBox()
        Me.lblxEnd = New System.Windows.Forms.Label()
        Me.edtxEnd = New System.Windows.Forms.TextBox()
        Me.lblKant = New System.Windows.Forms.Label()
        Me.cmbKant = New System.Windows.Forms.ComboBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblAntal.Location = New System.Drawing.Point(12, 15)
        Me.lblAntal.Name = "lblAntal"
        Me.lblAntal.Size = New System.Drawing.Size(140, 20)
        Me.lblAntal.Text = "Number of bars"
        Me.edtAntal.Location = New System.Drawing.Point(160, 12)
        Me.edtAntal.Name = "edtAntal"
        Me.edtAntal.Size = New System.Drawing.Size(100, 22)
        Me.lblDiameter.Location = New System.Drawing.Point(12, 43)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New System.Drawing.Size(140, 20)
        Me.lblDiameter.Text = "Diameter (mm)"
        Me.edtDiameter.Location = New System.Drawing.Point(160, 40)
        Me.edtDiameter.Name = "edtDiameter"
        Me.edtDiameter.Size = New System.Drawing.Size(100, 22)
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
        Me.lblKant.Location = New System.Drawing.Point(12, 127)
        Me.lblKant.Name = "lblKant"
        Me.lblKant.Size = New System.Drawing.Size(140, 20)
        Me.lblKant.Text = "Edge"
        Me.cmbKant.Location = New System.Drawing.Point(160, 124)
        Me.cmbKant.Name = "cmbKant"
        Me.cmbKant.Size = New System.Drawing.Size(100, 22)
        Me.cmbKant.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OKButton.Location = New System.Drawing.Point(178, 164)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(90, 26)
        Me.OKButton.Text = "Close"
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(280, 202)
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
        Me.CancelButton = Me.OKButton
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "dlgArmeringsJarn"
        Me.Text = "Bar"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend lblAntal As System.Windows.Forms.Label
    Friend WithEvents edtAntal As System.Windows.Forms.TextBox
    Friend lblDiameter As System.Windows.Forms.Label
    Friend WithEvents edtDiameter As System.Windows.Forms.TextBox
    Friend lblxBeg As System.Windows.Forms.Label
    Friend WithEvents edtxBeg As System.Windows.Forms.TextBox
    Friend lblxEnd As System.Windows.Forms.Label
    Friend WithEvents edtxEnd As System.Windows.Forms.TextBox
    Friend lblKant As System.Windows.Forms.Label
    Friend WithEvents cmbKant As System.Windows.Forms.ComboBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
