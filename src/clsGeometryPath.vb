''' <summary>One section of a line (m); hok/huk from the result line.</summary>
Public Structure structGeomSection
    Dim scrd, hok, huk, Nexc, bw, bfo, tfo, tso, bfu, tfu, tsu, X, Y, Z As Single
    Dim Typ As Integer
    Dim Support As Boolean
End Structure

''' <summary>Sections of every line; with omGeometri a user table.</summary>
Public Class clsGeometryPath
    Public scrd As New clsFlyttal(-9999, 9999, "0.000")
    Public hok As New clsFlyttal(-9999, 9999, "0.000")
    Public huk As New clsFlyttal(-9999, 9999, "0.000")
    Public Nexc As New clsFlyttal(-9999, 9999, "0.000")
    Public bw As New clsFlyttal(0, 9999, "0.000")
    Public bfo As New clsFlyttal(0, 9999, "0.000")
    Public tfo As New clsFlyttal(0, 9999, "0.000")
    Public tso As New clsFlyttal(0, 9999, "0.000")
    Public bfu As New clsFlyttal(0, 9999, "0.000")
    Public tfu As New clsFlyttal(0, 9999, "0.000")
    Public tsu As New clsFlyttal(0, 9999, "0.000")
    Public Typ As New clsHelTal(1, 10, 1)
    Public Property Line As Integer

    ''' <summary>
    ''' Records are keyed by (line, section). Pairs that are absent fall back to m_Default in
    ''' Record.
    ''' </summary>
    Private m_Records As New Dictionary(Of BufferKey, structGeomSection)
    ''' <summary>
    ''' Used by Record before the first Build. Build then replaces it with the cross-section values
    ''' taken from tv.
    ''' </summary>
    Private m_Default As New structGeomSection With {.hok = 1, .bw = 0.5, .Typ = 1}
    Private m_bEnabled As Boolean
    Private m_bModified As Boolean
    ''' <summary>N and L of the last Build; 0 after reading a file.</summary>
    Private m_N As Integer, m_L As Single

    Private Shared Function Key(iLine As Integer, iSection As Integer) As BufferKey
        Return New BufferKey With {.Line = iLine, .Section = iSection}
    End Function

    ''' <summary>Record of (line, section), else the cross-section.</summary>
    Public Function Record(iLine As Integer, iSection As Integer) As structGeomSection
        Dim r As structGeomSection
        ' A missing key yields m_Default, so callers always get a section. Count, however, counts
        ' only stored records.
        If m_Records.TryGetValue(Key(iLine, iSection), r) Then Return r
        Return m_Default
    End Function

    ''' <summary>Records over all lines.</summary>
    Public ReadOnly Property Count As Integer
        Get
            Return m_Records.Count
        End Get
    End Property

    ''' <summary>Builds every (line, section) from the result file or evenly over L.</summary>
    Public Sub Build(N As Integer, L As Single, omGeometri As Boolean, tv As clsTvarsnitt, xml As clsReadBrigadeFile)
        Dim gen As New structGeomSection With {.hok = tv.h.num, .Typ = tv.Typ, .bw = tv.bw.num, .bfo = tv.bfo.num, .tfo = tv.tfo.num,
            .tso = tv.tso.num, .bfu = tv.bfu.num, .tfu = tv.tfu.num, .tsu = tv.tsu.num}
        m_Default = gen
        ' Only the user's table is kept; switched on, it starts from tv.
        Dim bKeep As Boolean = omGeometri AndAlso m_bEnabled
        ' A new N or L spreads the rows evenly again; typed x stays otherwise.
        Dim bSpread As Boolean = m_N > 0 AndAlso (N <> m_N Or L <> m_L)
        m_bEnabled = omGeometri
        Dim bXml As Boolean = xml IsNot Nothing AndAlso xml.Input IsNot Nothing
        ' Without a result file there is exactly one line.
        Dim nLines As Integer = If(bXml, xml.Input.Lines.Length, 1)
        Dim newRecords As New Dictionary(Of BufferKey, structGeomSection)
        For iLine = 0 To nLines - 1
            For s = 0 To N - 1
                Dim r As structGeomSection = gen
                Dim old As structGeomSection
                ' Old rows are reused only while the user table stays on, so turning it on starts
                ' every row from gen.
                Dim bOld As Boolean = bKeep AndAlso m_Records.TryGetValue(Key(iLine, s), old)
                If bOld Then r = old
                If bXml Then
                    ' Each result line must supply at least N sections, because the indexing is by
                    ' s.
                    Dim sec = xml.Input.Lines(iLine).Sections(s)
                    ' Position and support always come from the file, even on a kept user row. The
                    ' kept heights, widths, Nexc and Typ stay.
                    r.scrd = sec.Scrd : r.X = sec.X : r.Y = sec.Y : r.Z = sec.Z
                    r.Support = sec.Support
                Else
                    ' New rows, or every row after N or L changed, are spaced evenly. N=5 and L=20
                    ' give scrd 0, 5, 10, 15 and 20, with supports at both ends. A kept row
                    ' otherwise keeps its typed scrd and support.
                    If Not bOld Or bSpread Then
                        r.scrd = If(N > 1, s * L / (N - 1), 0)
                        r.Support = (s = 0 Or s = N - 1)
                    End If
                    ' Without a file the line is straight along X, with X equal to scrd.
                    r.X = r.scrd : r.Y = 0 : r.Z = 0
                End If
                ' A Typ outside the limits of the Typ field is replaced by the type from tv.
                If r.Typ < Typ.MinTal Or r.Typ > Typ.MaxTal Then r.Typ = gen.Typ
                newRecords(Key(iLine, s)) = r
            Next
        Next
        ' The whole dictionary is replaced, so records for lines or sections beyond the new nLines
        ' and N are dropped.
        m_Records = newRecords
        m_N = N : m_L = L
        ' Keeps Line a valid line index for the new line count.
        If Line >= nLines Or Line < 0 Then Line = 0
    End Sub

    ''' <summary>Loads record (Line, iSection) into the fields unmodified.</summary>
    Public Sub Load(iSection As Integer)
        Dim r As structGeomSection = Record(Line, iSection)
        scrd.num = r.scrd : hok.num = r.hok : huk.num = r.huk : Nexc.num = r.Nexc
        bw.num = r.bw : bfo.num = r.bfo : tfo.num = r.tfo : tso.num = r.tso
        bfu.num = r.bfu : tfu.num = r.tfu : tsu.num = r.tsu
        Typ.num = r.Typ
        ' Clears the change marks so that loading a record is not counted as an edit.
        FieldsModifierad()
    End Sub

    ''' <summary>hok, huk, scrd, Nexc, Typ of a record.</summary>
    Public Sub Load(iLine As Integer, iSection As Integer, ByRef hok As Single, ByRef huk As Single, ByRef scrd As Single, ByRef Nexc As Single, ByRef Typ As Integer)
        Dim r As structGeomSection = Record(iLine, iSection)
        hok = r.hok : huk = r.huk : scrd = r.scrd : Nexc = r.Nexc : Typ = r.Typ
    End Sub

    ''' <summary>Saves the fields to record (Line, iSection).</summary>
    Public Sub Save(iSection As Integer)
        ' Starts from the existing record, so X, Y, Z and Support, which have no fields here, are
        ' kept.
        Dim r As structGeomSection = Record(Line, iSection)
        r.scrd = scrd.num : r.hok = hok.num : r.huk = huk.num : r.Nexc = Nexc.num
        r.bw = bw.num : r.bfo = bfo.num : r.tfo = tfo.num : r.tso = tso.num
        r.bfu = bfu.num : r.tfu = tfu.num : r.tsu = tsu.num
        ' Typ is clamped to the limits of the Typ field before it is stored.
        r.Typ = Math.Max(Typ.MinTal, Math.Min(Typ.MaxTal, Typ.num))
        m_Records(Key(Line, iSection)) = r
        FieldsModifierad()
        ' FieldsModifierad has just cleared the field marks, so this flag is what makes
        ' Modifierad_SetIndataParam write the table.
        m_bModified = True
    End Sub

    Private Function FieldsModifierad() As Boolean
        ' Uses Or rather than OrElse so that every field's Modifierad runs and all marks are
        ' cleared in one call.
        Return scrd.Modifierad() Or hok.Modifierad() Or huk.Modifierad() Or Nexc.Modifierad() Or
               bw.Modifierad() Or bfo.Modifierad() Or tfo.Modifierad() Or tso.Modifierad() Or
               bfu.Modifierad() Or tfu.Modifierad() Or tsu.Modifierad() Or Typ.Modifierad()
    End Function

    Public Function GetScrd(iLine As Integer, iSection As Integer) As Single
        Return Record(iLine, iSection).scrd
    End Function

    ''' <summary>matt = h, hok, bw, bfo, tfo, tso, bfu, tfu, tsu (m); e unused.</summary>
    Public Sub GetMatt(iLine As Integer, iSection As Integer, e As enumEnvelope, ByRef Typ As Integer, ByRef matt() As Single, ByRef Nexc As Single)
        Dim x As Single
        ' The position returned in x is not passed on to the caller.
        GetMatt(iLine, iSection, x, e, Typ, matt, Nexc)
    End Sub

    Public Sub GetMatt(iLine As Integer, iSection As Integer, ByRef xkrd As Single, e As enumEnvelope, ByRef Typ As Integer, ByRef matt() As Single, ByRef Nexc As Single)
        Dim r As structGeomSection = Record(iLine, iSection)
        ' Grows an array that is missing or shorter than nine; a longer array keeps its length and
        ' its extra elements.
        If matt Is Nothing OrElse matt.Length < 9 Then ReDim Preserve matt(8)
        ' The first entry is the total height: hok 0.8 and huk 0.4 give 1.2.
        matt(0) = r.hok + r.huk : matt(1) = r.hok : matt(2) = r.bw
        matt(3) = r.bfo : matt(4) = r.tfo : matt(5) = r.tso
        matt(6) = r.bfu : matt(7) = r.tfu : matt(8) = r.tsu
        Typ = r.Typ
        Nexc = r.Nexc
        xkrd = r.scrd
    End Sub

    Public Function isSupport(iSection As Integer) As Boolean
        ' Reads the current Line, which is why Synchronize in clsForceReduction switches Line
        ' while it scans.
        Return Record(Line, iSection).Support
    End Function

    ''' <summary>Greatest hok + huk.</summary>
    Public ReadOnly Property MaxHojd As Single
        Get
            ' Starts at 0, so with no records the result is 0.
            Dim m As Single = 0
            For Each r In m_Records.Values
                m = Math.Max(m, r.hok + r.huk)
            Next
            Return m
        End Get
    End Property

    ''' <summary>False for a slab strip (type 7).</summary>
    Public ReadOnly Property omBalk As Boolean
        Get
            ' Looks only at section 0 of the current line.
            Return Record(Line, 0).Typ <> 7
        End Get
    End Property

    ''' <summary>True while Varying cross section is ticked.</summary>
    Public Function Valid() As Boolean
        Return synolorApp.Construction.omGeometri.Value
    End Function

    Public Function Modifierad_SetIndataParam() As Boolean
        ' Reports a change from Save, or any unsaved edit still marked in the fields.
        Dim b As Boolean = m_bModified Or FieldsModifierad()
        m_bModified = False
        If b Then SetIndataParam()
        Return b
    End Function

    ''' <summary>
    ''' The column order must match the value array in SetIndataParam and the initialiser in
    ''' GetIndataParam; a new column needs all three changed.
    ''' </summary>
    Private Shared ReadOnly Cols As enumInPar() = {enumInPar.eGeometri_rad_kol_scrd, enumInPar.eGeometri_rad_kol_hok, enumInPar.eGeometri_rad_kol_huk,
        enumInPar.eGeometri_rad_kol_Nexc, enumInPar.eGeometri_rad_kol_bw, enumInPar.eGeometri_rad_kol_bfo, enumInPar.eGeometri_rad_kol_tfo,
        enumInPar.eGeometri_rad_kol_tso, enumInPar.eGeometri_rad_kol_bfu, enumInPar.eGeometri_rad_kol_tfu, enumInPar.eGeometri_rad_kol_tsu,
        enumInPar.eGeometri_rad_kol_Typ, enumInPar.eGeometri_rad_kol_Upplag}

    ''' <summary>Writes the user table (id = line, row = section).</summary>
    Public Sub SetIndataParam()
        ' Nothing is written unless the table is enabled, either by omGeometri at the last Build
        ' or by reading a table.
        If Not m_bEnabled Then Exit Sub
        Dim counts As New Dictionary(Of Integer, Integer)
        For Each kv In m_Records
            Dim l As Integer = kv.Key.Line, s As Integer = kv.Key.Section, r = kv.Value
            ' Typ and Support are stored as Single values, with Support stored as 1 or 0.
            Dim v As Single() = {r.scrd, r.hok, r.huk, r.Nexc, r.bw, r.bfo, r.tfo, r.tso, r.bfu, r.tfu, r.tsu, r.Typ, If(r.Support, 1, 0)}
            For k = 0 To Cols.Length - 1
                synolorApp.InputParam.SetIndataParamSingle(Cols(k), v(k), l, s)
            Next
            ' Counts per line the highest section plus one. When sections run 0..10 without gaps,
            ' the count is 11 rows.
            counts(l) = Math.Max(If(counts.ContainsKey(l), counts(l), 0), s + 1)
        Next
        For Each kv In counts
            synolorApp.InputParam.SetIndataParamInteger(enumInPar.eGeometri_rad_Antal, kv.Value, kv.Key, 0)
        Next
    End Sub

    ''' <summary>Reads the user table.</summary>
    Public Sub GetIndataParam()
        m_Records.Clear()
        Dim l As Integer = 0
        With synolorApp.InputParam
            ' Reads line ids 0, 1, 2 and so on until the first id with no row count, so a gap ends
            ' the reading.
            Do While .GetOmIndataDefinierat(enumInPar.eGeometri_rad_Antal, l, 0)
                For s = 0 To .GetIndataParamInteger(enumInPar.eGeometri_rad_Antal, l, 0) - 1
                    Dim v(Cols.Length - 1) As Single
                    For k = 0 To Cols.Length - 1
                        v(k) = .GetIndataParamSingle(Cols(k), l, s)
                    Next
                    m_Records(Key(l, s)) = New structGeomSection With {.scrd = v(0), .hok = v(1), .huk = v(2), .Nexc = v(3), .bw = v(4), .bfo = v(5),
                        .tfo = v(6), .tso = v(7), .bfu = v(8), .tfu = v(9), .tsu = v(10), .Typ = CInt(v(11)), .Support = v(12) <> 0}
                Next
                l += 1
            Loop
        End With
        ' The table counts as enabled only if at least one line was read.
        m_bEnabled = l > 0
        m_bModified = False
        ' Setting m_N to 0 keeps the next Build from seeing a change of N or L, so the typed scrd
        ' values that were read are not spread evenly again.
        m_N = 0
    End Sub
End Class
