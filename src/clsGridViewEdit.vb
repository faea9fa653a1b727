Imports System.Globalization

''' <summary>Editing grid addressed by CurrentRow/CurrentCol; setters ignore bad indexes.</summary>
Public Class clsGridViewEdit
    Inherits DataGridView

    ''' <summary>
    ''' Per-column settings, indexed by column number and grown on demand by SetColItem; they are
    ''' not resized when columns are added or removed, so an entry stays with its index.
    ''' </summary>
    Private m_Format As New List(Of String)
    Private m_Min As New List(Of Single)
    Private m_Max As New List(Of Single)
    Private m_Typ As New List(Of enumControlTyp)

    ''' <summary>
    ''' Rows come only from NumberOfRows, and the cell accessors work on CurrentRow and CurrentCol
    ''' rather than on the user's selection.
    ''' </summary>
    Public Sub New()
        AllowUserToAddRows = False
        AllowUserToDeleteRows = False
        AllowUserToOrderColumns = False
        MultiSelect = False
        SelectionMode = DataGridViewSelectionMode.CellSelect
    End Sub

    ''' <summary>
    ''' Hides DataGridView.CurrentRow; this index only chooses what the accessors address and does
    ''' not move the selection. Out-of-range values make getters return defaults and setters do
    ''' nothing.
    ''' </summary>
    Public Shadows Property CurrentRow As Integer
    Public Property CurrentCol As Integer

    Public Property NumberOfCols As Integer
        Get
            Return ColumnCount
        End Get
        Set(value As Integer)
            ' New columns are text columns; removal takes columns from the end, and a negative
            ' value removes every column.
            While Columns.Count < value
                Dim c As New DataGridViewTextBoxColumn()
                c.SortMode = DataGridViewColumnSortMode.NotSortable
                Columns.Add(c)
            End While
            While Columns.Count > value AndAlso Columns.Count > 0
                Columns.RemoveAt(Columns.Count - 1)
            End While
            ' Also covers columns that existed before, so no column can be sorted and row order
            ' stays as the code set it.
            For Each c As DataGridViewColumn In Columns
                c.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End Set
    End Property

    Public Property NumberOfRows As Integer
        Get
            Return RowCount
        End Get
        Set(value As Integer)
            ' Rows are set only once columns exist, since DataGridView refuses rows without
            ' columns; a negative count becomes zero.
            If ColumnCount > 0 Then RowCount = Math.Max(0, value)
        End Set
    End Property

    Private Function CellOk() As Boolean
        Return CurrentRow >= 0 AndAlso CurrentRow < RowCount AndAlso CurrentCol >= 0 AndAlso CurrentCol < ColumnCount
    End Function

    Private Function ColOk() As Boolean
        Return CurrentCol >= 0 AndAlso CurrentCol < ColumnCount
    End Function

    ''' <summary>
    ''' Returns the setting of CurrentCol, or def when that column never got one, e.g. the format of
    ''' column 5 with three stored entries gives "0.00".
    ''' </summary>
    Private Function ColItem(Of T)(list As List(Of T), def As T) As T
        If CurrentCol >= 0 AndAlso CurrentCol < list.Count Then Return list(CurrentCol)
        Return def
    End Function

    ''' <summary>
    ''' Pads with def up to CurrentCol, so setting column 3 on an empty list gives {def, def, def,
    ''' value}; an index beyond ColumnCount is still stored.
    ''' </summary>
    Private Sub SetColItem(Of T)(list As List(Of T), def As T, value As T)
        If CurrentCol < 0 Then Return
        While list.Count <= CurrentCol
            list.Add(def)
        End While
        list(CurrentCol) = value
    End Sub

    ''' <summary>The current cell as a number ("" or text that is no number reads 0).</summary>
    Public Property Num As Single
        Get
            Dim v As Double
            If clsFlyttal.ParseTal(Txt, v) Then Return CSng(v)
            Return 0
        End Get
        Set(value As Single)
            ' Formats with the column's format in invariant culture, e.g. 3.14159 with "0.00"
            ' stores "3.14", so Num then reads back the rounded value.
            If CellOk() Then Me(CurrentCol, CurrentRow).Value = value.ToString(ColFormat, CultureInfo.InvariantCulture)
        End Set
    End Property

    Public Property Txt As String
        Get
            ' A missing cell and a Nothing value both read as "", which Num and Bool then treat as
            ' 0 and False.
            If Not CellOk() Then Return ""
            Dim o As Object = Me(CurrentCol, CurrentRow).Value
            If o Is Nothing Then Return ""
            Return o.ToString()
        End Get
        Set(value As String)
            If CellOk() Then Me(CurrentCol, CurrentRow).Value = value
        End Set
    End Property

    Public Property Bool As Boolean
        Get
            Dim b As Boolean
            ' Accepts "True" or "False" in any case; the setter writes value.ToString(), which
            ' this reads back, and any other text reads False.
            Return Boolean.TryParse(Txt, b) AndAlso b
        End Get
        Set(value As Boolean)
            If CellOk() Then Me(CurrentCol, CurrentRow).Value = value.ToString()
        End Set
    End Property

    Public Property ToolTip As String
        Get
            If Not CellOk() Then Return ""
            Return Me(CurrentCol, CurrentRow).ToolTipText
        End Get
        Set(value As String)
            ' Nothing is stored as "".
            If CellOk() Then Me(CurrentCol, CurrentRow).ToolTipText = If(value, "")
        End Set
    End Property

    Public Property ColLabel As String
        Get
            If Not ColOk() Then Return ""
            Return Columns(CurrentCol).HeaderText
        End Get
        Set(value As String)
            If ColOk() Then Columns(CurrentCol).HeaderText = If(value, "")
        End Set
    End Property

    Public Property ColWidth As Integer
        Get
            If Not ColOk() Then Return 0
            Return Columns(CurrentCol).Width
        End Get
        Set(value As Integer)
            ' Widths of zero or less are ignored.
            If ColOk() AndAlso value > 0 Then Columns(CurrentCol).Width = value
        End Set
    End Property

    Public Property ColAlign As DataGridViewContentAlignment
        Get
            If Not ColOk() Then Return DataGridViewContentAlignment.NotSet
            Return Columns(CurrentCol).DefaultCellStyle.Alignment
        End Get
        Set(value As DataGridViewContentAlignment)
            If ColOk() Then Columns(CurrentCol).DefaultCellStyle.Alignment = value
        End Set
    End Property

    Public Property ColFormat As String
        Get
            ' A column with no stored settings gets format "0.00" and the full Single range as
            ' limits, so it accepts every parsed number.
            Return ColItem(m_Format, "0.00")
        End Get
        Set(value As String)
            SetColItem(m_Format, "0.00", If(value, "0.00"))
        End Set
    End Property

    Public Property ColMinTal As Single
        Get
            Return ColItem(m_Min, Single.MinValue)
        End Get
        Set(value As Single)
            SetColItem(m_Min, Single.MinValue, value)
        End Set
    End Property

    Public Property ColMaxTal As Single
        Get
            Return ColItem(m_Max, Single.MaxValue)
        End Get
        Set(value As Single)
            SetColItem(m_Max, Single.MaxValue, value)
        End Set
    End Property

    ''' <summary>eText/eTal: read-only; eEdittal: checked against the limits.</summary>
    Public Property ControlTyp As enumControlTyp
        Get
            Return ColItem(m_Typ, enumControlTyp.eEditText)
        End Get
        Set(value As enumControlTyp)
            SetColItem(m_Typ, enumControlTyp.eEditText, value)
            ' ReadOnly is True only for eText or eTal; any other type sets it False, so changing
            ' the type back makes the column editable again. The type is stored even for an index
            ' beyond ColumnCount.
            If ColOk() Then Columns(CurrentCol).ReadOnly = (value = enumControlTyp.eText Or value = enumControlTyp.eTal)
        End Set
    End Property

    Public Property CornerLabel As String
        Get
            ' "" is chosen only when the header value is Nothing; any other object is turned into
            ' text.
            Return If(TopLeftHeaderCell.Value, "").ToString()
        End Get
        Set(value As String)
            TopLeftHeaderCell.Value = If(value, "")
        End Set
    End Property

    Public Property CornerToolTip As String
        Get
            Return TopLeftHeaderCell.ToolTipText
        End Get
        Set(value As String)
            TopLeftHeaderCell.ToolTipText = If(value, "")
        End Set
    End Property

    Public Property RowLabel As String
        Get
            If CurrentRow < 0 OrElse CurrentRow >= RowCount Then Return ""
            Return If(Rows(CurrentRow).HeaderCell.Value, "").ToString()
        End Get
        Set(value As String)
            If CurrentRow >= 0 AndAlso CurrentRow < RowCount Then Rows(CurrentRow).HeaderCell.Value = If(value, "")
        End Set
    End Property

    Public Property RowLabelWidth As Integer
        Get
            Return RowHeadersWidth
        End Get
        Set(value As Integer)
            ' Values under 4 are ignored, keeping the assignment within what DataGridView accepts
            ' for the row header width.
            If value >= 4 Then RowHeadersWidth = value
        End Set
    End Property

    Public Property RowHeight As Integer
        Get
            Return RowTemplate.Height
        End Get
        Set(value As Integer)
            ' Delegates so the template and the existing rows change together.
            SetRowHeight(value)
        End Set
    End Property

    ''' <summary>Row headers 1..N.</summary>
    Public Sub SetRowLabels()
        For r As Integer = 0 To RowCount - 1
            ' e.g. three rows get headers "1", "2", "3"; rows added afterwards get no label until
            ' this runs again.
            Rows(r).HeaderCell.Value = (r + 1).ToString(CultureInfo.InvariantCulture)
        Next
    End Sub

    Public Sub SetRowHeight(h As Integer)
        ' Heights under 2 are ignored.
        If h < 2 Then Return
        ' The template sizes rows added later and is what Adjust reads; the loop resizes rows that
        ' already exist.
        RowTemplate.Height = h
        For Each r As DataGridViewRow In Rows
            r.Height = h
        Next
    End Sub

    ''' <summary>Sizes the grid to its columns and at most maxRows rows.</summary>
    Public Sub Adjust(maxRows As Integer)
        ' Example: row headers 40, two columns of 60, 8 rows and maxRows 5 give w = 40 + 3 + 120
        ' plus the scroll bar width, since 8 > 5; with column header 23 and row height 22, h = 23
        ' + 5 × 22 + 3 = 136.
        Dim w As Integer = If(RowHeadersVisible, RowHeadersWidth, 0) + 3
        For Each c As DataGridViewColumn In Columns
            w += c.Width
        Next
        If RowCount > maxRows Then w += SystemInformation.VerticalScrollBarWidth
        ' Height assumes every row has RowTemplate.Height, which holds when heights were set
        ' through SetRowHeight.
        Dim h As Integer = If(ColumnHeadersVisible, ColumnHeadersHeight, 0) + Math.Min(RowCount, maxRows) * RowTemplate.Height + 3
        Size = New Size(w, h)
    End Sub

    ''' <summary>Places the grid, the buttons below it and sizes the form around them.</summary>
    Public Sub SetFrmSize(frm As Form, btnLeft As Button, btnRight As Button, margin As Integer)
        ' Reads Bottom and Right after moving the grid, so its Size should already be set, e.g. by
        ' Adjust.
        Location = New Point(margin, margin)
        Dim top As Integer = Bottom + margin
        ' Example: margin 10, grid right edge 300, buttons 75 wide: right = max(300, 166) = 300,
        ' so the right button starts at 225, the left button at 144, and the client width is 310.
        Dim right As Integer = Math.Max(Me.Right, margin + btnLeft.Width + 6 + btnRight.Width)
        btnRight.Location = New Point(right - btnRight.Width, top)
        btnLeft.Location = New Point(btnRight.Left - 6 - btnLeft.Width, top)
        frm.ClientSize = New Size(right + margin, btnRight.Bottom + margin)
    End Sub

    ''' <summary>True past the last row; otherwise selects the row.</summary>
    Public Function eof(row As Integer) As Boolean
        ' At the end CurrentRow is left as it was, so the accessors still address the last row
        ' read. A negative row is stored and returns False, and the accessors then give defaults.
        If row >= NumberOfRows Then Return True
        CurrentRow = row
        Return False
    End Function

    ''' <summary>Blanks every cell and error mark.</summary>
    Public Sub Clear()
        ' Rows, columns and per-column settings stay; only values and error marks are reset.
        For Each r As DataGridViewRow In Rows
            For Each c As DataGridViewCell In r.Cells
                c.Value = ""
            Next
            r.ErrorText = ""
        Next
    End Sub

    Protected Overrides Sub OnCellValidating(e As DataGridViewCellValidatingEventArgs)
        MyBase.OnCellValidating(e)
        ' Only columns whose stored type is eEdittal are checked; a column never given a type has
        ' an index beyond m_Typ and passes unchecked.
        If e.ColumnIndex < 0 OrElse e.ColumnIndex >= m_Typ.Count OrElse m_Typ(e.ColumnIndex) <> enumControlTyp.eEdittal Then Return
        ' ColMinTal and ColMaxTal read at CurrentCol, so it is switched to the edited column and
        ' restored afterwards, leaving the caller's column as it was.
        Dim saveCol As Integer = CurrentCol
        CurrentCol = e.ColumnIndex
        Dim v As Double
        Dim s As String = If(e.FormattedValue, "").ToString()
        ' Example: limits 0 and 10, typing 12 cancels, the editor stays open, and the row shows
        ' "Value between 0 and 10" until a valid value or Esc.
        If Not clsFlyttal.ParseTal(s, v) OrElse v < ColMinTal OrElse v > ColMaxTal Then
            e.Cancel = True
            Rows(e.RowIndex).ErrorText = "Value between " & ColMinTal.ToString(CultureInfo.InvariantCulture) & " and " & ColMaxTal.ToString(CultureInfo.InvariantCulture)
        Else
            ' A valid value clears the row's mark, including one that came from another column of
            ' the same row.
            Rows(e.RowIndex).ErrorText = ""
        End If
        CurrentCol = saveCol
    End Sub

    ''' <summary>Esc cancels the edit and the row's error mark (Mono raises no CellEndEdit then).</summary>
    Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
        ' The mark is cleared before the base handles the key, and it is the base that cancels the
        ' edit.
        If e.KeyCode = Keys.Escape AndAlso CurrentCell IsNot Nothing Then Rows(CurrentCell.RowIndex).ErrorText = ""
        Return MyBase.ProcessDataGridViewKey(e)
    End Function
End Class
