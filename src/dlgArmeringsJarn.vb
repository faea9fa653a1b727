''' <summary>
''' One bar group of AsBending.BendingList, the one loaded before the dialog opens (right-click on a
''' bar, or Add/Change in dlgAsBojning). OK writes the fields back; the caller saves them.
''' </summary>
Public Class dlgArmeringsJarn

    Private m_AsBending As clsAsBending

    Public Property AsBending() As clsAsBending
        Get
            Return m_AsBending
        End Get
        Set(ByVal value As clsAsBending)
            m_AsBending = value
        End Set
    End Property

    Private Sub dlgArmeringsJarn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        If cmbKant.Items.Count = 0 Then cmbKant.Items.AddRange(New Object() {"Top", "Bottom"})
    End Sub

    Private Sub dlgArmeringsJarn_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' A slab strip gives its bars as a spacing in mm instead of a count.
        lblAntal.Text = If(synolorApp.Construction.Geometry.path.omBalk, "Number of bars", "Spacing s (mm)")
        With m_AsBending.BendingList
            edtAntal.Text = .Antal.txt
            edtDiameter.Text = (.Diam.num * 1000).ToString("0")
            edtxBeg.Text = .xBeg.txt
            edtxEnd.Text = .xEnd.txt
            cmbKant.SelectedIndex = If(.Kant = enumKant.euk, 1, 0)
        End With
    End Sub

    Private Sub edtAntal_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtAntal.Validating
        edtAntal.Text = m_AsBending.BendingList.Antal.Validate(edtAntal.Text, e.Cancel)
    End Sub

    Private Sub edtxBeg_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtxBeg.Validating
        edtxBeg.Text = m_AsBending.BendingList.xBeg.Validate(edtxBeg.Text, e.Cancel)
    End Sub

    Private Sub edtxEnd_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles edtxEnd.Validating
        edtxEnd.Text = m_AsBending.BendingList.xEnd.Validate(edtxEnd.Text, e.Cancel)
    End Sub

    ''' <summary>
    ''' Writes every box to the bar; False (dialog stays open) when a value is refused.
    ''' </summary>
    Friend Function Spara() As Boolean
        Dim bCancel As Boolean = False
        Dim v As Double
        With m_AsBending.BendingList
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

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        If Spara() Then
            Me.Hide()
        Else
            Me.DialogResult = DialogResult.None
        End If
    End Sub
End Class
