Imports System.Math

''' <summary>Concrete class and inputs with derived strengths [MPa]; material report.</summary>
Public Class clsConcreteMaterial
    ''' <summary>Concrete class; fck is read from the text.</summary>
    Public Betongklass As New clsAlternativLista({"C12/15", "C16/20", "C20/25", "C25/30", "C30/37", "C35/45", "C40/50",
                                                  "C45/55", "C50/60", "C55/67", "C60/75", "C70/85", "C80/95", "C90/105"}, 5)
    ''' <summary>
    ''' Reported in the SLS block as its enum member name without the first character (eXC4 gives
    ''' "XC4"), and stored in the input file as an integer.
    ''' </summary>
    Public Exponeringsklass_ok As eExponeringsklass = eExponeringsklass.eXC4
    Public Exponeringsklass_uk As eExponeringsklass = eExponeringsklass.eXC4
    ''' <summary>
    ''' Printed the same way as the exposure classes, so eL100 appears as "L100".
    ''' </summary>
    Public Livslangsklass As eLivslangsklass = eLivslangsklass.eL100
    ''' <summary>
    ''' Only reported here, with the first character of the member name dropped (eStd gives "Std");
    ''' it is not used in any strength formula in this class.
    ''' </summary>
    Public EcNad As enumEcNad = enumEcNad.eStd
    ''' <summary>αcc (EN 1992-2 3.1.6(101)P).</summary>
    Public alfacc As New clsFlyttal(0.5, 1, "0.00", 0.85)
    ''' <summary>k1 of (6.76).</summary>
    Public k1fat As New clsFlyttal(0.5, 1, "0.00", 0.85)
    ''' <summary>The project's design situation.</summary>
    Public Designsituation As New clsDesignsituation
    ''' <summary>
    ''' Input snapshot from the last write or read; it starts as Nothing, so the first
    ''' Modifierad_SetIndataParam call always finds a change and writes.
    ''' </summary>
    Private m_szSaved As String

    ''' <summary>fck [MPa] from the class text.</summary>
    Public ReadOnly Property fck As Single
        Get
            ' The class text has the form "C<fck>/<cube>"; fck is the digits between the leading
            ' letter and the slash.
            Dim s As String = Betongklass.text
            ' InStr is 1-based and gives 0 when there is no slash, so text without a slash yields
            ' fck = 0.
            Dim p As Integer = InStr(s, "/")
            If p < 3 Then Return 0
            ' For "C30/37", p = 4 and Mid(s, 2, 2) = "30", so fck = 30; for "C90/105", Mid gives
            ' "90". Val returns 0 for non-numeric text.
            Return CSng(Val(Mid(s, 2, p - 2)))
        End Get
    End Property
    Public ReadOnly Property fcm As Single
        Get
            ' Mean strength is fck + 8 MPa, so C30/37 gives 38.
            Return fck + 8
        End Get
    End Property
    Public ReadOnly Property fctm As Single
        Get
            ' The exponent binds before the multiplication, so C30 gives 0.3 * 30^(2/3) = 2.90
            ' MPa; above C50/60 the log form applies instead, so C60 gives 2.12 * ln(1 + 68/10) =
            ' 4.35 MPa.
            If fck <= 50 Then Return CSng(0.3 * fck ^ (2 / 3))
            Return CSng(2.12 * Log(1 + fcm / 10))
        End Get
    End Property
    Public ReadOnly Property fctk005 As Single
        Get
            ' C30 gives 0.7 * 2.90 = 2.03 MPa.
            Return 0.7F * fctm
        End Get
    End Property
    Public ReadOnly Property Ecm As Single
        Get
            ' fcm in MPa gives Ecm in MPa; C30 gives 22000 * 3.8^0.3 ≈ 32 800 MPa.
            Return CSng(22000 * (fcm / 10) ^ 0.3)
        End Get
    End Property
    ''' <summary>γc by design situation (Table 2.1N).</summary>
    Public ReadOnly Property gammaC As Single
        Get
            ' Designsituation keeps its value in a Shared field, so this follows whatever value
            ' was last set through any instance. Any situation that is neither Accidental nor SLS
            ' falls to 1.5.
            Select Case Designsituation.Value
                Case enumDesignsituation.Accidental : Return 1.2F
                Case enumDesignsituation.SLS : Return 1.0F
                Case Else : Return 1.5F
            End Select
        End Get
    End Property
    Public ReadOnly Property fcd As Single
        Get
            ' C30 with αcc = 0.85 in the persistent situation gives 0.85 * 30 / 1.5 = 17.0 MPa.
            Return alfacc.num * fck / gammaC
        End Get
    End Property
    Public ReadOnly Property fctd As Single
        Get
            ' C30 gives 2.03 / 1.5 = 1.35 MPa.
            Return fctk005 / gammaC
        End Get
    End Property
    ''' <summary>εcu3 (Table 3.1).</summary>
    Public ReadOnly Property ecu3 As Single
        Get
            If fck <= 50 Then Return 0.0035F
            ' C60 gives (2.6 + 35 * 0.3^4) / 1000 = 0.00288. At fck = 50 the formula gives about
            ' 0.00350, so the two branches meet; at C90 it reaches 0.0026.
            Return CSng((2.6 + 35 * ((90 - fck) / 100) ^ 4) / 1000)
        End Get
    End Property
    Public ReadOnly Property lambda As Single
        Get
            If fck <= 50 Then Return 0.8F
            ' C60 gives 0.8 - 10/400 = 0.775; C90 gives 0.70.
            Return 0.8F - (fck - 50) / 400
        End Get
    End Property
    Public ReadOnly Property eta As Single
        Get
            If fck <= 50 Then Return 1.0F
            ' C60 gives 0.95; C90 gives 0.80.
            Return 1.0F - (fck - 50) / 200
        End Get
    End Property
    ''' <summary>fcd,fat (6.76) [MPa], βcc = 1.</summary>
    Public ReadOnly Property fcdfat As Single
        Get
            ' This uses a fixed γc of 1.5 rather than gammaC, so the design situation has no
            ' effect on it. C30 with k1 = αcc = 0.85 gives 0.85 * 17.0 * 0.88 = 12.7 MPa.
            Return k1fat.num * (alfacc.num * fck / 1.5F) * (1 - fck / 250)
        End Get
    End Property

    Private Shared Function Sv() As Boolean
        Return clsfrm.CurrentLanguage = enumLanguage.Sv
    End Function

    ''' <summary>
    ''' "SLS" is the same in both languages; every value other than Accidental and SLS gets the
    ''' persistent/transient text.
    ''' </summary>
    Private Shared Function DesignsituationText(e As enumDesignsituation) As String
        Select Case e
            Case enumDesignsituation.Accidental : Return If(Sv(), "Olyckslast", "Accidental")
            Case enumDesignsituation.SLS : Return "SLS"
            Case Else : Return If(Sv(), "Varaktig/tillfällig", "Persistent/transient")
        End Select
    End Function

    Private Sub Row(szText As String, v As Single, szFmt As String, szUnit As String)
        ' Label at column 1, value right-aligned in the given Fw.d field from column 50, one
        ' space, then the unit. A value too wide for its field prints as stars. Row("fck", 30,
        ' "F8.1", "MPa") puts "    30.0 MPa" at column 50.
        synolorApp.Doc.AddWrite(New String() {"A", "T50", szFmt, "1X", "A"}, New Object() {szText, v, szUnit})
    End Sub

    Private Sub RowText(szText As String, szValue As String)
        ' The text value starts at column 50, which lines it up with the numeric fields of Row.
        synolorApp.Doc.AddWrite(New String() {"A", "T50", "A"}, New Object() {szText, szValue})
    End Sub

    ''' <summary>Material report.</summary>
    Public Sub UtMaterial(AsTop As clsRebar_bas, AsBottom As clsRebar_bas, Stirrup As clsRebar_bas)
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        With synolorApp.Doc
            .AddRows(2)
            ' The trailing "@" makes the doc writer print this as a bold caption with the dots and
            ' "@" removed.
            .AddText(If(sv, "Material....@", "Materials....@"))
            ' Starts a new page when fewer than 5 lines are left, so the caption is not split from
            ' the table it heads.
            .BeginTable(5)
            RowText(If(sv, "Betongklass", "Concrete class"), Betongklass.text)
            Row("fck", fck, "F8.1", "MPa")
            Row("alfa,cc", alfacc.num, "F8.2", "")
            Row("gamma,c", gammaC, "F8.2", "")
            Row("fcd", fcd, "F8.1", "MPa")
            Row("fctm", fctm, "F8.2", "MPa")
            Row("fctk,0.05", fctk005, "F8.2", "MPa")
            Row("Ecm", Ecm, "F8.0", "MPa")
            ' Strain is shown in per mille, so 0.0035 prints as 3.50.
            Row("eps,cu3", ecu3 * 1000, "F8.2", If(sv, "promille", "per mille"))
            RowText(If(sv, "Dimensioneringssituation", "Design situation"), DesignsituationText(Designsituation.Value))
            RowText(If(sv, "Nationell bilaga", "National annex"), EcNad.ToString().Substring(1))
            ' names and bars are parallel arrays; index k pairs each label with its bar.
            Dim names As String() = If(sv, New String() {"Ök", "Uk", "Byglar"}, New String() {"Top", "Bottom", "Stirrups"})
            Dim bars As clsRebar_bas() = {AsTop, AsBottom, Stirrup}
            For k = 0 To 2
                ' A Nothing bar is skipped, so a caller can omit, for example, the stirrups.
                If bars(k) Is Nothing Then Continue For
                ' Table is called on each bar before any of its values are read.
                bars(k).Table()
                ' γs is derived as fyk / fyd, for example 500 / 434.8 = 1.15; when fyd is not
                ' positive, 0 is printed instead of dividing.
                Dim gs As Single = If(bars(k).fyd > 0, bars(k).fyk / bars(k).fyd, 0)
                .AddRows(1)
                RowText(names(k) & If(sv, ", kvalitet", ", grade"), bars(k).Desc)
                Row("fyk", bars(k).fyk, "F8.1", "MPa")
                Row("gamma,s", gs, "F8.2", "")
                Row("fyd", bars(k).fyd, "F8.1", "MPa")
                Row("Es", bars(k).Es, "F8.0", "MPa")
                ' fi * 1000 is printed in mm, so fi is taken in metres: 0.016 prints as 16.0.
                Row("Diameter", bars(k).fi * 1000, "F8.1", "mm")
            Next
            ' The fatigue rows appear only when the construction's fatigue option is set.
            If synolorApp.Construction.omFatigue.Value Then
                .AddRows(1)
                Row("k1,fat", k1fat.num, "F8.2", "")
                Row("fcd,fat", fcdfat, "F8.1", "MPa")
            End If
            .EndTable()
        End With
    End Sub

    ''' <summary>SLS material block.</summary>
    Public Sub ReportConcreteSLS()
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        With synolorApp.Doc
            .AddRows(2)
            .AddText(If(sv, "SLS, betong....@", "SLS, concrete....@"))
            .BeginTable(5)
        End With
        ' Row and RowText write through synolorApp.Doc themselves, so these rows go into the table
        ' opened above even outside the With block.
        RowText(If(sv, "Exponeringsklass ök", "Exposure class top"), Exponeringsklass_ok.ToString().Substring(1))
        RowText(If(sv, "Exponeringsklass uk", "Exposure class bottom"), Exponeringsklass_uk.ToString().Substring(1))
        RowText(If(sv, "Livslängdsklass", "Life class"), Livslangsklass.ToString().Substring(1))
        Row("fct,eff = fctm", fctm, "F8.2", "MPa")
        Row("Ecm", Ecm, "F8.0", "MPa")
        Row("kt (7.3.4)", clsSLSCrackWidth.kt, "F8.2", "")
        ' k1 to k4 and the stress limits are fixed numbers printed here, not values computed by
        ' this class. The unit column carries the alternative value, so this line reads "0.8 /
        ' 1.6".
        Row("k1 (7.3.4), " & If(sv, "kamstång/slät", "ribbed/plain"), 0.8, "F8.1", "/ 1.6")
        Row("k2 (7.3.4), " & If(sv, "böjning/dragning", "bending/tension"), 0.5, "F8.1", "/ 1.0")
        Row("k3 (7.3.4)", 3.4, "F8.1", "")
        Row("k4 (7.3.4)", 0.425, "F8.3", "")
        Row("k3 (7.2), " & If(sv, "stål", "steel") & " 0.8 fyk", 0.8, "F8.1", "")
        Row("k1 (7.2), " & If(sv, "betong", "concrete") & " 0.6 fck", 0.6, "F8.1", "")
        synolorApp.Doc.EndTable()
    End Sub

#Region "Indata"
    Private Function Snapshot() As String
        ' The snapshot holds the same eight inputs that SetIndataParam writes, enums as integers
        ' and numbers as text, so any change to them yields a different string.
        Return String.Join("|", Betongklass.text, CInt(Exponeringsklass_ok), CInt(Exponeringsklass_uk), CInt(Livslangsklass),
                           CInt(EcNad), alfacc.num, k1fat.num, CInt(Designsituation.Value))
    End Function

    Public Sub SetIndataParam()
        With synolorApp.InputParam
            ' Every input is written under its own key with both indices 0.
            .SetIndataParamText(enumInPar.eMaterial_Betongklass, Betongklass.text, 0, 0)
            .SetIndataParamInteger(enumInPar.eMaterial_Exponeringsklass_Ok, Exponeringsklass_ok, 0, 0)
            .SetIndataParamInteger(enumInPar.eMaterial_Exponeringsklass_Uk, Exponeringsklass_uk, 0, 0)
            .SetIndataParamInteger(enumInPar.eMaterial_Livslangsklass, Livslangsklass, 0, 0)
            .SetIndataParamInteger(enumInPar.eMaterial_Designsituation, Designsituation.Value, 0, 0)
            .SetIndataParamInteger(enumInPar.eMaterial_EcNad, EcNad, 0, 0)
            .SetIndataParamSingle(enumInPar.eMaterial_Alfacc, alfacc.num, 0, 0)
            .SetIndataParamSingle(enumInPar.eMaterial_k1fat, k1fat.num, 0, 0)
        End With
        ' The values just written become the baseline for the change test.
        m_szSaved = Snapshot()
    End Sub

    ''' <summary>Reads the input file; missing keys keep the current value.</summary>
    Public Sub GetIndataParam()
        With synolorApp.InputParam
            ' Each key is read only when the file defines it; otherwise the current value stays.
            If .GetOmIndataDefinierat(enumInPar.eMaterial_Betongklass, 0, 0) Then Betongklass.text = .GetIndataParamText(enumInPar.eMaterial_Betongklass, 0, 0)
            If .GetOmIndataDefinierat(enumInPar.eMaterial_Exponeringsklass_Ok, 0, 0) Then Exponeringsklass_ok = .GetIndataParamInteger(enumInPar.eMaterial_Exponeringsklass_Ok, 0, 0)
            If .GetOmIndataDefinierat(enumInPar.eMaterial_Exponeringsklass_Uk, 0, 0) Then Exponeringsklass_uk = .GetIndataParamInteger(enumInPar.eMaterial_Exponeringsklass_Uk, 0, 0)
            If .GetOmIndataDefinierat(enumInPar.eMaterial_Livslangsklass, 0, 0) Then Livslangsklass = .GetIndataParamInteger(enumInPar.eMaterial_Livslangsklass, 0, 0)
            ' This sets the shared design situation, so every clsDesignsituation instance sees the
            ' new value.
            If .GetOmIndataDefinierat(enumInPar.eMaterial_Designsituation, 0, 0) Then Designsituation.Value = .GetIndataParamInteger(enumInPar.eMaterial_Designsituation, 0, 0)
            If .GetOmIndataDefinierat(enumInPar.eMaterial_EcNad, 0, 0) Then EcNad = .GetIndataParamInteger(enumInPar.eMaterial_EcNad, 0, 0)
            If .GetOmIndataDefinierat(enumInPar.eMaterial_Alfacc, 0, 0) Then alfacc.num = .GetIndataParamSingle(enumInPar.eMaterial_Alfacc, 0, 0)
            If .GetOmIndataDefinierat(enumInPar.eMaterial_k1fat, 0, 0) Then k1fat.num = .GetIndataParamSingle(enumInPar.eMaterial_k1fat, 0, 0)
        End With
        ' The snapshot is taken after reading, so freshly loaded values do not count as modified.
        m_szSaved = Snapshot()
    End Sub

    ''' <summary>True (and the inputs written) when an input changed.</summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        ' No change returns False with nothing written; a change goes through SetIndataParam,
        ' which also resets the baseline.
        If Snapshot() = m_szSaved Then Return False
        SetIndataParam()
        Return True
    End Function
#End Region
End Class
