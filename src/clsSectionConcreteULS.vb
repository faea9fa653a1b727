''' <summary>Section data of the ULS calculation: rebars, concrete, layer data.</summary>
Public Class clsSectionConcreteULS
    Public AsTop As New clsRebar_bas With {.Desc = "B500B", .fi = 0.02}
    Public AsBottom As New clsRebar_bas With {.Desc = "B500B", .fi = 0.02}
    Public Stirrup As New clsRebar_bas With {.Desc = "B500B", .fi = 0.012}
    Public Section As New clsDesignSection
    ''' <summary>
    ''' Snapshot text of grades, diameters, covers and bars per layer at the last read or write.
    ''' Modifierad_SetIndataParam uses it to decide whether to write again.
    ''' </summary>
    Private m_szSaved As String

    ''' <summary>The project's concrete.</summary>
    Public ReadOnly Property Concrete As clsConcreteMaterial
        Get
            Return synolorApp.Construction.ConcreteMaterial
        End Get
    End Property

    ''' <summary>Rebar of the top (env min) or bottom (env max) face.</summary>
    Public Function Bar(env As enumEnvelope) As clsRebar_bas
        ' enumEnvelope.min maps to the top bar and any other value to the bottom bar. CalcFace
        ' gets the opposite bar by passing the swapped envelope.
        Return If(env = enumEnvelope.min, AsTop, AsBottom)
    End Function

    ''' <summary>Stirrup diameter [m]; 0 when stirrups are not in use.</summary>
    Public Function FiW() As Single
        ' Returning 0 when omBygel is false removes the stirrup from the cover-to-centre distances
        ' that CalcFace builds from this value.
        Return If(synolorApp.Construction.omBygel.Value, Stirrup.fi, 0)
    End Function

    ''' <summary>Recomputes fyk/fyd of the three rebars.</summary>
    Public Sub Refresh()
        ' clsULSBending.Calc calls this before designing any section, so all three bars match
        ' their current grade and diameter.
        AsTop.Table() : AsBottom.Table() : Stirrup.Table()
    End Sub

#Region "Indata"
    Private Function Snapshot() As String
        With Section
            Return String.Join("|", AsTop.Desc, AsTop.fi, AsBottom.Desc, AsBottom.fi, Stirrup.Desc, Stirrup.fi,
                               .cTop.num, .cBottom.num, .cStirrup.num, .nPerLayerTop.num, .nPerLayerBottom.num)
        End With
    End Function

    ''' <summary>Per edge: grade, diameter, cover; bars per layer.</summary>
    Public Sub SetIndataParam()
        ' Index k pairs bars and covers as 0 top, 1 bottom, 2 stirrup. The same k is the first
        ' index of each edge key, so reading and writing must keep this order.
        Dim bars As clsRebar_bas() = {AsTop, AsBottom, Stirrup}
        Dim covers As clsFlyttal() = {Section.cTop, Section.cBottom, Section.cStirrup}
        With synolorApp.InputParam
            For k = 0 To 2
                .SetIndataParamText(enumInPar.eArmering_Kant_Kvalitet, bars(k).Desc, k, 0)
                .SetIndataParamSingle(enumInPar.eArmering_Kant_Diameter, bars(k).fi, k, 0)
                .SetIndataParamSingle(enumInPar.eArmering_Kant_Tackskikt, covers(k).num, k, 0)
            Next
            .SetIndataParamInteger(enumInPar.eArmering_Lager_AntalJarn_Ok, Section.nPerLayerTop.num, 0, 0)
            .SetIndataParamInteger(enumInPar.eArmering_Lager_AntalJarn_Uk, Section.nPerLayerBottom.num, 0, 0)
        End With
        m_szSaved = Snapshot()
    End Sub

    Public Sub GetIndataParam()
        Dim bars As clsRebar_bas() = {AsTop, AsBottom, Stirrup}
        Dim covers As clsFlyttal() = {Section.cTop, Section.cBottom, Section.cStirrup}
        With synolorApp.InputParam
            For k = 0 To 2
                ' Only keys defined in the file overwrite a field. The rest keep their values,
                ' which start as B500B, 0.02 m bars and a 0.012 m stirrup.
                If .GetOmIndataDefinierat(enumInPar.eArmering_Kant_Kvalitet, k, 0) Then bars(k).Desc = .GetIndataParamText(enumInPar.eArmering_Kant_Kvalitet, k, 0)
                If .GetOmIndataDefinierat(enumInPar.eArmering_Kant_Diameter, k, 0) Then bars(k).fi = .GetIndataParamSingle(enumInPar.eArmering_Kant_Diameter, k, 0)
                If .GetOmIndataDefinierat(enumInPar.eArmering_Kant_Tackskikt, k, 0) Then covers(k).num = .GetIndataParamSingle(enumInPar.eArmering_Kant_Tackskikt, k, 0)
            Next
            If .GetOmIndataDefinierat(enumInPar.eArmering_Lager_AntalJarn_Ok, 0, 0) Then Section.nPerLayerTop.num = .GetIndataParamInteger(enumInPar.eArmering_Lager_AntalJarn_Ok, 0, 0)
            If .GetOmIndataDefinierat(enumInPar.eArmering_Lager_AntalJarn_Uk, 0, 0) Then Section.nPerLayerBottom.num = .GetIndataParamInteger(enumInPar.eArmering_Lager_AntalJarn_Uk, 0, 0)
        End With
        m_szSaved = Snapshot()
    End Sub

    ''' <summary>True (and written) when a value changed.</summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        ' The snapshot holds eleven values, the same eleven that SetIndataParam writes. Any
        ' difference rewrites all of them and resets the snapshot.
        If Snapshot() = m_szSaved Then Return False
        SetIndataParam()
        Return True
    End Function
#End Region
End Class
