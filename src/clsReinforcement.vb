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
    Private m_iOldShearDimCount As Integer

    Public Function Modifierad_SetIndataParam() As Boolean
        Dim bFlags As Boolean = ifBendingAverage.Modifierad() Or ifShearMax.Modifierad() Or ifShearAverage.Modifierad()
        If bFlags Then SetFlags()
        Dim b As Boolean = bFlags Or AsBending.Modifierad_SetIndataParam() Or AsShear.Modifierad_SetIndataParam()
        Dim bDim As Boolean = ShearDimList.Count <> m_iOldShearDimCount
        For Each row In ShearDimList
            bDim = bDim Or row.Modifierad()
        Next
        If bDim Then SetShearDim()
        Return b Or bDim
    End Function

    Private Sub SetFlags()
        With synolorApp.InputParam
            .SetIndataParamText(enumInPar.eArmering_omBendingAverage, ifBendingAverage.ValueJN, 0, 0)
            .SetIndataParamText(enumInPar.eArmering_omShearMax, ifShearMax.ValueJN, 0, 0)
            .SetIndataParamText(enumInPar.eArmering_omShearAverage, ifShearAverage.ValueJN, 0, 0)
        End With
    End Sub

    Private Sub SetShearDim()
        m_iOldShearDimCount = ShearDimList.Count
        synolorApp.InputParam.SetIndataParamInteger(enumInPar.ecdb_Reinforcement_sheardim_rad_Antal, ShearDimList.Count, 0, 0)
        For k = 0 To ShearDimList.Count - 1
            ShearDimList(k).SetIndataParam(0, k)
        Next
    End Sub

    Public Sub SetIndataParam()
        SetFlags()
        AsBending.SetIndataParam()
        AsShear.SetIndataParam()
        SetShearDim()
    End Sub

    Public Sub GetIndataParam()
        With synolorApp.InputParam
            If .GetOmIndataDefinierat(enumInPar.eArmering_omBendingAverage, 0, 0) Then
                ifBendingAverage.ValueJN = .GetIndataParamText(enumInPar.eArmering_omBendingAverage, 0, 0)
                ifShearMax.ValueJN = .GetIndataParamText(enumInPar.eArmering_omShearMax, 0, 0)
                ifShearAverage.ValueJN = .GetIndataParamText(enumInPar.eArmering_omShearAverage, 0, 0)
            End If
            AsBending.GetIndataParam()
            AsShear.GetIndataParam()
            ShearDimList.Clear()
            For k = 0 To .GetIndataParamInteger(enumInPar.ecdb_Reinforcement_sheardim_rad_Antal, 0, 0) - 1
                Dim row As New clsShearDim
                row.GetIndataParam(0, k)
                row.Modifierad()
                ShearDimList.Add(row)
            Next
            m_iOldShearDimCount = ShearDimList.Count
        End With
        ifBendingAverage.Modifierad() : ifShearMax.Modifierad() : ifShearAverage.Modifierad()
    End Sub
End Class
