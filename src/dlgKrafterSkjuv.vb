' A dialog that shows four shear-force values per row (NEd, MEd, VEd, VpEd) in an editable grid
' and copies edits back into synolorApp.Construction.ULSShear.Force. When the dialog is shown, the
' grid is sized and labelled, then filled from the currently selected force line. If line options
' are enabled, a combo box is also filled with the line descriptions. Ending a cell edit, pressing
' OK or Back, and changing the line all call GetDataFromGrid first, so grid values reach Force
' before the dialog hides or reloads. Status tells the caller how the dialog was left.
Option Strict Off
Option Explicit On

Public Class dlgKrafterSkjuv

    Private m_Status As enumDialogStatus
    ''' <summary>
    ''' Index into clsLines.desc used for the combo's initial text; nothing here changes it, so the
    ''' entry at index 0 is shown.
    ''' </summary>
    Dim line As Int32 = 0
    ''' <summary>
    ''' Read when the form is constructed; Grid_Init reads MaxCount again so the row count matches
    ''' the value at display time.
    ''' </summary>
    Dim iAntalRader As Integer = synolorApp.Construction.ULSShear.Force.MaxCount

    Private Sub Grid_Init()

        '********************************************************
        'Dimensionera grid                                      *
        '********************************************************
        iAntalRader = synolorApp.Construction.ULSShear.Force.MaxCount

        'Rubriker 
        Dim strLabel() As String = {"NEd", "MEd", "VEd", "VpEd"}
        Dim strLabelSv() As String = {"NEd", "MEd", "VEd", "VpEd"}

        Dim txt As String = "Section"
        Dim txtSv As String = "Snitt"

        'Välj språk för snittstorheter
        Dim arrString() As String
        Dim cornerString As String

        ' Both label arrays hold the same symbols, so language only changes the corner text.
        If clsfrm.CurrentLanguage = enumLanguage.Sv Then
            arrString = strLabelSv
            cornerString = txtSv
        Else
            arrString = strLabel
            cornerString = txt
        End If

        With GridEdit
            .CornerLabel = cornerString

            .NumberOfCols = 4
            .NumberOfRows = iAntalRader
            Dim c As Int16
            ' Every column takes NEd's minimum, maximum and format, so MEd, VEd and VpEd are
            ' limited and formatted the same way.
            For c = 0 To .NumberOfCols - 1
                .CurrentCol = c
                'Kolumntiteln
                .ColLabel = arrString(c)
                .ControlTyp = enumControlTyp.eEdittal
                .ColMinTal = synolorApp.Construction.ULSShear.Force.NEd.MinTal
                .ColMaxTal = synolorApp.Construction.ULSShear.Force.NEd.MaxTal
                .ColFormat = synolorApp.Construction.ULSShear.Force.NEd.FormatTal
            Next c
            .SetRowLabels()
            .SetRowHeight(18)
            .Adjust(20)

            'Ställer in formens bredd till kolumnernas ytterkant och flyttar
            'knapparna
            .SetFrmSize(Me, btnBacka, OKButton, 12)
            ' The grid, both buttons and the form all move or grow by the same 30, after
            ' SetFrmSize has placed them. This keeps their spacing and leaves a strip above the
            ' grid.
            .Top += 30
            Me.Height += 30
            btnBacka.Top += 30
            OKButton.Top += 30


        End With

    End Sub

    Private Sub GridEdit_CellEndEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEdit.CellEndEdit
        GetDataFromGrid()
    End Sub

    Private Sub dlgKrafterSkjuv_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Grid_Init()
        SetDataToGridEdit()

        cmbLinjeVal.Visible = bOptionLinjer

        If bOptionLinjer = True Then
            cmbLinjeVal.Items.Clear()
            For i As Int16 = 0 To clsLines.Count - 1
                cmbLinjeVal.Items.Add(clsLines.desc(i))
            Next
            cmbLinjeVal.Text = clsLines.desc(line)
        End If

        'Hantera visning av knapp Nästa resp Stäng

        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        ' Stays eBreak unless OK or Back overwrites it, so closing the dialog any other way
        ' reports a break.
        m_Status = enumDialogStatus.eBreak

    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

        GetDataFromGrid()
        Me.Hide()
        m_Status = enumDialogStatus.eNext

    End Sub

    Private Sub btnBacka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBacka.Click

        GetDataFromGrid()
        Me.Hide()
        m_Status = enumDialogStatus.ePrevious

    End Sub

    ''' <summary>
    ''' Read by the caller after the dialog hides to decide whether to go to the next or previous
    ''' step.
    ''' </summary>
    Public Property Status() As enumDialogStatus
        Get
            Status = m_Status
        End Get
        Set(ByVal vNewValue As enumDialogStatus)
            m_Status = vNewValue
        End Set
    End Property

    ''' <summary>
    ''' Grid values are saved before Line changes and the grid is cleared and reloaded for the new
    ''' line.
    ''' </summary>
    Private Sub cmbLinjeVal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLinjeVal.SelectedIndexChanged

        'Hämta data
        GetDataFromGrid()

        'Skriv valda kraftspalt
        synolorApp.Construction.ULSShear.Force.Line = cmbLinjeVal.SelectedIndex

        'Töm grid
        GridEdit.Clear()

        'Initiera Grid
        SetDataToGridEdit()

    End Sub

    Private Sub mnuFileOpen_Click()
        Dim strFilename As String = ""
        If strFilename <> vbNullString Then SetDataToGridEdit()
    End Sub

    Private Sub SetDataToGridEdit()

        '***************************************************************
        'SKriver daten till griden                                     *
        '***************************************************************

        Dim r As Int16
        ' Fills only count(Line) rows of the selected line; after Clear, rows up to the grid's
        ' MaxCount are left empty. Load(r) fills the NEd, MEd, VEd and VpEd values that the column
        ' switch below reads.
        For r = 0 To synolorApp.Construction.ULSShear.Force.count(synolorApp.Construction.ULSShear.Force.Line) - 1
            synolorApp.Construction.ULSShear.Force.Load(r)
            Dim c As Int16
            For c = 0 To GridEdit.NumberOfCols - 1
                GridEdit.CurrentRow = r
                GridEdit.CurrentCol = c
                Select Case c
                    Case 0                'case 0
                        GridEdit.Num = synolorApp.Construction.ULSShear.Force.NEd.Num
                    Case 1                'case 1
                        GridEdit.Num = synolorApp.Construction.ULSShear.Force.MEd.Num
                    Case 2
                        GridEdit.Num = synolorApp.Construction.ULSShear.Force.VEd.Num
                    Case 3
                        GridEdit.Num = synolorApp.Construction.ULSShear.Force.VpEd.Num
                End Select
            Next c
        Next r                                        'extern loop

    End Sub

    Private Sub GetDataFromGrid()

        Dim r As Int16 = 0
        ' Stops at the first row where eof is true. Each earlier row is copied column by column
        ' into the Force values and stored with Save(r).
        Do While Not GridEdit.eof(r)
            Dim c As Int16
            For c = 0 To GridEdit.NumberOfCols - 1
                'Här kodas det beroende på antal kolumner
                GridEdit.CurrentCol = c
                ' Column order here mirrors SetDataToGridEdit (0 NEd, 1 MEd, 2 VEd, 3 VpEd), so
                ' both must change together.
                Select Case c
                    Case 0                'case 0
                        synolorApp.Construction.ULSShear.Force.NEd.Num = GridEdit.Num
                    Case 1                'case 1
                        synolorApp.Construction.ULSShear.Force.MEd.Num = GridEdit.Num
                    Case 2
                        synolorApp.Construction.ULSShear.Force.VEd.Num = GridEdit.Num
                    Case 3
                        synolorApp.Construction.ULSShear.Force.VpEd.Num = GridEdit.Num
                End Select
            Next c
            synolorApp.Construction.ULSShear.Force.Save(r)
            r += 1
        Loop                                          'extern loop

    End Sub
End Class
