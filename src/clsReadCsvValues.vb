''' <summary>CSV fields by column name; separator ';', ',' or Tab.</summary>
Public Class clsReadCsvValues
    ''' <summary>
    ''' m_szNames holds the wanted column names by column number, and m_iMap holds each column's
    ''' index among the split header fields, or -1 when Init found no match.
    ''' </summary>
    Private m_szNames As String() = {}
    Private m_iMap As Integer() = {}
    Private m_szValues As String() = {}
    Private m_iCols As Integer
    Private m_iCol As Integer
    Private m_chSep As Char = ";"c

    Public WriteOnly Property Cols As Integer
        Set(value As Integer)
            m_iCols = value
            ' ReDim Preserve keeps the names and map entries already set; a smaller value drops
            ' the trailing columns.
            ReDim Preserve m_szNames(value - 1)
            ReDim Preserve m_iMap(value - 1)
        End Set
    End Property

    ''' <summary>Current column; beyond Cols adds columns.</summary>
    Public WriteOnly Property Col As Integer
        Set(value As Integer)
            m_iCol = value
            ' For example, with 2 columns, setting Col = 3 sets Cols to 4, which grows both arrays
            ' to indices 0..3.
            If value >= m_iCols Then Cols = value + 1
        End Set
    End Property

    Public WriteOnly Property ColName As String
        Set(value As String)
            ' Writes to whichever column Col last selected, so Col must be set before ColName.
            m_szNames(m_iCol) = value
        End Set
    End Property

    Public Sub Init(szHeader As String)
        ' The separator check runs in order, so a header containing both ';' and ',' uses ';'; a
        ' header with neither falls back to Tab.
        If szHeader.Contains(";") Then
            m_chSep = ";"c
        ElseIf szHeader.Contains(",") Then
            m_chSep = ","c
        Else
            m_chSep = ControlChars.Tab
        End If
        Dim szFields As String() = szHeader.Split(m_chSep)
        For i = 0 To m_iCols - 1
            m_iMap(i) = -1
            If Not String.IsNullOrEmpty(m_szNames(i)) Then
                For k = 0 To szFields.Length - 1
                    ' Header fields are trimmed and compared without regard to case; Exit For
                    ' keeps the first match when the header repeats a name.
                    If String.Equals(szFields(k).Trim(), m_szNames(i), StringComparison.OrdinalIgnoreCase) Then
                        m_iMap(i) = k
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    Public Sub ValuesFromCsvString(szRow As String)
        ' Rows are split with the separator detected by the last Init call; fields are not trimmed
        ' here.
        m_szValues = szRow.Split(m_chSep)
    End Sub

    ''' <summary>Trimmed field of column iCol in the last row, or "".</summary>
    Public Function GetColValue(iCol As Integer) As String
        ' Returns "" for a column outside 0..Cols-1, for a name with no header match, and for a
        ' row with fewer fields than the mapped index.
        If iCol < 0 OrElse iCol >= m_iCols OrElse m_iMap(iCol) < 0 OrElse m_iMap(iCol) >= m_szValues.Length Then Return ""
        Return m_szValues(m_iMap(iCol)).Trim()
    End Function
End Class

