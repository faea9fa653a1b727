''' <summary>
''' The lines (result paths of sections) of the model. The names and the count are shared; an
''' instance holds, per check, the lines that have results for it and the current line.
''' </summary>
Public Class clsLines
    Private Shared m_Names As New List(Of String) From {"Line 1"}

    Public All As New List(Of Integer)
    Public ULSBending As New List(Of Integer)
    Public ULSShear As New List(Of Integer)
    Public SLSBending As New List(Of Integer)
    Public Fatigue As New List(Of Integer)
    Public current As Integer

    Public Shared ReadOnly Property Count As Integer
        Get
            Return m_Names.Count
        End Get
    End Property

    ''' <summary>
    ''' Sets the line names (and so Count). Empty or Nothing names read as "Line n".
    ''' </summary>
    Public Shared Sub Init(ByVal names As IList(Of String))
        m_Names = New List(Of String)
        If names IsNot Nothing Then m_Names.AddRange(names)
    End Sub

    ''' <summary>
    ''' Name of line i: the file's name, else "Line i+1".
    ''' </summary>
    Public Shared Function desc(ByVal i As Integer) As String
        If i >= 0 AndAlso i < m_Names.Count AndAlso Not String.IsNullOrEmpty(m_Names(i)) Then Return m_Names(i)
        Return "Line " & (i + 1).ToString()
    End Function

    ''' <summary>
    ''' Line number in exactly four characters, for the report's "Line no" column.
    ''' </summary>
    Public Shared Function desc4(ByVal i As Integer) As String
        Return Right(Space(4) & CStr(i + 1), 4)
    End Function

    ''' <summary>
    ''' Fills the per-check lists: All = every line, the others from the given lists; current is
    ''' clamped to the lines.
    ''' </summary>
    Public Sub Fill(ByVal lstUls As IEnumerable(Of Integer), ByVal lstShear As IEnumerable(Of Integer), ByVal lstSls As IEnumerable(Of Integer), ByVal lstFat As IEnumerable(Of Integer))
        All.Clear() : ULSBending.Clear() : ULSShear.Clear() : SLSBending.Clear() : Fatigue.Clear()
        For i = 0 To Count - 1
            All.Add(i)
        Next
        ULSBending.AddRange(lstUls)
        ULSShear.AddRange(lstShear)
        SLSBending.AddRange(lstSls)
        Fatigue.AddRange(lstFat)
        current = Math.Max(0, Math.Min(current, Count - 1))
    End Sub
End Class
