''' <summary>
''' Confirms Generate rebars: Generate calls AsBojning.Generate() and sets Generated; Cancel
''' generates nothing.
''' </summary>
Public Class dlgGenAsBojning

    Private m_AsBojning As clsAsBending
    Private m_Generated As Boolean

    Public Property AsBojning() As clsAsBending
        Get
            Return m_AsBojning
        End Get
        Set(ByVal value As clsAsBending)
            m_AsBojning = value
        End Set
    End Property

    Public ReadOnly Property Generated() As Boolean
        Get
            Return m_Generated
        End Get
    End Property

    Private Sub dlgGenAsBojning_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        m_Generated = False
    End Sub

    Private Sub btnGenerera_Click(sender As Object, e As EventArgs) Handles btnGenerera.Click
        m_AsBojning.Generate()
        m_Generated = True
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnAvbryt_Click(sender As Object, e As EventArgs) Handles btnAvbryt.Click
        m_Generated = False
    End Sub
End Class
