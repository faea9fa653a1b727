''' <summary>SLS crack-width inputs per face: wkmax [m] and ζ.</summary>
Public Class clsSectionConcreteSLS
    Public wkmaxtop As Single = 0.0003
    Public wkmaxbottom As Single = 0.0003
    Public Zetatop As Single = 1.0
    Public Zetabottom As Single = 1.0
    ''' <summary>
    ''' Pipe-joined text of the four values as last written to or read from InputParam.
    ''' Modifierad_SetIndataParam compares the current text against it to spot edits.
    ''' </summary>
    Private m_szSaved As String

    Private Function Snapshot() As String
        Return String.Join("|", wkmaxtop, wkmaxbottom, Zetatop, Zetabottom)
    End Function

    Public Sub SetIndataParam()
        With synolorApp.InputParam
            .SetIndataParamSingle(enumInPar.eParam_wkmax_Ok, wkmaxtop, 0, 0)
            .SetIndataParamSingle(enumInPar.eParam_wkmax_Uk, wkmaxbottom, 0, 0)
            .SetIndataParamSingle(enumInPar.eParam_Zeta_Ok, Zetatop, 0, 0)
            .SetIndataParamSingle(enumInPar.eParam_Zeta_Uk, Zetabottom, 0, 0)
        End With
        m_szSaved = Snapshot()
    End Sub

    Public Sub GetIndataParam()
        With synolorApp.InputParam
            ' A field is overwritten only when the file defines its key. An absent key keeps the
            ' current value, initially 0.0003 m or 1.0.
            If .GetOmIndataDefinierat(enumInPar.eParam_wkmax_Ok, 0, 0) Then wkmaxtop = .GetIndataParamSingle(enumInPar.eParam_wkmax_Ok, 0, 0)
            If .GetOmIndataDefinierat(enumInPar.eParam_wkmax_Uk, 0, 0) Then wkmaxbottom = .GetIndataParamSingle(enumInPar.eParam_wkmax_Uk, 0, 0)
            If .GetOmIndataDefinierat(enumInPar.eParam_Zeta_Ok, 0, 0) Then Zetatop = .GetIndataParamSingle(enumInPar.eParam_Zeta_Ok, 0, 0)
            If .GetOmIndataDefinierat(enumInPar.eParam_Zeta_Uk, 0, 0) Then Zetabottom = .GetIndataParamSingle(enumInPar.eParam_Zeta_Uk, 0, 0)
        End With
        m_szSaved = Snapshot()
    End Sub

    ''' <summary>True (and written) when a value changed.</summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        ' Equal text means nothing changed. Any difference rewrites all four values, and
        ' SetIndataParam then refreshes the snapshot, so a second call without edits returns
        ' False.
        If Snapshot() = m_szSaved Then Return False
        SetIndataParam()
        Return True
    End Function
End Class
