''' <summary>Lines: shared names; per check the lines with results.</summary>
Public Class clsLines
    ''' <summary>
    ''' Shared by every instance, so Init changes the names and Count seen by all of them.
    ''' </summary>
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

    ''' <summary>Sets the line names.</summary>
    Public Shared Sub Init(names As IList(Of String))
        m_Names = New List(Of String)
        ' Nothing gives an empty list, so Count becomes 0.
        If names IsNot Nothing Then m_Names.AddRange(names)
    End Sub

    ''' <summary>Name of line i, else "Line i+1".</summary>
    Public Shared Function desc(i As Integer) As String
        If i >= 0 AndAlso i < m_Names.Count AndAlso Not String.IsNullOrEmpty(m_Names(i)) Then Return m_Names(i)
        Return "Line " & (i + 1).ToString()
    End Function

    ''' <summary>Line number in four characters.</summary>
    Public Shared Function desc4(i As Integer) As String
        ' Right-aligned, e.g. i = 7 gives "   8"; a number with more than four digits keeps only
        ' its last four.
        Return Right(Space(4) & CStr(i + 1), 4)
    End Function

    ''' <summary>Fills the per-check lists; clamps current.</summary>
    Public Sub Fill(lstUls As IEnumerable(Of Integer), lstShear As IEnumerable(Of Integer), lstSls As IEnumerable(Of Integer), lstFat As IEnumerable(Of Integer))
        All.Clear() : ULSBending.Clear() : ULSShear.Clear() : SLSBending.Clear() : Fatigue.Clear()
        For i = 0 To Count - 1
            All.Add(i)
        Next
        ULSBending.AddRange(lstUls)
        ULSShear.AddRange(lstShear)
        SLSBending.AddRange(lstSls)
        Fatigue.AddRange(lstFat)
        ' Keeps current within 0..Count-1; with Count 0 it becomes 0.
        current = Math.Max(0, Math.Min(current, Count - 1))
    End Sub
End Class
