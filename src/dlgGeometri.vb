''' <summary>Guide step 4: the geometry path, one grid row per section (x in m, dimensions in mm).</summary>
Public Class dlgGeometri

    ''' <summary>
    ''' Twelve headings, one per column. Column 4 (colTyp) is the section type and has no Falt
    ''' field.
    ''' </summary>
    Private ReadOnly m_Rubriker() As String = {"x (m)", "hok", "huk", "Nexc", "Typ", "bw", "bf top", "t top", "ts top", "bf bot", "t bot", "ts bot"}
    ''' <summary>Column of the section type (1..10).</summary>
    Private Const colTyp As Integer = 4

    ''' <summary>
    ''' Maps a column to its path field on the loaded section. Column 11 and any unlisted index
    ''' return tsu, and callers send column 4 to Typ instead.
    ''' </summary>
    Private Function Falt(c As Integer) As clsFlyttal
        With synolorApp.Construction.Geometry.path
            Select Case c
                Case 0 : Return .scrd
                Case 1 : Return .hok
                Case 2 : Return .huk
                Case 3 : Return .Nexc
                Case 5 : Return .bw
                Case 6 : Return .bfo
                Case 7 : Return .tfo
                Case 8 : Return .tso
                Case 9 : Return .bfu
                Case 10 : Return .tfu
                Case Else : Return .tsu
            End Select
        End With
    End Function

    ''' <summary>
    ''' Column 0 (x) is shown in metres as stored. Every other column is stored in metres and shown
    ''' in mm, so 0.25 shows as 250.
    ''' </summary>
    Private Function Skala(c As Integer) As Single
        Return If(c = 0, 1.0F, 1000.0F)
    End Function

    Private Function FormatTal(c As Integer) As String
        ' x shows with three decimals and the dimensions as whole millimetres.
        Return If(c = 0, "0.000", "0")
    End Function

    Private Sub Grid_Init()
        With GridEdit
            .CornerLabel = If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Snitt", "Section")
            .NumberOfCols = m_Rubriker.Length
            ' One row per section of the current reinforcement.
            .NumberOfRows = synolorApp.Construction.CurrentReinforcment.NoOfSections
            For c As Integer = 0 To .NumberOfCols - 1
                .CurrentCol = c
                .ColLabel = m_Rubriker(c)
                .ColWidth = If(c = 0, 70, 55)
                .ControlTyp = enumControlTyp.eEdittal
                If c = colTyp Then
                    ' The Typ column uses its own limits unscaled.
                    .ColMinTal = synolorApp.Construction.Geometry.path.Typ.MinTal
                    .ColMaxTal = synolorApp.Construction.Geometry.path.Typ.MaxTal
                Else
                    ' Limits are scaled to the shown unit: a MaxTal of 2 becomes 2000 mm.
                    .ColMinTal = Falt(c).MinTal * Skala(c)
                    .ColMaxTal = Falt(c).MaxTal * Skala(c)
                End If
                .ColFormat = FormatTal(c)
            Next c
            .SetRowLabels()
            .RowLabelWidth = 60
            .SetRowHeight(18)
            .Adjust(20)
            .SetFrmSize(Me, btnBacka, OKButton, 12)
        End With
    End Sub

    Private Sub dlgGeometri_Shown() Handles MyBase.Shown
        ' Builds the rows from the guide's earlier steps.
        synolorApp.Construction.CheckModifierad(False)
        Grid_Init()
        ' The grid is resized first, then cleared and filled, so no values from an earlier showing
        ' remain.
        GridEdit.Clear()
        SetDataToGridEdit()

        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        Status = enumDialogStatus.eBreak
    End Sub

    Private Sub SetDataToGridEdit()
        With synolorApp.Construction.Geometry.path
            For r As Integer = 0 To GridEdit.NumberOfRows - 1
                ' Section r must be loaded before Falt reads its fields for that row.
                .Load(r)
                GridEdit.CurrentRow = r
                For c As Integer = 0 To GridEdit.NumberOfCols - 1
                    GridEdit.CurrentCol = c
                    ' Typ is written unscaled; every other column goes through Skala.
                    GridEdit.Num = If(c = colTyp, .Typ.num, Falt(c).num * Skala(c))
                Next c
            Next r
        End With
    End Sub

    ''' <summary>Writes back only changed rows, keeping full precision elsewhere.</summary>
    Private Sub GetDataFromGrid()
        Dim r As Integer = 0
        With synolorApp.Construction.Geometry.path
            ' Reads rows until the grid reports the end, not up to NumberOfRows.
            Do While Not GridEdit.eof(r)
                .Load(r)
                Dim bAndrad As Boolean = False
                For c As Integer = 0 To GridEdit.NumberOfCols - 1
                    GridEdit.CurrentCol = c
                    If c = colTyp Then
                        ' Typ is compared as an integer, and a change is written directly.
                        If .Typ.num <> CInt(GridEdit.Num) Then
                            .Typ.num = CInt(GridEdit.Num)
                            bAndrad = True
                        End If
                    ElseIf GridEdit.Txt <> (Falt(c).num * Skala(c)).ToString(FormatTal(c), Globalization.CultureInfo.InvariantCulture) Then
                        Falt(c).num = GridEdit.Num / Skala(c)
                        bAndrad = True
                    End If
                Next c
                ' Only rows with a change are saved.
                If bAndrad Then .Save(r)
                r += 1
            Loop
        End With
    End Sub

    Private Sub OKButton_Click() Handles OKButton.Click
        ' Commits the cell being edited, so its value is read.
        GridEdit.EndEdit()
        GetDataFromGrid()
        Me.Hide()
        Status = enumDialogStatus.eNext
    End Sub

    Private Sub btnBacka_Click() Handles btnBacka.Click
        ' Back also commits and stores the grid, keeping edits when moving back.
        GridEdit.EndEdit()
        GetDataFromGrid()
        Me.Hide()
        Status = enumDialogStatus.ePrevious
    End Sub

    Property Status As enumDialogStatus
End Class
