''' <summary>The rows of a text file, handed out one by one.</summary>
Public Class clsFileXMLBuffert
    Public Property FilePath As String
    Private m_szRows As New List(Of String)
    Private m_iRow As Integer

    Public Sub ReadFile()
        m_szRows.Clear()
        m_iRow = 0
        If Not String.IsNullOrEmpty(FilePath) AndAlso File.Exists(FilePath) Then
            m_szRows.AddRange(File.ReadAllLines(FilePath, System.Text.Encoding.Default))
        End If
    End Sub

    Public Sub Reset()
        m_iRow = 0
    End Sub

    ''' <summary>The next row; False after the last.</summary>
    Public Function GetRow(ByRef szRow As String) As Boolean
        If m_iRow >= m_szRows.Count Then Return False
        szRow = m_szRows(m_iRow)
        m_iRow += 1
        Return True
    End Function
End Class
