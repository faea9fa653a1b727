''' <summary>Reinforcement sketch of the current line as an ASCII DXF (R12) file in mm.</summary>
Public Class clsArmeringsSkiss
    ''' <summary>
    ''' One pending drawing item. A LINE uses both end points; a TEXT uses x1, y1 as its insertion
    ''' point with Hojd, Justering and Text. bText picks which of the two is written.
    ''' </summary>
    Private Structure DxfEntity
        Dim Layer As enumDXF_Layers
        Dim bText As Boolean
        ''' <summary>
        ''' For lines Hojd stays 0, so the extents pass in writefile adds nothing above them.
        ''' </summary>
        Dim x1, y1, x2, y2, Hojd As Double
        Dim Justering As enumHorizontalDxfText
        Dim Text As String
    End Structure

    ''' <summary>
    ''' Must be set before writefile; an empty path makes File.WriteAllText throw.
    ''' </summary>
    Public FilePath As String = ""
    ''' <summary>
    ''' Filled by Draw and read by writefile, so the file holds only what the latest Draw produced;
    ''' Draw clears it first, so calling Draw twice duplicates nothing.
    ''' </summary>
    Private m_Entities As New List(Of DxfEntity)

    ''' <summary>Builds the sketch from the model.</summary>
    Public Sub Draw()
        m_Entities.Clear()
        Dim reinf As clsReinforcement = synolorApp.Construction.CurrentReinforcment
        Dim path As clsGeometryPath = synolorApp.Construction.Geometry.path
        Dim line As Integer = reinf.Lines.current
        Dim n As Integer = reinf.NoOfSections
        Dim L As Double = reinf.Lengd * 1000.0
        ' Text height grows with line length, in whole tens of mm and never below 50: L = 25000 mm
        ' gives 125 / 10 = 12.5, which Math.Round takes to the even 12, so 120 mm; lines up to
        ' about 10 m get 50.
        Dim th As Double = Math.Max(50.0, Math.Round(L / 200.0 / 10.0) * 10.0)
        Dim gap As Double = 2.5 * th
        Dim hok As Single, huk As Single, scrd As Single, nexc As Single, typ As Integer
        Dim xs As New List(Of Double), yTop As New List(Of Double), yBot As New List(Of Double)
        ' Bottom heights are negated so the outline straddles y = 0, with the top edge above and
        ' the bottom edge below.
        For s As Integer = 0 To n - 1
            path.Load(line, s, hok, huk, scrd, nexc, typ)
            xs.Add(scrd * 1000.0)
            yTop.Add(hok * 1000.0)
            yBot.Add(-huk * 1000.0)
        Next
        ' Adjacent sections are joined on both edges, then two verticals close the ends. With no
        ' sections nothing is drawn and zTop and zBot fall back to 0.
        For s As Integer = 0 To xs.Count - 2
            AddLine(enumDXF_Layers.eDXF_Layer_Geometri, xs(s), yTop(s), xs(s + 1), yTop(s + 1))
            AddLine(enumDXF_Layers.eDXF_Layer_Geometri, xs(s), yBot(s), xs(s + 1), yBot(s + 1))
        Next
        If xs.Count > 0 Then
            AddLine(enumDXF_Layers.eDXF_Layer_Geometri, xs(0), yBot(0), xs(0), yTop(0))
            AddLine(enumDXF_Layers.eDXF_Layer_Geometri, xs(xs.Count - 1), yBot(xs.Count - 1), xs(xs.Count - 1), yTop(xs.Count - 1))
        End If
        Dim zTop As Double = If(yTop.Count > 0, yTop.Max(), 0.0)
        Dim zBot As Double = If(yBot.Count > 0, yBot.Min(), 0.0)

        Dim lstAntal As New List(Of Integer), lstAs As New List(Of Single), lstXBeg As New List(Of Single)
        Dim lstXEnd As New List(Of Single), lstDiam As New List(Of Single)
        ' A positive area marks a top bar, anything else a bottom bar, which picks the row stack
        ' below.
        reinf.AsBending.GetBendingList(lstAntal, lstAs, lstXBeg, lstXEnd, lstDiam)
        ' First row of its edge where the bar overlaps none.
        Dim radTop As New List(Of List(Of Single())), radBot As New List(Of List(Of Single()))
        For i As Integer = 0 To lstAntal.Count - 1
            Dim rader As List(Of List(Of Single())) = If(lstAs(i) > 0, radTop, radBot)
            Dim xb As Single = lstXBeg(i), xe As Single = lstXEnd(i)
            Dim k As Integer = 0
            ' Two bars clash when they come within 0.2 m of each other: bars 0–5 m and 5.1–9 m
            ' clash since 5.1 < 5 + 0.2, so the second goes one row further out.
            Do While k < rader.Count AndAlso rader(k).Any(Function(r) xb < r(1) + 0.2F And xe > r(0) - 0.2F)
                k += 1
            Loop
            ' When every existing row clashes, k equals the row count and a new row is opened.
            If k = rader.Count Then rader.Add(New List(Of Single()))
            rader(k).Add({xb, xe})
            ' Row k sits k + 1 gaps above the highest top point or below the lowest bottom point,
            ' so even row 0 clears the outline by one gap.
            Dim z As Double = If(lstAs(i) > 0, zTop + (k + 1) * gap, zBot - (k + 1) * gap)
            ' Length in whole mm; a zero-length bar gives empty text, since "#" prints nothing for
            ' zero.
            Dim length As String = Format((lstXEnd(i) - lstXBeg(i)) * 1000, "#")
            Dim text As String
            ' Beam labels read count, diameter, length; slab labels read diameter, "s" with the
            ' count, length. %%c is the DXF code for the diameter sign, so 4 bars of 0.016 m over
            ' 6 m read "4 %%c16 6000".
            If path.omBalk Then
                text = lstAntal(i).ToString("0") & " %%c" & (lstDiam(i) * 1000).ToString("0") & " " & length
            Else
                text = "%%c" & (lstDiam(i) * 1000).ToString("0") & " s" & lstAntal(i).ToString("0") & " " & length
            End If
            AddLine(enumDXF_Layers.eDXF_Layer_Armering, lstXBeg(i) * 1000.0, z, lstXEnd(i) * 1000.0, z)
            ' Label centred over the bar: the mean of the ends in m times 1000 equals their sum
            ' times 500.
            AddText((lstXBeg(i) + lstXEnd(i)) * 500.0, z + 0.4 * th, th, text)
        Next

        ' Shear zones go one gap below the lowest bottom row, or one gap below the outline when
        ' there are no bottom rows.
        Dim zZon As Double = zBot - (radBot.Count + 1) * gap
        With reinf.AsShear.Data
            For i As Integer = 0 To .count() - 1
                .Load(i)
                Dim x1 As Double = .xBeg.num * 1000.0
                Dim x2 As Double = .xEnd.num * 1000.0
                AddLine(enumDXF_Layers.eDXF_Layer_Armering, x1, zZon, x2, zZon)
                ' Short ticks at both ends mark each zone's limits, half a text height up and
                ' down.
                AddLine(enumDXF_Layers.eDXF_Layer_Armering, x1, zZon - 0.5 * th, x1, zZon + 0.5 * th)
                AddLine(enumDXF_Layers.eDXF_Layer_Armering, x2, zZon - 0.5 * th, x2, zZon + 0.5 * th)
                ' Character 934 becomes %%c because writefile encodes as ASCII, which would turn
                ' it into '?'.
                AddText((x1 + x2) / 2, zZon + 0.4 * th, th, .Description(i).Replace(Convert.ToChar(934), "%%c"))
            Next
        End With

        ' Overall dimension line one gap below the zones, running from 0 to L with slanted ticks
        ' at each end and L in mm as its label.
        Dim zMatt As Double = zZon - gap
        AddLine(enumDXF_Layers.eDXF_Layer_Geometri, 0, zMatt, L, zMatt)
        AddLine(enumDXF_Layers.eDXF_Layer_Geometri, -0.5 * th, zMatt - 0.5 * th, 0.5 * th, zMatt + 0.5 * th)
        AddLine(enumDXF_Layers.eDXF_Layer_Geometri, L - 0.5 * th, zMatt - 0.5 * th, L + 0.5 * th, zMatt + 0.5 * th)
        AddText(L / 2, zMatt + 0.4 * th, th, Format(L, "0"))
    End Sub

    Private Sub AddLine(layer As enumDXF_Layers, x1 As Double, y1 As Double, x2 As Double, y2 As Double)
        m_Entities.Add(New DxfEntity With {.Layer = layer, .x1 = x1, .y1 = y1, .x2 = x2, .y2 = y2})
    End Sub

    Private Sub AddText(x As Double, y As Double, hojd As Double, text As String)
        m_Entities.Add(New DxfEntity With {.Layer = enumDXF_Layers.eDXF_Layer_Text, .bText = True, .x1 = x, .y1 = y,
                       .Hojd = hojd, .Justering = enumHorizontalDxfText.eDxf_Center, .Text = text})
    End Sub

    ''' <summary>
    ''' Layer name is the enum member name without its prefix, so eDXF_Layer_Armering becomes
    ''' Armering.
    ''' </summary>
    Private Shared Function LayerName(layer As enumDXF_Layers) As String
        Return layer.ToString().Replace("eDXF_Layer_", "")
    End Function

    ''' <summary>Writes the entities of the last Draw to FilePath.</summary>
    Public Sub writefile()
        Dim sb As New System.Text.StringBuilder()
        ' Extents start at 0 rather than at the first entity, so the origin always lies inside
        ' $EXTMIN/$EXTMAX; maxY adds text height so labels stay inside.
        Dim minX As Double = 0, minY As Double = 0, maxX As Double = 0, maxY As Double = 0
        For Each en As DxfEntity In m_Entities
            minX = Math.Min(minX, Math.Min(en.x1, en.x2)) : maxX = Math.Max(maxX, Math.Max(en.x1, en.x2))
            minY = Math.Min(minY, Math.Min(en.y1, en.y2)) : maxY = Math.Max(maxY, Math.Max(en.y1, en.y2) + en.Hojd)
        Next
        ' Only layers that hold an entity are declared, in enum order.
        Dim layers As List(Of enumDXF_Layers) = m_Entities.Select(Function(en) en.Layer).Distinct().OrderBy(Function(l) l).ToList()

        Grupp(sb, 0, "SECTION") : Grupp(sb, 2, "HEADER")
        ' AC1009 is the version code of the R12 format the header declares.
        Grupp(sb, 9, "$ACADVER") : Grupp(sb, 1, "AC1009")
        Grupp(sb, 9, "$EXTMIN") : Grupp(sb, 10, minX) : Grupp(sb, 20, minY)
        Grupp(sb, 9, "$EXTMAX") : Grupp(sb, 10, maxX) : Grupp(sb, 20, maxY)
        Grupp(sb, 0, "ENDSEC")

        Grupp(sb, 0, "SECTION") : Grupp(sb, 2, "TABLES")
        ' A single CONTINUOUS line type is declared because every layer below refers to it by
        ' name.
        Grupp(sb, 0, "TABLE") : Grupp(sb, 2, "LTYPE") : Grupp(sb, 70, "1")
        Grupp(sb, 0, "LTYPE") : Grupp(sb, 2, "CONTINUOUS") : Grupp(sb, 70, "0") : Grupp(sb, 3, "Solid line")
        Grupp(sb, 72, "65") : Grupp(sb, 73, "0") : Grupp(sb, 40, 0.0)
        Grupp(sb, 0, "ENDTAB")
        Grupp(sb, 0, "TABLE") : Grupp(sb, 2, "LAYER") : Grupp(sb, 70, layers.Count.ToString())
        For Each l As enumDXF_Layers In layers
            ' AutoCAD colour index: reinforcement 1 (red), text 3 (green), every other layer 7.
            Dim farg As String = "7"
            If l = enumDXF_Layers.eDXF_Layer_Armering Then farg = "1"
            If l = enumDXF_Layers.eDXF_Layer_Text Then farg = "3"
            Grupp(sb, 0, "LAYER") : Grupp(sb, 2, LayerName(l)) : Grupp(sb, 70, "0")
            Grupp(sb, 62, farg) : Grupp(sb, 6, "CONTINUOUS")
        Next
        Grupp(sb, 0, "ENDTAB")
        Grupp(sb, 0, "ENDSEC")

        Grupp(sb, 0, "SECTION") : Grupp(sb, 2, "ENTITIES")
        For Each en As DxfEntity In m_Entities
            If en.bText Then
                Grupp(sb, 0, "TEXT") : Grupp(sb, 8, LayerName(en.Layer))
                Grupp(sb, 10, en.x1) : Grupp(sb, 20, en.y1) : Grupp(sb, 30, 0.0)
                Grupp(sb, 40, en.Hojd) : Grupp(sb, 1, en.Text)
                ' With a non-left justification in group 72, a reader places the text at the
                ' second point (11/21/31), so it repeats the insertion point.
                Grupp(sb, 72, CInt(en.Justering).ToString())
                Grupp(sb, 11, en.x1) : Grupp(sb, 21, en.y1) : Grupp(sb, 31, 0.0)
            Else
                Grupp(sb, 0, "LINE") : Grupp(sb, 8, LayerName(en.Layer))
                Grupp(sb, 10, en.x1) : Grupp(sb, 20, en.y1) : Grupp(sb, 30, 0.0)
                Grupp(sb, 11, en.x2) : Grupp(sb, 21, en.y2) : Grupp(sb, 31, 0.0)
            End If
        Next
        Grupp(sb, 0, "ENDSEC")
        Grupp(sb, 0, "EOF")
        File.WriteAllText(FilePath, sb.ToString(), System.Text.Encoding.ASCII)
    End Sub

    ''' <summary>
    ''' Each group is the code right-aligned in three characters on one line and the value on the
    ''' next, both ended by CR LF.
    ''' </summary>
    Private Shared Sub Grupp(sb As System.Text.StringBuilder, kod As Integer, varde As String)
        sb.Append(kod.ToString().PadLeft(3)).Append(vbCrLf).Append(varde).Append(vbCrLf)
    End Sub

    Private Shared Sub Grupp(sb As System.Text.StringBuilder, kod As Integer, varde As Double)
        ' Invariant culture keeps the decimal point a point; "0.0##" keeps at least one decimal
        ' and at most three, so 120 gives "120.0" and 0.12345 gives "0.123".
        Grupp(sb, kod, varde.ToString("0.0##", Globalization.CultureInfo.InvariantCulture))
    End Sub
End Class
