Imports System.Math

''' <summary>Required bending As per line, section and face; env min = top, max = bottom.</summary>
Public Class clsAsCalc
    ''' <summary>One result [m², m, MNm, MN]; Status an enumRebarStatusCode or enumSLSStatusCode.</summary>
    Public Class Result
        Public As_ As Single
        Public nBars, Layers As Integer
        Public d, xd, As2, MEd, NEd, fi As Single
        Public Status As Integer
    End Class

    Private Structure Key
        Dim Line, Section As Integer
        Dim Env As enumEnvelope
    End Structure

    ''' <summary>
    ''' Holds at most one Result per line, section and face. Save fills it, and every getter treats
    ''' a missing key as "no result" rather than throwing.
    ''' </summary>
    Private m_Data As New Dictionary(Of Key, Result)
    ''' <summary>Both faces: min (top), max (bottom).</summary>
    Public Shared ReadOnly Envs As enumEnvelope() = {enumEnvelope.min, enumEnvelope.max}
    ''' <summary>True for the SLS (crack width) store.</summary>
    Public ReadOnly IsSLS As Boolean

    Public Sub New(Optional bSLS As Boolean = False)
        IsSLS = bSLS
    End Sub

    Public Sub Clear()
        m_Data.Clear()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_Data.Count
        End Get
    End Property

    Public Sub Save(line As Integer, section As Integer, env As enumEnvelope, r As Result)
        ' Indexer assignment adds a new entry or overwrites an existing one, so repeated saves for
        ' the same key never fail.
        m_Data(New Key With {.Line = line, .Section = section, .Env = env}) = r
    End Sub

    Public Function TryGet(line As Integer, section As Integer, env As enumEnvelope, ByRef r As Result) As Boolean
        Return m_Data.TryGetValue(New Key With {.Line = line, .Section = section, .Env = env}, r)
    End Function

    ''' <summary>Unsigned As [mm²], 0 if absent.</summary>
    Public Function GetAsmm2(line As Integer, section As Integer, env As enumEnvelope) As Single
        Dim r As Result = Nothing
        ' As_ is in m², so 0.000804 m² comes back as 804 mm².
        If TryGet(line, section, env, r) Then Return r.As_ * 1000000.0F
        Return 0
    End Function

    ''' <summary>Effective depth [m] of the face of env, 0 if absent.</summary>
    Public Function GetD(line As Integer, section As Integer, env As enumEnvelope) As Single
        Dim r As Result = Nothing
        If TryGet(line, section, env, r) Then Return r.d
        Return 0
    End Function

    ''' <summary>
    ''' The top (min) face plots upward as +As and the bottom (max) face downward as −As, so both
    ''' faces share one diagram.
    ''' </summary>
    Friend Shared Function Sign(env As enumEnvelope) As Single
        Return If(env = enumEnvelope.min, 1.0F, -1.0F)
    End Function

    ''' <summary>Appends one point per section with a result: X = scrd [m], Y = ±As [mm²].</summary>
    Public Sub Asmm2(env As enumEnvelope, line As Integer, NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        Dim r As Result = Nothing
        ' Sections without a stored result are skipped. X and Y may therefore hold fewer than
        ' NoOfSections points, but they always stay paired.
        For i = 0 To NoOfSections - 1
            If TryGet(line, i, env, r) Then
                X.Add(synolorApp.Construction.Geometry.path.GetScrd(line, i))
                Y.Add(Sign(env) * r.As_ * 1000000.0F)
            End If
        Next
    End Sub

    ''' <summary>Per section the largest As over the lines.</summary>
    Public Sub MaxAsmm2(env As enumEnvelope, lines As List(Of Integer), NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        Combined(env, lines, NoOfSections, X, Y, False)
    End Sub

    ''' <summary>Per section the mean As over the lines with a result.</summary>
    Public Sub MedelAsmm2(env As enumEnvelope, lines As List(Of Integer), NoOfSections As Integer, X As List(Of Single), Y As List(Of Single))
        Combined(env, lines, NoOfSections, X, Y, True)
    End Sub

    Private Sub Combined(env As enumEnvelope, lines As List(Of Integer), NoOfSections As Integer, X As List(Of Single), Y As List(Of Single), bMean As Boolean)
        ' Nothing or an empty list adds no points; the lines(0) lookup below needs at least one
        ' line.
        If lines Is Nothing OrElse lines.Count = 0 Then Return
        Dim r As Result = Nothing
        For i = 0 To NoOfSections - 1
            ' Counters restart for each section; n counts only the lines that have a result at
            ' this section.
            Dim n As Integer = 0, sum As Single = 0, mx As Single = 0
            For Each line In lines
                If TryGet(line, i, env, r) Then
                    n += 1 : sum += r.As_ : mx = Max(mx, r.As_)
                End If
            Next
            ' A section with no result on any line adds no point.
            If n = 0 Then Continue For
            ' X is taken from the first line in the list, even when that line has no result at
            ' this section.
            X.Add(synolorApp.Construction.Geometry.path.GetScrd(lines(0), i))
            ' Example: results of 400 and 600 mm² on two lines and none on a third give a mean of
            ' 500 (divided by n = 2) or a max of 600. On the top face these plot as +500 or +600.
            Y.Add(Sign(env) * If(bMean, sum / n, mx) * 1000000.0F)
        Next
    End Sub

    ''' <summary>Status code of the report column.</summary>
    Friend Function StatusCode(s As Integer) As String
        ' The same integer is read as an SLS code in the crack-width store and as a rebar code
        ' otherwise. Any value not listed, including an unknown one, shows as OK.
        If IsSLS Then
            Select Case CType(s, enumSLSStatusCode)
                Case enumSLSStatusCode.Uncracked : Return "UNC"
                Case enumSLSStatusCode.NoSolution : Return "NOS"
                Case enumSLSStatusCode.SectionError : Return "SEC"
                Case enumSLSStatusCode.StressExceeded : Return "NOK"
                Case enumSLSStatusCode.ToManyLayers : Return "LAY"
                Case Else : Return "OK"
            End Select
        End If
        Select Case CType(s, enumRebarStatusCode)
            Case enumRebarStatusCode.ToManyLayers : Return "LAY"
            Case enumRebarStatusCode.SectionError : Return "SEC"
            Case enumRebarStatusCode.InternalError : Return "ERR"
            Case Else : Return "OK"
        End Select
    End Function

    ''' <summary>Layer table; nothing when no result is stored.</summary>
    Public Sub ReportLayer(lines As List(Of Integer), NoOfSections As Integer, Section As clsDesignSection)
        ' Nothing means no lines. An empty list gets past this check, but the scan below finds no
        ' result and returns.
        If lines Is Nothing Then Return
        Dim r As Result = Nothing
        Dim bAny As Boolean
        For Each line In lines
            For i = 0 To NoOfSections - 1
                ' Or, not OrElse, runs both lookups. Only bAny matters here; r is overwritten
                ' later.
                If TryGet(line, i, enumEnvelope.min, r) Or TryGet(line, i, enumEnvelope.max, r) Then bAny = True
            Next
        Next
        ' When nothing is stored, no heading, table or legend is written.
        If Not bAny Then Return
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        Dim head1 As String = If(sv, "Linj Snitt    x  Kant     MEd     NEd     As Järn   Ø Lag     d    As2",
                                     "Line Sect    x  Edge     MEd     NEd     As Bars   Ø Lay     d    As2")
        Dim head2 As String = If(sv, " nr   nr     m           kNm      kN    mm2        mm       mm    mm2",
                                     " no   no     m           kNm      kN    mm2        mm       mm    mm2")
        Dim edges As String() = If(sv, New String() {"Ök ", "Uk "}, New String() {"Top", "Bot"})
        ' Status codes met in the table, in first-seen order and without repeats, for the legend
        ' written after it.
        Dim used As New List(Of Integer)
        Dim doc As clsDoc = synolorApp.Doc
        doc.AddRows(2)
        If IsSLS Then
            doc.AddText(If(sv, "SLS, Armering för sprickbredd, 7.3.4....@", "SLS, Reinforcement for crack width, 7.3.4....@"))
        Else
            doc.AddText(If(sv, "ULS, Böjarmering, 6.1....@", "ULS, Bending reinforcement, EN 1992-1-1 6.1....@"))
        End If
        doc.BeginTable(5)
        For Each line In lines
            For i = 0 To NoOfSections - 1
                ' Only the sections selected for output in the report settings are listed.
                If Not synolorApp.Construction.Reportstd.omUtSnitt(i) Then Continue For
                For Each env In Envs
                    If Not TryGet(line, i, env, r) Then Continue For
                    ' The heading rows are added inside the table whenever PrintHeading(1) returns
                    ' True.
                    If doc.PrintHeading(1) Then
                        doc.AddRows(1) : doc.AddText(head1) : doc.AddText(head2)
                    End If
                    If Not used.Contains(r.Status) Then used.Add(r.Status)
                    ' Units are converted from MNm and MN to kNm and kN, from m² to mm² and from m
                    ' to mm; SLS rows print 0 for As2. edges is indexed by the numeric value of
                    ' env, so Top/Bot match min/max only while those convert to 0 and 1.
                    doc.AddWrite(New String() {"A", "I4", "F7.2", "1X", "A", "F8.1", "F8.1", "I7", "I4", "I4", "I3", "I6", "I7", "1X", "A"},
                        New Object() {clsLines.desc4(line), i + 1, synolorApp.Construction.Geometry.path.GetScrd(line, i),
                                      edges(CInt(env)), r.MEd * 1000, r.NEd * 1000, r.As_ * 1000000.0F, r.nBars,
                                      r.fi * 1000, r.Layers, r.d * 1000, If(IsSLS, 0, r.As2 * 1000000.0F), StatusCode(r.Status)})
                Next
            Next
        Next
        doc.EndTable()
        Dim legend As New List(Of String)
        For Each s In used
            Dim szText As String
            If IsSLS Then
                Select Case CType(s, enumSLSStatusCode)
                    Case enumSLSStatusCode.Uncracked : szText = If(sv, "osprucket", "uncracked")
                    Case enumSLSStatusCode.NoSolution : szText = If(sv, "ingen lösning inom 0.04 Ac", "no solution within 0.04 Ac")
                    Case enumSLSStatusCode.SectionError : szText = If(sv, "tvärsnittsfel", "section error")
                    ' The Swedish text reuses the rebar status wording for the same case.
                    Case enumSLSStatusCode.ToManyLayers : szText = If(sv, clsRebar_bas.RebarStatusCode(enumRebarStatusCode.ToManyLayers), "too many layers")
                    Case Else : szText = "Ok"
                End Select
            Else
                Dim e As enumRebarStatusCode = CType(s, enumRebarStatusCode)
                Select Case e
                    Case enumRebarStatusCode.ToManyLayers : szText = If(sv, clsRebar_bas.RebarStatusCode(e), "too many layers")
                    Case enumRebarStatusCode.SectionError : szText = If(sv, clsRebar_bas.RebarStatusCode(e), "section error")
                    Case enumRebarStatusCode.InternalError : szText = If(sv, clsRebar_bas.RebarStatusCode(e), "internal error")
                    Case Else : szText = "Ok"
                End Select
            End If
            ' Each legend entry pairs the short code from StatusCode with its text, e.g. "LAY =
            ' too many layers".
            legend.Add(StatusCode(s) & " = " & szText)
        Next
        doc.AddText(String.Join(", ", legend))
    End Sub
End Class
