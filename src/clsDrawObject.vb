''' <summary>One drawn item, relative to O = (xstartpaper + xstartgeom, zstartpaper + zstartgeom), z down.</summary>
Public Class clsDrawObject
    ''' <summary>
    ''' The last primitive called sets the kind. eIngen, the default, draws nothing unless the text
    ''' property is set.
    ''' </summary>
    Private Enum enumKind
        eIngen
        eLinje
        ePolyLinje
        eGeometri
        eDiagram
        eMattLinje
        eUpplag
        eKryss
        eLegend
        eLegendRam
        eXaxel
        eZaxel
        ePappersRam
        eArmJarn
        eBygel
    End Enum

    ''' <summary>
    ''' Hit tolerance in drawing units around bars, zones and lines.
    ''' </summary>
    Private Const Tol As Single = 3

    Private m_kind As enumKind
    ''' <summary>
    ''' Starts empty, so an unset polygon is never hit and never filled.
    ''' </summary>
    Private m_pts As PointF() = New PointF() {}
    ''' <summary>
    ''' Length along x, already multiplied by the scale, except for the z axis, which keeps it
    ''' unscaled.
    ''' </summary>
    Private m_len As Single
    Private m_label As String = ""
    ''' <summary>
    ''' Legend row index; for the legend frame, the last row it encloses.
    ''' </summary>
    Private m_n As Integer
    Private m_tic As Single
    Private m_skala As Single
    ''' <summary>
    ''' 1 puts the dimension label below the line; any other value puts it above.
    ''' </summary>
    Private m_textSide As Integer
    ' Text as outlines when printing: Mono's printer puts DrawString text off the drawing.
    Private m_bTextPath As Boolean

    ''' <summary>
    ''' The origin O is split into a paper offset and a geometry offset; lxstart and lzstart add
    ''' them.
    ''' </summary>
    Public Property xstartpaper As Single
    Public Property zstartpaper As Single
    Public Property xstartgeom As Single
    Public Property zstartgeom As Single
    ''' <summary>Symbol size and automatic text size.</summary>
    Public Property PixelPerPappersmm As Single = 1
    Public Property xwindow As Single
    Public Property LineColour As enumFarg
    ''' <summary>
    ''' Used only to fill eGeometri polygons.
    ''' </summary>
    Public Property FillColour As enumFarg = enumFarg.eTransparent
    ''' <summary>
    ''' Pen width is 4 for egrov, 2 for etjock and 1 otherwise.
    ''' </summary>
    Public Property LinjeTjocklek As enumLinjeTjocklek
    ''' <summary>Em height; 0 means 10 * PixelPerPappersmm.</summary>
    Public Property TextSize As Single
    Public Property AlignHorizontalText As enumAlignHorizontalText
    Public Property AlignVerticalText As enumAlignVerticalText
    ''' <summary>
    ''' Drawn at O after the kind-specific output, so an object with no primitive still plots when
    ''' this is set.
    ''' </summary>
    Public Property text As String = ""
    ''' <summary>Index of the data row the object shows.</summary>
    Public Property Id As Integer = -1
    Public Property DiagramTyp As enumDiagramTyp

#Region "Hit test"
    Public ReadOnly Property lxstart As Single
        Get
            Return xstartpaper + xstartgeom
        End Get
    End Property
    Public ReadOnly Property lzstart As Single
        Get
            Return zstartpaper + zstartgeom
        End Get
    End Property
    ''' <summary>True when a point must go through TrnKrd before Klickad.</summary>
    Public ReadOnly Property bTransform As Boolean
        Get
            ' Always False, so points are passed to Klickad without going through TrnKrd.
            Return False
        End Get
    End Property
    ''' <summary>
    ''' One instance is created per object.
    ''' </summary>
    Public ReadOnly Property TrnKrd As New clsTrnKrd
    Public ReadOnly Property bArmJarn As Boolean
        Get
            Return m_kind = enumKind.eArmJarn
        End Get
    End Property
    Public ReadOnly Property bBygel As Boolean
        Get
            Return m_kind = enumKind.eBygel
        End Get
    End Property
    Public ReadOnly Property bGeometri As Boolean
        Get
            Return m_kind = enumKind.eGeometri
        End Get
    End Property

    ''' <summary>True if the local point hits a bar, zone, polygon or line.</summary>
    Public Function Klickad(x As Integer, y As Integer) As Boolean
        Select Case m_kind
            Case enumKind.eArmJarn, enumKind.eBygel
                ' The hit box reaches one text line above the bar, where the label sits (z down).
                ' With the default size of 10 and length 100 the box is x from -3 to 103 and y
                ' from -15 to 3.
                Dim th As Single = 1.2F * EffTextSize()
                ' Min and Max allow a negative length, which runs to the left.
                Return x >= Math.Min(0, m_len) - Tol AndAlso x <= Math.Max(0, m_len) + Tol AndAlso y >= -(th + Tol) AndAlso y <= Tol
            Case enumKind.eLinje
                ' A line is hit within Tol of its own axis, y = 0.
                Return x >= Math.Min(0, m_len) - Tol AndAlso x <= Math.Max(0, m_len) + Tol AndAlso Math.Abs(y) <= Tol
            ' The polygon points are scaled but not translated, so x and y must be relative to O.
            Case enumKind.eGeometri
                Dim inside As Boolean = False
                Dim n As Integer = m_pts.Length
                Dim j As Integer = n - 1
                For i As Integer = 0 To n - 1
                    Dim pi As PointF = m_pts(i), pj As PointF = m_pts(j)
                    ' This is an even-odd ray crossing test. Only edges that straddle y count,
                    ' which also skips horizontal edges and so never divides by zero. For the
                    ' square (0,0) to (10,10), the point (5,5) crosses once at x = 10 and is
                    ' inside.
                    If (pi.Y > y) <> (pj.Y > y) AndAlso x < (pj.X - pi.X) * (y - pi.Y) / (pj.Y - pi.Y) + pi.X Then inside = Not inside
                    ' j trails i and starts at the last vertex, so the closing edge is tested too.
                    j = i
                Next
                Return inside
        End Select
        ' Every other kind is never hit.
        Return False
    End Function
#End Region

#Region "Primitives"
    Public Sub Linje(scale As Single, lengd As Single)
        m_kind = enumKind.eLinje
        m_len = lengd * scale
    End Sub

    Public Sub PolyLinje(scale As Single, x As List(Of Single), z As List(Of Single))
        m_kind = enumKind.ePolyLinje
        ' x and z share one scale and z is not flipped, so points keep the z-down orientation.
        m_pts = Punkter(x, z, scale, scale)
    End Sub

    ''' <summary>Filled polygon through xy(.,k) * scale, k = iFirst..iLast.</summary>
    Public Sub Geometri(iFirst As Integer, scale As Single, xy(,) As Single, iLast As Integer, bFlag As Boolean)
        m_kind = enumKind.eGeometri
        Dim lst As New List(Of PointF)
        If xy IsNot Nothing Then
            ' Row 0 of xy holds x and row 1 holds z. The range is clamped to the array, so iFirst
            ' > iLast or xy = Nothing gives an empty polygon, which Plot skips.
            For k As Integer = Math.Max(iFirst, 0) To Math.Min(iLast, xy.GetUpperBound(1))
                lst.Add(New PointF(xy(0, k) * scale, xy(1, k) * scale))
            Next
        End If
        m_pts = lst.ToArray()
    End Sub

    ''' <summary>Curve through (x*xscale, -y*yscale).</summary>
    Public Sub Diagram(typ As enumDiagramTyp, xscale As Single, yscale As Single, x As List(Of Single), y As List(Of Single))
        m_kind = enumKind.eDiagram
        ' y is negated so positive values rise on the z-down drawing.
        m_pts = Punkter(x, y, xscale, -yscale)
    End Sub

    ''' <summary>Dimension line, label (text or length in m) above (0) or below (1).</summary>
    Public Sub MattLinjexy(scale As Single, lengd As Single, Optional text As String = "", Optional textSide As Integer = 0)
        m_kind = enumKind.eMattLinje
        m_len = lengd * scale
        ' The default label uses the unscaled length: 2.5 gives "2.50 m", with the decimal
        ' separator of the current culture.
        m_label = If(String.IsNullOrEmpty(text), lengd.ToString("0.00") & " m", text)
        m_textSide = textSide
    End Sub

    ''' <summary>Support triangle, apex at O, labelled text and n.</summary>
    Public Sub Upplag(n As Integer, text As String)
        m_kind = enumKind.eUpplag
        ' The number is appended directly, so text "A" with n = 1 gives "A1".
        m_label = text & n.ToString()
    End Sub

    Public Sub Kryss()
        m_kind = enumKind.eKryss
    End Sub

    ''' <summary>Legend row n: colour box and text.</summary>
    Public Sub Legend(n As Integer, text As String)
        m_kind = enumKind.eLegend
        m_n = n
        m_label = If(text, "")
    End Sub

    ''' <summary>Frame round legend rows 0..n; text sets the width.</summary>
    Public Sub LegendRam(n As Integer, text As String)
        m_kind = enumKind.eLegendRam
        m_n = n
        ' Only the label's width is used, measured when plotting, to size the frame.
        m_label = If(text, "")
    End Sub

    Public Sub Xaxel(scale As Single, lengd As Single)
        m_kind = enumKind.eXaxel
        m_len = lengd * scale
    End Sub

    ''' <summary>Vertical value axis of lengd units, labelled ticks every tic.</summary>
    Public Sub Zaxel(skala As Single, tic As Single, lengd As Single)
        m_kind = enumKind.eZaxel
        m_skala = skala
        m_tic = tic
        ' Length and tick step stay in axis units; Plot multiplies them by skala.
        m_len = lengd
    End Sub

    ''' <summary>Frame round the window (O ignored).</summary>
    Public Sub PappersRam(xwindow As Integer, zwindow As Integer)
        m_kind = enumKind.ePappersRam
        ' These are window pixel coordinates ending at the last pixel, xwindow - 1, and the first
        ' point is repeated to close the frame.
        m_pts = {New PointF(0, 0), New PointF(xwindow - 1, 0), New PointF(xwindow - 1, zwindow - 1), New PointF(0, zwindow - 1), New PointF(0, 0)}
    End Sub

    ''' <summary>A bar with its label.</summary>
    Public Sub ArmJarn(scale As Single, lengd As Single, text As String)
        m_kind = enumKind.eArmJarn
        m_len = lengd * scale
        m_label = If(text, "")
    End Sub

    ''' <summary>A stirrup zone with its label.</summary>
    Public Sub Bygel(scale As Single, lengd As Single, text As String)
        m_kind = enumKind.eBygel
        m_len = lengd * scale
        m_label = If(text, "")
    End Sub

    ''' <summary>
    ''' Points are paired up to the shorter list; a Nothing list gives no points.
    ''' </summary>
    Private Shared Function Punkter(x As List(Of Single), y As List(Of Single), xscale As Single, yscale As Single) As PointF()
        Dim lst As New List(Of PointF)
        If x IsNot Nothing AndAlso y IsNot Nothing Then
            For k As Integer = 0 To Math.Min(x.Count, y.Count) - 1
                lst.Add(New PointF(x(k) * xscale, y(k) * yscale))
            Next
        End If
        Return lst.ToArray()
    End Function
#End Region

#Region "Plot"
    ''' <summary>
    ''' The text size falls back to 10 * PixelPerPappersmm, and to 10 when that product is not
    ''' positive.
    ''' </summary>
    Private Function EffTextSize() As Single
        If TextSize > 0 Then Return TextSize
        Dim ts As Single = 10 * PixelPerPappersmm
        Return If(ts > 0, ts, 10)
    End Function

    Private Shared Sub Linjer(g As Graphics, pen As Pen, ParamArray pts As PointF())
        ' DrawLines needs at least two points, so shorter input draws nothing.
        If pts.Length >= 2 Then g.DrawLines(pen, pts)
    End Sub

    ''' <summary>Draws the object; text as outlines for the printer.</summary>
    Public Sub Plot(g As Graphics, bScreen As Boolean, bPrinter As Boolean)
        If m_kind = enumKind.eIngen AndAlso String.IsNullOrEmpty(text) Then Return
        ' Set on every call, so SkrivText and MeasureText measure in the same mode they draw.
        m_bTextPath = bPrinter
        Dim st As Drawing2D.GraphicsState = Nothing
        Dim pen As Pen = Nothing
        Dim font As Font = Nothing
        Dim brush As SolidBrush = Nothing
        Try
            ' The state saved here is restored in Finally, even on the early Return, so this
            ' object's translation does not carry over to the next object drawn.
            st = g.Save()
            Dim width As Single = If(LinjeTjocklek = enumLinjeTjocklek.egrov, 4, If(LinjeTjocklek = enumLinjeTjocklek.etjock, 2, 1))
            Dim colour As Color = clsColour.GetFarg(LineColour).Color
            pen = New Pen(colour, width)
            Dim ts As Single = EffTextSize()
            ' World units make the font follow the graphics transform, like the lines.
            font = New Font(FontFamily.GenericSansSerif, ts, FontStyle.Regular, GraphicsUnit.World)
            brush = New SolidBrush(colour)
            Dim p As Single = PixelPerPappersmm
            ' The paper frame is drawn before the translation, which is why it ignores O.
            If m_kind = enumKind.ePappersRam Then
                Linjer(g, pen, m_pts)
                Return
            End If
            g.TranslateTransform(lxstart, lzstart)

            Select Case m_kind
                Case enumKind.eLinje, enumKind.eXaxel
                    Linjer(g, pen, New PointF(0, 0), New PointF(m_len, 0))
                Case enumKind.ePolyLinje, enumKind.eDiagram
                    Linjer(g, pen, m_pts)
                Case enumKind.eGeometri
                    If m_pts.Length >= 3 Then
                        g.FillPolygon(clsColour.GetBrush(FillColour), m_pts)
                        g.DrawPolygon(pen, m_pts)
                    End If
                Case enumKind.eMattLinje
                    Linjer(g, pen, New PointF(0, 0), New PointF(m_len, 0))
                    For Each xe As Single In {0, m_len}
                        ' Each end of the dimension line gets a slash and a vertical tick, sized
                        ' in paper millimetres.
                        Linjer(g, pen, New PointF(xe - 2 * p, 2 * p), New PointF(xe + 2 * p, -2 * p))
                        Linjer(g, pen, New PointF(xe, -4 * p), New PointF(xe, 4 * p))
                    Next
                    If m_textSide = 1 Then
                        ' The label is centred on the line, 2 units below it or, in the Else
                        ' branch, 2 units above it.
                        SkrivText(g, font, brush, m_label, m_len / 2, 2, enumAlignHorizontalText.eCenter, enumAlignVerticalText.eTop)
                    Else
                        SkrivText(g, font, brush, m_label, m_len / 2, -2, enumAlignHorizontalText.eCenter, enumAlignVerticalText.eBottom)
                    End If
                Case enumKind.eUpplag
                    ' The triangle's apex is at O and its base lies 8 mm below (z down).
                    Linjer(g, pen, New PointF(0, 0), New PointF(-5 * p, 8 * p), New PointF(5 * p, 8 * p), New PointF(0, 0))
                    SkrivText(g, font, brush, m_label, 0, 9 * p, enumAlignHorizontalText.eCenter, enumAlignVerticalText.eTop)
                Case enumKind.eKryss
                    Linjer(g, pen, New PointF(-3 * p, -3 * p), New PointF(3 * p, 3 * p))
                    Linjer(g, pen, New PointF(-3 * p, 3 * p), New PointF(3 * p, -3 * p))
                Case enumKind.eLegend
                    ' Rows are 1.5 text heights apart. With ts = 10 and n = 2 the box spans y 32
                    ' to 38 and the text is centred at 35.
                    Dim r As Single = m_n * 1.5F * ts
                    g.FillRectangle(clsColour.GetBrush(LineColour), 0, r + 0.2F * ts, 2 * ts, 0.6F * ts)
                    SkrivText(g, font, Brushes.Black, m_label, 2.5F * ts, r + 0.5F * ts, enumAlignHorizontalText.eLeft, enumAlignVerticalText.eMiddle)
                Case enumKind.eLegendRam
                    Dim w As Single = MeasureText(g, font, m_label).Width
                    ' The frame covers rows 0 to n plus a margin: 2 text heights of box, half a
                    ' text height of gap, then the text width. With ts = 10 and n = 2 it spans y
                    ' -2.5 to 47.5.
                    g.DrawRectangle(pen, -0.5F * ts, -0.25F * ts, 3.5F * ts + w, (m_n + 1) * 1.5F * ts + 0.5F * ts)
                Case enumKind.eZaxel
                    ' The axis runs upward from O, toward negative z.
                    Linjer(g, pen, New PointF(0, 0), New PointF(0, -m_len * m_skala))
                    If m_tic <> 0 Then
                        ' The 0.0001 keeps rounding from dropping the last tick. Length 10 with a
                        ' step of 2.5 gives 4 ticks at 2.5, 5, 7.5 and 10. The count is clamped to
                        ' 0 to 100, so a negative step draws no ticks.
                        Dim nt As Integer = CInt(Math.Min(100, Math.Max(0, Math.Floor(m_len / m_tic + 0.0001))))
                        For k As Integer = 1 To nt
                            Dim z As Single = -k * m_tic * m_skala
                            Linjer(g, pen, New PointF(-2 * p, z), New PointF(2 * p, z))
                            SkrivText(g, font, brush, (k * m_tic).ToString("0.###"), 3 * p, z, enumAlignHorizontalText.eLeft, enumAlignVerticalText.eMiddle)
                        Next
                    End If
                Case enumKind.eArmJarn, enumKind.eBygel
                    Linjer(g, pen, New PointF(0, 0), New PointF(m_len, 0))
                    Linjer(g, pen, New PointF(0, -2 * p), New PointF(0, 2 * p))
                    Linjer(g, pen, New PointF(m_len, -2 * p), New PointF(m_len, 2 * p))
                    ' The label is centred on the bar, 1 unit above it, using the object's own
                    ' alignment.
                    SkrivText(g, font, brush, m_label, m_len / 2, -1, AlignHorizontalText, AlignVerticalText)
            End Select
            If Not String.IsNullOrEmpty(text) Then SkrivText(g, font, brush, text, 0, 0, AlignHorizontalText, AlignVerticalText)
        Finally
            If pen IsNot Nothing Then pen.Dispose()
            If font IsNot Nothing Then font.Dispose()
            If brush IsNot Nothing Then brush.Dispose()
            If st IsNot Nothing Then g.Restore(st)
        End Try
    End Sub

    Private Sub SkrivText(g As Graphics, font As Font, brush As Brush, s As String, x As Single, z As Single, ah As enumAlignHorizontalText, av As enumAlignVerticalText)
        If String.IsNullOrEmpty(s) Then Return
        Dim sz As SizeF = MeasureText(g, font, s)
        Select Case ah
            ' Alignment moves the start point by the measured size, so the text ends up centred or
            ' right-aligned on (x, z).
            Case enumAlignHorizontalText.eCenter : x -= sz.Width / 2
            Case enumAlignHorizontalText.eRight : x -= sz.Width
        End Select
        Select Case av
            Case enumAlignVerticalText.eMiddle : z -= sz.Height / 2
            Case enumAlignVerticalText.eBottom : z -= sz.Height
            Case enumAlignVerticalText.eBaseline
                Dim ff As FontFamily = font.FontFamily
                ' For baseline alignment the text moves up by the font ascent, font size * cell
                ' ascent / em height.
                z -= font.Size * ff.GetCellAscent(FontStyle.Regular) / ff.GetEmHeight(FontStyle.Regular)
        End Select
        If m_bTextPath Then
            ' The outline is built at the origin, moved to (x, z) by the matrix, then filled with
            ' the brush.
            Using gp As Drawing2D.GraphicsPath = TextPath(font, s), m As New Drawing2D.Matrix()
                m.Translate(x, z)
                gp.Transform(m)
                g.FillPath(brush, gp)
            End Using
        Else
            g.DrawString(s, font, brush, x, z)
        End If
    End Sub

    Private Shared Function TextPath(font As Font, s As String) As Drawing2D.GraphicsPath
        Dim gp As New Drawing2D.GraphicsPath()
        ' Always regular style, with the font's size as the em size.
        gp.AddString(s, font.FontFamily, FontStyle.Regular, font.Size, New PointF(0, 0), StringFormat.GenericDefault)
        Return gp
    End Function

    Private Function MeasureText(g As Graphics, font As Font, s As String) As SizeF
        ' Measuring on screen uses MeasureString. With outlines, the width is the right edge of
        ' the path bounds and the height is the font's line spacing, so alignment matches the
        ' outlines actually drawn.
        If Not m_bTextPath Then Return g.MeasureString(s, font)
        Dim ff As FontFamily = font.FontFamily
        Using gp As Drawing2D.GraphicsPath = TextPath(font, s)
            Return New SizeF(gp.GetBounds().Right, font.Size * ff.GetLineSpacing(FontStyle.Regular) / ff.GetEmHeight(FontStyle.Regular))
        End Using
    End Function
#End Region
End Class
