''' <summary>Moment reduction at one support (rb8: |M| - |V|·b/4).</summary>
Public Class clsForceRowReduction
    Public Section As Integer
    Public eMoment As enumForceRowReduction = enumForceRowReduction.None
    ''' <summary>Support width (m).</summary>
    Public UpplagsBredd As New clsFlyttal(0, 10, "0.00", 0)
    Public RedSection As Integer
    ''' <summary>SupportEdge: edge half the width before RedSection+1, else after RedSection.</summary>
    Public Left As Boolean
    Private m_szSaved As String

    Public Sub New(Optional iSection As Integer = 0)
        Section = iSection
        If iSection > 0 Then
            RedSection = iSection - 1
            Left = True
        Else
            RedSection = iSection
            Left = False
        End If
        m_szSaved = State()
    End Sub

    Private Function State() As String
        Return String.Join(";", Section, CInt(eMoment), RedSection, Left)
    End Function

    ''' <summary>True if changed since the last call.</summary>
    Public Function Modifierad() As Boolean
        Dim b As Boolean = UpplagsBredd.Modifierad()
        Dim sz As String = State()
        b = b Or sz <> m_szSaved
        m_szSaved = sz
        Return b
    End Function
End Class
