''' <summary>The model's reinforcement, lines and options.</summary>
Public Class clsReinforcement
    Public Lines As New clsLines
    Public Lengd As Single
    Public NoOfSections As Integer
    Public AsBending As New clsAsBending
    Public AsShear As New clsAsShear
    Public ShearBuffer As New clsShearBuffer
    Public ShearDimList As New List(Of clsShearDim)
    Public ifBendingAverage As New clsCheckJN(False)
    Public ifShearMax As New clsCheckJN
    Public ifShearAverage As New clsCheckJN(False)
    ''' <summary>
    ''' The list count from the last save or load; a different count marks the list as modified even
    ''' if no row reports a change.
    ''' </summary>
    Private m_iOldShearDimCount As Integer

    Public Function Modifierad_SetIndataParam() As Boolean
        ' Or, not OrElse, so both calls run even when the first already reports a change.
        Dim b As Boolean = AsBending.Modifierad_SetIndataParam() Or AsShear.Modifierad_SetIndataParam()
        Dim bDim As Boolean = ShearDimList.Count <> m_iOldShearDimCount
        For Each row In ShearDimList
            ' Or keeps every row's Modifierad call running instead of stopping at the first
            ' change.
            bDim = bDim Or row.Modifierad()
        Next
        ' Any change rewrites the whole list: the count first, then every row at index k.
        If bDim Then SetShearDim()
        Return b Or bDim
    End Function

    Private Sub SetShearDim()
        m_iOldShearDimCount = ShearDimList.Count
        synolorApp.InputParam.SetIndataParamInteger(enumInPar.ecdb_Reinforcement_sheardim_rad_Antal, ShearDimList.Count, 0, 0)
        For k = 0 To ShearDimList.Count - 1
            ShearDimList(k).SetIndataParam(0, k)
        Next
    End Sub

    Public Sub SetIndataParam()
        AsBending.SetIndataParam()
        AsShear.SetIndataParam()
        SetShearDim()
    End Sub

    Public Sub GetIndataParam()
        With synolorApp.InputParam
            AsBending.GetIndataParam()
            AsShear.GetIndataParam()
            ShearDimList.Clear()
            For k = 0 To .GetIndataParamInteger(enumInPar.ecdb_Reinforcement_sheardim_rad_Antal, 0, 0) - 1
                Dim row As New clsShearDim
                row.GetIndataParam(0, k)
                row.Modifierad()
                ShearDimList.Add(row)
            Next
            ' Syncing the count here keeps a freshly loaded list from counting as modified on the
            ' next check.
            m_iOldShearDimCount = ShearDimList.Count
        End With
    End Sub
End Class
