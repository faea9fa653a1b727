''' <summary>Edits the loaded bar group of AsBending.BendingList; the caller saves it.</summary>
Public Class dlgArmeringsJarn
    Public Property AsBending As clsAsBending

    Private Sub dlgArmeringsJarn_Load() Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        If cmbKant.Items.Count = 0 Then cmbKant.Items.AddRange(New Object() {"Top", "Bottom"})
    End Sub

    Private Sub dlgArmeringsJarn_Shown() Handles MyBase.Shown
        lblAntal.Text = If(synolorApp.Construction.Geometry.path.omBalk, "Number of bars", "Spacing s (mm)")
        With AsBending.BendingList
            edtAntal.Text = .Antal.txt
            edtDiameter.Text = (.Diam.num * 1000).ToString("0")
            edtxBeg.Text = .xBeg.txt
            edtxEnd.Text = .xEnd.txt
            cmbKant.SelectedIndex = If(.Kant = enumKant.euk, 1, 0)
        End With
    End Sub

    Private Sub edtAntal_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtAntal.Validating
        edtAntal.Text = AsBending.BendingList.Antal.Validate(edtAntal.Text, e.Cancel)
    End Sub

    Private Sub edtxBeg_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtxBeg.Validating
        edtxBeg.Text = AsBending.BendingList.xBeg.Validate(edtxBeg.Text, e.Cancel)
    End Sub

    Private Sub edtxEnd_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtxEnd.Validating
        edtxEnd.Text = AsBending.BendingList.xEnd.Validate(edtxEnd.Text, e.Cancel)
    End Sub

    ''' <summary>Writes the boxes to the bar; False when a value is refused.</summary>
    Friend Function Spara() As Boolean
        Dim bCancel As Boolean = False
        Dim v As Double
        With AsBending.BendingList
            .Antal.Validate(edtAntal.Text, bCancel)
            .xBeg.Validate(edtxBeg.Text, bCancel)
            .xEnd.Validate(edtxEnd.Text, bCancel)
            If bCancel Then Return False
            If .xEnd.num <= .xBeg.num Then
                MsgBox("The bar must end after its start.", MsgBoxStyle.Exclamation)
                Return False
            End If
            If Not dlgBygel.LasTal(edtDiameter.Text, .Diam.MinTal * 1000, .Diam.MaxTal * 1000, v) Then Return False
            .Diam.num = CSng(v / 1000)
            .Kant = If(cmbKant.SelectedIndex = 1, enumKant.euk, enumKant.eok)
        End With
        Return True
    End Function

    Private Sub OKButton_Click() Handles OKButton.Click
        If Spara() Then
            Me.Hide()
        Else
            Me.DialogResult = DialogResult.None
        End If
    End Sub
End Class
