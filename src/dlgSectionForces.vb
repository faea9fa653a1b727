''' <summary>
''' Section forces > ULS bending, SLS crack control, SLS crack width and the six fatigue holders:
''' a grid of NEd, MEd and VEd (min and max, kN and kNm) per section of the holder given in Force.
''' </summary>
Public Class dlgSectionForces

    Private m_Force As clsSectionForce_bas
    Private ReadOnly m_Rubriker() As String = {"NEd min", "MEd min", "VEd min", "NEd max", "MEd max", "VEd max"}

    ''' <summary>
    ''' The holder edited; frmMain sets it before every opening.
    ''' </summary>
    Public Property Force() As clsSectionForce_bas
        Get
            Return m_Force
        End Get
        Set(ByVal value As clsSectionForce_bas)
            m_Force = value
        End Set
    End Property

    ''' <summary>
    ''' The holder field of column c, in the order of m_Rubriker.
    ''' </summary>
    Private Function Falt(ByVal c As Integer) As clsFlyttal
        Select Case c
            Case 0 : Return m_Force.NEdmin
            Case 1 : Return m_Force.MEdmin
            Case 2 : Return m_Force.VEdmin
            Case 3 : Return m_Force.NEdmax
            Case 4 : Return m_Force.MEdmax
            Case Else : Return m_Force.VEdmax
        End Select
    End Function

    Private Sub Grid_Init()
        With GridEdit
            .CornerLabel = If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Snitt", "Section")
            .NumberOfCols = m_Rubriker.Length
            .NumberOfRows = m_Force.MaxCount()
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
            ' Room for the line choice above the grid.
            .Top += 30
            Me.Height += 30
            btnBacka.Top += 30
            OKButton.Top += 30
        End With
    End Sub

    Private Sub dlgSectionForces_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.Text = m_Force.Desc()
        Grid_Init()
        GridEdit.Clear()
        SetDataToGridEdit()

        cmbLinjeVal.Visible = bOptionLinjer
        If bOptionLinjer Then
            cmbLinjeVal.Items.Clear()
            For i As Integer = 0 To clsLines.Count - 1
                cmbLinjeVal.Items.Add(clsLines.desc(i))
            Next
            cmbLinjeVal.SelectedIndex = m_Force.Line
        End If

        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
    End Sub

    ''' <summary>
    ''' Fills the rows the current line has; Load(r) puts row r of Force.Line into the six fields.
    ''' </summary>
    Private Sub SetDataToGridEdit()
        For r As Integer = 0 To m_Force.Count(m_Force.Line) - 1
            m_Force.Load(r)
            GridEdit.CurrentRow = r
            For c As Integer = 0 To GridEdit.NumberOfCols - 1
                GridEdit.CurrentCol = c
                GridEdit.Num = Falt(c).num
            Next c
        Next r
    End Sub

    ''' <summary>
    ''' Row r is saved as section r of Force.Line when a cell of it was changed, so untouched rows
    ''' keep their unrounded values; rows beyond the line's count are added.
    ''' </summary>
    Private Sub GetDataFromGrid()
        Dim r As Integer = 0
        Do While Not GridEdit.eof(r)
            Dim bAndrad As Boolean = r >= m_Force.Count(m_Force.Line)
            If bAndrad Then
                m_Force.init()
            Else
                m_Force.Load(r)
            End If
            For c As Integer = 0 To GridEdit.NumberOfCols - 1
                GridEdit.CurrentCol = c
                If GridEdit.Txt <> Falt(c).txt Then
                    Falt(c).num = GridEdit.Num
                    bAndrad = True
                End If
            Next c
            If bAndrad Then m_Force.Save(r)
            r += 1
        Loop
    End Sub

    Private Sub GridEdit_CellEndEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEdit.CellEndEdit
        GetDataFromGrid()
    End Sub

    Private Sub cmbLinjeVal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLinjeVal.SelectedIndexChanged
        GetDataFromGrid()
        m_Force.Line = cmbLinjeVal.SelectedIndex
        GridEdit.Clear()
        SetDataToGridEdit()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        GridEdit.EndEdit()
        GetDataFromGrid()
        Me.Hide()
    End Sub

    Private Sub btnBacka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBacka.Click
        GridEdit.EndEdit()
        GetDataFromGrid()
        Me.Hide()
    End Sub
End Class
