''' <summary>
''' Reduction of the moments at one support section (dlgSnittkraftReduktion): rb8 takes |V|·b/4
''' off |M|, SupportEdge interpolates at the support edge, FE_ElementEdge takes the moments of
''' RedSection, None leaves them.
''' </summary>
Public Class clsForceRowReduction
    ''' <summary>
    ''' The support section (key).
    ''' </summary>
    Public Section As Integer
    Public eMoment As enumForceRowReduction = enumForceRowReduction.None
    ''' <summary>
    ''' Support width (m).
    ''' </summary>
    Public UpplagsBredd As New clsFlyttal(0, 10, "0.00", 0)
    ''' <summary>
    ''' Section used for SupportEdge (with RedSection+1) and FE_ElementEdge.
    ''' </summary>
    Public RedSection As Integer
    ''' <summary>
    ''' SupportEdge: the edge lies half the width before RedSection+1, else after RedSection.
    ''' </summary>
    Public Left As Boolean
    Private m_szSaved As String

    Public Sub New(Optional ByVal iSection As Integer = 0)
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

    ''' <summary>
    ''' True if anything changed since the last call (read-and-clear).
    ''' </summary>
    Public Function Modifierad() As Boolean
        Dim b As Boolean = UpplagsBredd.Modifierad()
        Dim sz As String = State()
        b = b Or sz <> m_szSaved
        m_szSaved = sz
        Return b
    End Function
End Class
