<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgUtskriftsVal
    Inherits Form

    Private Sub InitializeComponent()
        Me.chkBendingAmount_min = New CheckBox()
        Me.chkBendingAmount_max = New CheckBox()
        Me.chkShearAmount = New CheckBox()
        Me.chkULS_MEd = New CheckBox()
        Me.chkULS_NEd = New CheckBox()
        Me.chkSLS_MEd = New CheckBox()
        Me.chkSLS_NEd = New CheckBox()
        Me.chkULSBendingDemand = New CheckBox()
        Me.chkULSBendingSpecification = New CheckBox()
        Me.chkULSShear = New CheckBox()
        Me.chkULSShearDemand = New CheckBox()
        Me.chkFatigueSst = New CheckBox()
        Me.OKButton = New Button()
        Me.SuspendLayout()
        Me.chkBendingAmount_min.AutoSize = True
        Me.chkBendingAmount_min.Location = New Point(12, 12)
        Me.chkBendingAmount_min.Name = "chkBendingAmount_min"
        Me.chkBendingAmount_min.Text = "Bending amount, min (plan)"
        Me.Controls.Add(Me.chkBendingAmount_min)
        Me.chkBendingAmount_max.AutoSize = True
        Me.chkBendingAmount_max.Location = New Point(12, 36)
        Me.chkBendingAmount_max.Name = "chkBendingAmount_max"
        Me.chkBendingAmount_max.Text = "Bending amount, max (plan)"
        Me.Controls.Add(Me.chkBendingAmount_max)
        Me.chkShearAmount.AutoSize = True
        Me.chkShearAmount.Location = New Point(12, 60)
        Me.chkShearAmount.Name = "chkShearAmount"
        Me.chkShearAmount.Text = "Shear amount (plan)"
        Me.Controls.Add(Me.chkShearAmount)
        Me.chkULS_MEd.AutoSize = True
        Me.chkULS_MEd.Location = New Point(12, 84)
        Me.chkULS_MEd.Name = "chkULS_MEd"
        Me.chkULS_MEd.Text = "Design forces"
        Me.Controls.Add(Me.chkULS_MEd)
        Me.chkULS_NEd.AutoSize = True
        Me.chkULS_NEd.Location = New Point(32, 108)
        Me.chkULS_NEd.Name = "chkULS_NEd"
        Me.chkULS_NEd.Text = "ULS NEd"
        Me.Controls.Add(Me.chkULS_NEd)
        Me.chkSLS_MEd.AutoSize = True
        Me.chkSLS_MEd.Location = New Point(32, 132)
        Me.chkSLS_MEd.Name = "chkSLS_MEd"
        Me.chkSLS_MEd.Text = "SLS MEd"
        Me.Controls.Add(Me.chkSLS_MEd)
        Me.chkSLS_NEd.AutoSize = True
        Me.chkSLS_NEd.Location = New Point(32, 156)
        Me.chkSLS_NEd.Name = "chkSLS_NEd"
        Me.chkSLS_NEd.Text = "SLS NEd"
        Me.Controls.Add(Me.chkSLS_NEd)
        Me.chkULSBendingDemand.AutoSize = True
        Me.chkULSBendingDemand.Location = New Point(12, 180)
        Me.chkULSBendingDemand.Name = "chkULSBendingDemand"
        Me.chkULSBendingDemand.Text = "Bending reinforcement"
        Me.Controls.Add(Me.chkULSBendingDemand)
        Me.chkULSBendingSpecification.AutoSize = True
        Me.chkULSBendingSpecification.Location = New Point(12, 204)
        Me.chkULSBendingSpecification.Name = "chkULSBendingSpecification"
        Me.chkULSBendingSpecification.Text = "Reinforcement specification"
        Me.Controls.Add(Me.chkULSBendingSpecification)
        Me.chkULSShear.AutoSize = True
        Me.chkULSShear.Location = New Point(12, 228)
        Me.chkULSShear.Name = "chkULSShear"
        Me.chkULSShear.Text = "Shear design forces"
        Me.Controls.Add(Me.chkULSShear)
        Me.chkULSShearDemand.AutoSize = True
        Me.chkULSShearDemand.Location = New Point(12, 252)
        Me.chkULSShearDemand.Name = "chkULSShearDemand"
        Me.chkULSShearDemand.Text = "Shear reinforcement"
        Me.Controls.Add(Me.chkULSShearDemand)
        Me.chkFatigueSst.AutoSize = True
        Me.chkFatigueSst.Location = New Point(12, 276)
        Me.chkFatigueSst.Name = "chkFatigueSst"
        Me.chkFatigueSst.Text = "Fatigue, reinforcement stress range"
        Me.Controls.Add(Me.chkFatigueSst)
        Me.OKButton.Location = New Point(197, 308)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New Size(75, 23)
        Me.OKButton.Text = "Close"
        Me.Controls.Add(Me.OKButton)
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New Size(284, 343)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgUtskriftsVal"
        Me.ShowInTaskbar = False
        Me.Text = "Print settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents chkBendingAmount_min As CheckBox
    Friend WithEvents chkBendingAmount_max As CheckBox
    Friend WithEvents chkShearAmount As CheckBox
    Friend WithEvents chkULS_MEd As CheckBox
    Friend WithEvents chkULS_NEd As CheckBox
    Friend WithEvents chkSLS_MEd As CheckBox
    Friend WithEvents chkSLS_NEd As CheckBox
    Friend WithEvents chkULSBendingDemand As CheckBox
    Friend WithEvents chkULSBendingSpecification As CheckBox
    Friend WithEvents chkULSShear As CheckBox
    Friend WithEvents chkULSShearDemand As CheckBox
    Friend WithEvents chkFatigueSst As CheckBox
    Friend WithEvents OKButton As Button
End Class
