''' <summary>Moment reductions over supports; IndexMEdRed applies on every line.</summary>
Public Class clsForceReduction
    Public list As New List(Of clsForceRowReduction)
    ''' <summary>
    ''' This field is Shared, so it is a single map for the whole program, keyed by support section.
    ''' It holds only rows whose eMoment is not None and is rebuilt by UpdateIndex.
    ''' </summary>
    Public Shared IndexMEdRed As New Dictionary(Of Integer, clsForceRowReduction)
    ''' <summary>
    ''' Holds the row count at the last Synchronize, SetIndataParam or GetIndataParam. A different
    ''' count makes Modifierad_SetIndataParam report a change even when no remaining row changed,
    ''' for example after a row was removed.
    ''' </summary>
    Private m_iSavedCount As Integer

    ''' <summary>One row per support section of path.</summary>
    Public Sub Synchronize(path As clsGeometryPath)
        Dim NoOfSections As Integer = synolorApp.Construction.NoOfSections.num
        ' The sorted set removes duplicates, so a section that is a support on several lines
        ' yields a single row.
        Dim supports As New SortedSet(Of Integer)
        Dim iLine As Integer = path.Line
        For l = 0 To clsLines.Count - 1
            ' isSupport reads the current Line, so path.Line is switched to each line in turn. The
            ' caller's line is restored right after the loop.
            path.Line = l
            For s = 0 To NoOfSections - 1
                If path.isSupport(s) Then supports.Add(s)
            Next
        Next
        path.Line = iLine
        ' Rows for sections that are no longer supports are dropped. Rows for sections that remain
        ' keep their settings, and only new supports get a fresh row.
        list.RemoveAll(Function(r) Not supports.Contains(r.Section))
        For Each s In supports
            If Not list.Exists(Function(r) r.Section = s) Then list.Add(New clsForceRowReduction(s))
        Next
        list.Sort(Function(a, b) a.Section.CompareTo(b.Section))
        For Each r In list
            ' Clamps RedSection to 0..NoOfSections-2 so that RedSection+1 is still a section. With
            ' N=10, a RedSection of 12 becomes 8. With N=1 the upper bound is -1, and Math.Max
            ' then raises it to 0.
            r.RedSection = Math.Max(0, Math.Min(r.RedSection, NoOfSections - 2))
            ' Called to take a new snapshot, so the clamping and the new rows are not reported as
            ' edits later.
            r.Modifierad()
        Next
        m_iSavedCount = list.Count
    End Sub

    Public Sub UpdateIndex()
        IndexMEdRed.Clear()
        For Each r In list
            If r.eMoment <> enumForceRowReduction.None Then IndexMEdRed(r.Section) = r
        Next
    End Sub

    Public Function Modifierad_SetIndataParam() As Boolean
        Dim b As Boolean = list.Count <> m_iSavedCount
        For Each r In list
            ' Uses Or rather than OrElse so that every row's Modifierad runs and each row's mark
            ' is cleared, even after a change has already been found.
            b = b Or r.Modifierad()
        Next
        If b Then SetIndataParam()
        Return b
    End Function

    Public Sub SetIndataParam()
        With synolorApp.InputParam
            ' The row count is written with id 0 and row 0; row k of the list is then written as
            ' row k of each column.
            .SetIndataParamInteger(enumInPar.eSnittkraftReduktion_rad_Antal, list.Count, 0, 0)
            For k = 0 To list.Count - 1
                .SetIndataParamInteger(enumInPar.eSnittkraftReduktion_rad_kol_Section, list(k).Section, 0, k)
                .SetIndataParamInteger(enumInPar.eSnittkraftReduktion_rad_kol_Typ, list(k).eMoment, 0, k)
                .SetIndataParamInteger(enumInPar.eSnittkraftReduktion_rad_kol_RedSection, list(k).RedSection, 0, k)
                .SetIndataParamInteger(enumInPar.eSnittkraftReduktion_rad_kol_Left, If(list(k).Left, 1, 0), 0, k)
                .SetIndataParamSingle(enumInPar.eSnittkraftReduktion_rad_kol_Bredd, list(k).UpplagsBredd.num, 0, k)
            Next
        End With
        m_iSavedCount = list.Count
    End Sub

    Public Sub GetIndataParam()
        list.Clear()
        With synolorApp.InputParam
            ' The loop bound is the stored row count, so with zero rows the list stays empty.
            For k = 0 To .GetIndataParamInteger(enumInPar.eSnittkraftReduktion_rad_Antal, 0, 0) - 1
                Dim r As New clsForceRowReduction(.GetIndataParamInteger(enumInPar.eSnittkraftReduktion_rad_kol_Section, 0, k))
                r.eMoment = CType(.GetIndataParamInteger(enumInPar.eSnittkraftReduktion_rad_kol_Typ, 0, k), enumForceRowReduction)
                r.RedSection = .GetIndataParamInteger(enumInPar.eSnittkraftReduktion_rad_kol_RedSection, 0, k)
                r.Left = .GetIndataParamInteger(enumInPar.eSnittkraftReduktion_rad_kol_Left, 0, k) <> 0
                r.UpplagsBredd.num = .GetIndataParamSingle(enumInPar.eSnittkraftReduktion_rad_kol_Bredd, 0, k)
                ' Takes a snapshot so that values just read are not later seen as user edits.
                r.Modifierad()
                list.Add(r)
            Next
        End With
        m_iSavedCount = list.Count
        ' Rebuilds the shared index so that IndexMEdRed matches the loaded rows.
        UpdateIndex()
    End Sub
End Class
