<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgUtskriftsVal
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
        Me.chkBendingAmount_min = New System.Windows.Forms.CheckBox()
        Me.chkBendingAmount_max = New System.Windows.Forms.CheckBox()
        Me.chkShearAmount = New System.Windows.Forms.CheckBox()
        Me.chkULS_MEd = New System.Windows.Forms.CheckBox()
        Me.chkULS_NEd = New System.Windows.Forms.CheckBox()
        Me.chkSLS_MEd = New System.Windows.Forms.CheckBox()
        Me.chkSLS_NEd = New System.Windows.Forms.CheckBox()
        Me.chkULSBendingDemand = New System.Windows.Forms.CheckBox()
        Me.chkULSBendingSpecification = New System.Windows.Forms.CheckBox()
        Me.chkULSShear = New System.Windows.Forms.CheckBox()
        Me.chkULSShearDemand = New System.Windows.Forms.CheckBox()
        Me.chkFatigueSst = New System.Windows.Forms.CheckBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.chkBendingAmount_min.AutoSize = True
        Me.chkBendingAmount_min.Location = New System.Drawing.Point(12, 12)
        Me.chkBendingAmount_min.Name = "chkBendingAmount_min"
        Me.chkBendingAmount_min.Text = "Bending amount, min (plan)"
        Me.Controls.Add(Me.chkBendingAmount_min)
        Me.chkBendingAmount_max.AutoSize = True
        Me.chkBendingAmount_max.Location = New System.Drawing.Point(12, 36)
        Me.chkBendingAmount_max.Name = "chkBendingAmount_max"
        Me.chkBendingAmount_max.Text = "Bending amount, max (plan)"
        Me.Controls.Add(Me.chkBendingAmount_max)
        Me.chkShearAmount.AutoSize = True
        Me.chkShearAmount.Location = New System.Drawing.Point(12, 60)
        Me.chkShearAmount.Name = "chkShearAmount"
        Me.chkShearAmount.Text = "Shear amount (plan)"
        Me.Controls.Add(Me.chkShearAmount)
        Me.chkULS_MEd.AutoSize = True
        Me.chkULS_MEd.Location = New System.Drawing.Point(12, 84)
        Me.chkULS_MEd.Name = "chkULS_MEd"
        Me.chkULS_MEd.Text = "Design forces"
        Me.Controls.Add(Me.chkULS_MEd)
        Me.chkULS_NEd.AutoSize = True
        Me.chkULS_NEd.Location = New System.Drawing.Point(32, 108)
        Me.chkULS_NEd.Name = "chkULS_NEd"
        Me.chkULS_NEd.Text = "ULS NEd"
        Me.Controls.Add(Me.chkULS_NEd)
        Me.chkSLS_MEd.AutoSize = True
        Me.chkSLS_MEd.Location = New System.Drawing.Point(32, 132)
        Me.chkSLS_MEd.Name = "chkSLS_MEd"
        Me.chkSLS_MEd.Text = "SLS MEd"
        Me.Controls.Add(Me.chkSLS_MEd)
        Me.chkSLS_NEd.AutoSize = True
        Me.chkSLS_NEd.Location = New System.Drawing.Point(32, 156)
        Me.chkSLS_NEd.Name = "chkSLS_NEd"
        Me.chkSLS_NEd.Text = "SLS NEd"
        Me.Controls.Add(Me.chkSLS_NEd)
        Me.chkULSBendingDemand.AutoSize = True
        Me.chkULSBendingDemand.Location = New System.Drawing.Point(12, 180)
        Me.chkULSBendingDemand.Name = "chkULSBendingDemand"
        Me.chkULSBendingDemand.Text = "Bending reinforcement"
        Me.Controls.Add(Me.chkULSBendingDemand)
        Me.chkULSBendingSpecification.AutoSize = True
        Me.chkULSBendingSpecification.Location = New System.Drawing.Point(12, 204)
        Me.chkULSBendingSpecification.Name = "chkULSBendingSpecification"
        Me.chkULSBendingSpecification.Text = "Reinforcement specification"
        Me.Controls.Add(Me.chkULSBendingSpecification)
        Me.chkULSShear.AutoSize = True
        Me.chkULSShear.Location = New System.Drawing.Point(12, 228)
        Me.chkULSShear.Name = "chkULSShear"
        Me.chkULSShear.Text = "Shear design forces"
        Me.Controls.Add(Me.chkULSShear)
        Me.chkULSShearDemand.AutoSize = True
        Me.chkULSShearDemand.Location = New System.Drawing.Point(12, 252)
        Me.chkULSShearDemand.Name = "chkULSShearDemand"
        Me.chkULSShearDemand.Text = "Shear reinforcement"
        Me.Controls.Add(Me.chkULSShearDemand)
        Me.chkFatigueSst.AutoSize = True
        Me.chkFatigueSst.Location = New System.Drawing.Point(12, 276)
        Me.chkFatigueSst.Name = "chkFatigueSst"
        Me.chkFatigueSst.Text = "Fatigue, reinforcement stress range"
        Me.Controls.Add(Me.chkFatigueSst)
        Me.OKButton.Location = New System.Drawing.Point(197, 308)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.Text = "Close"
        Me.Controls.Add(Me.OKButton)
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(284, 343)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgUtskriftsVal"
        Me.ShowInTaskbar = False
        Me.Text = "Print settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents chkBendingAmount_min As System.Windows.Forms.CheckBox
    Friend WithEvents chkBendingAmount_max As System.Windows.Forms.CheckBox
    Friend WithEvents chkShearAmount As System.Windows.Forms.CheckBox
    Friend WithEvents chkULS_MEd As System.Windows.Forms.CheckBox
    Friend WithEvents chkULS_NEd As System.Windows.Forms.CheckBox
    Friend WithEvents chkSLS_MEd As System.Windows.Forms.CheckBox
    Friend WithEvents chkSLS_NEd As System.Windows.Forms.CheckBox
    Friend WithEvents chkULSBendingDemand As System.Windows.Forms.CheckBox
    Friend WithEvents chkULSBendingSpecification As System.Windows.Forms.CheckBox
    Friend WithEvents chkULSShear As System.Windows.Forms.CheckBox
    Friend WithEvents chkULSShearDemand As System.Windows.Forms.CheckBox
    Friend WithEvents chkFatigueSst As System.Windows.Forms.CheckBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
