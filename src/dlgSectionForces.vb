''' <summary>Grid of NEd, MEd, VEd (min, max) per section of the holder in Force.</summary>
Public Class dlgSectionForces

    ''' <summary>
    ''' The heading order must match the column indices in `Falt`: 0–2 are the minima and 3–5 are
    ''' the maxima.
    ''' </summary>
    Private ReadOnly m_Rubriker() As String = {"NEd min", "MEd min", "VEd min", "NEd max", "MEd max", "VEd max"}

    ''' <summary>The holder edited.</summary>
    Public Property Force As clsSectionForce_bas

    ''' <summary>
    ''' Maps a grid column to the field of `Force`'s currently loaded row, so the row must be loaded
    ''' before this is called. Any column above 4 returns `VEdmax`.
    ''' </summary>
    Private Function Falt(c As Integer) As clsFlyttal
        Select Case c
            Case 0 : Return Force.NEdmin
            Case 1 : Return Force.MEdmin
            Case 2 : Return Force.VEdmin
            Case 3 : Return Force.NEdmax
            Case 4 : Return Force.MEdmax
            Case Else : Return Force.VEdmax
        End Select
    End Function

    ''' <summary>
    ''' The column limits and formats come from the fields themselves, so grid edits obey the same
    ''' ranges as the model. The row count is `MaxCount`, which can exceed the current line's count.
    ''' The extra rows are where new entries are typed.
    ''' </summary>
    Private Sub Grid_Init()
        With GridEdit
            .CornerLabel = If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Snitt", "Section")
            .NumberOfCols = m_Rubriker.Length
            .NumberOfRows = Force.MaxCount()
            For c As Integer = 0 To .NumberOfCols - 1
                .CurrentCol = c
                .ColLabel = m_Rubriker(c)
                .ColWidth = 80
                .ControlTyp = enumControlTyp.eEdittal
                .ColMinTal = Falt(c).MinTal
                .ColMaxTal = Falt(c).MaxTal
                .ColFormat = Falt(c).FormatTal
            Next c
            .SetRowLabels()
            .RowLabelWidth = 60
            .SetRowHeight(18)
            .Adjust(20)
            .SetFrmSize(Me, btnBacka, OKButton, 12)
        End With
    End Sub

    ''' <summary>
    ''' The grid is shaped first, then cleared, then filled, because the fill relies on the column
    ''' count set by `Grid_Init`.
    ''' </summary>
    Private Sub dlgSectionForces_Shown() Handles MyBase.Shown
        Me.Text = Force.Desc()
        Grid_Init()
        GridEdit.Clear()
        SetDataToGridEdit()

        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
    End Sub

    ''' <summary>
    ''' `Load(r)` makes `Falt` return row r's values. Rows past the line's count stay empty after
    ''' `Clear`.
    ''' </summary>
    Private Sub SetDataToGridEdit()
        For r As Integer = 0 To Force.Count(Force.Line) - 1
            Force.Load(r)
            GridEdit.CurrentRow = r
            For c As Integer = 0 To GridEdit.NumberOfCols - 1
                GridEdit.CurrentCol = c
                GridEdit.Num = Falt(c).num
            Next c
        Next r
    End Sub

    ''' <summary>Saves changed rows (and rows beyond the line's count), so untouched rows keep full precision.</summary>
    Private Sub GetDataFromGrid()
        ' Walks the grid until its end. For each existing row, every cell is compared as text with
        ' the field, and only differing cells are assigned. Rows at or beyond `Count` start from
        ' `init()` and are always saved. For example, with `Count` 3 and 5 grid rows, rows 0–2 are
        ' saved only if changed, while rows 3 and 4 are always saved.
        Dim r As Integer = 0
        Do While Not GridEdit.eof(r)
            Dim bAndrad As Boolean = r >= Force.Count(Force.Line)
            If bAndrad Then
                Force.init()
            Else
                Force.Load(r)
            End If
            For c As Integer = 0 To GridEdit.NumberOfCols - 1
                GridEdit.CurrentCol = c
                If GridEdit.Txt <> Falt(c).txt Then
                    Falt(c).num = GridEdit.Num
                    bAndrad = True
                End If
            Next c
            If bAndrad Then Force.Save(r)
            r += 1
        Loop
    End Sub

    ''' <summary>
    ''' Each finished cell edit commits the whole grid to `Force` at once.
    ''' </summary>
    Private Sub GridEdit_CellEndEdit() Handles GridEdit.CellEndEdit
        GetDataFromGrid()
    End Sub

    Private Sub OKButton_Click() Handles OKButton.Click
        ' `EndEdit` first, so the cell still being typed in is committed before it is read. Back
        ' does the same.
        GridEdit.EndEdit()
        GetDataFromGrid()
        Me.Hide()
    End Sub

    Private Sub btnBacka_Click() Handles btnBacka.Click
        GridEdit.EndEdit()
        GetDataFromGrid()
        Me.Hide()
    End Sub
End Class
