''' <summary>A cross-section: type 1..10, dimensions (m).</summary>
Public Class clsTvarsnitt
    ''' <summary>
    ''' Clamped to 1..10 when read from the file. Types 1 and 7 are drawn without flanges, whatever
    ''' the flange fields hold.
    ''' </summary>
    Public Typ As Integer = 1
    Public h As New clsFlyttal(0.01, 20.0, "0.000", 1.0)
    Public bw As New clsFlyttal(0.01, 50.0, "0.000", 0.5)
    Public bfo As New clsFlyttal(0, 50.0, "0.000")
    Public tfo As New clsFlyttal(0, 20.0, "0.000")
    Public tso As New clsFlyttal(0, 20.0, "0.000")
    Public bfu As New clsFlyttal(0, 50.0, "0.000")
    Public tfu As New clsFlyttal(0, 20.0, "0.000")
    Public tsu As New clsFlyttal(0, 20.0, "0.000")
    ''' <summary>
    ''' Stays 1 until SetScale runs, so drawing before that uses one pixel per metre.
    ''' </summary>
    Private m_xyscale As Single = 1
    ''' <summary>
    ''' Typ as seen at the last Modifierad call, so a type change is reported only once.
    ''' </summary>
    Private m_iOldTyp As Integer = 1

    ''' <summary>Pixels per metre, set by SetScale.</summary>
    Public ReadOnly Property xyscale As Single
        Get
            Return m_xyscale
        End Get
    End Property

    ''' <summary>Half the height in pixels.</summary>
    Public ReadOnly Property zmitt As Single
        Get
            ' Uses the scale from the last SetScale, so it no longer matches if h changes
            ' afterwards.
            Return h.num / 2 * m_xyscale
        End Get
    End Property

    ''' <summary>Fits the section into xw by zw pixels.</summary>
    Public Sub SetScale(xw As Single, zw As Single)
        Dim b As Single = Math.Max(bw.num, Math.Max(bfo.num, bfu.num))
        ' The widest of web and both flanges sets the width, and the smaller ratio keeps the
        ' section inside both sizes. Example: b = 2 m and h = 1 m in 400×300 pixels give min(200,
        ' 300) = 200. A non-positive dimension falls back to 1 and avoids dividing by zero.
        m_xyscale = If(b <= 0 OrElse h.num <= 0, 1, Math.Min(xw / b, zw / h.num))
    End Sub

    Private Sub Flanges(ByRef bt As Single, ByRef tt As Single, ByRef st As Single, ByRef bb As Single, ByRef tb As Single, ByRef sb As Single)
        Dim hasFlanges As Boolean = Typ <> 1 AndAlso Typ <> 7
        ' Defaults describe a plain web: both widths are bw and no flange depth. A flange replaces
        ' these only when it is wider than the web and has a positive thickness.
        bt = bw.num : tt = 0 : st = 0 : bb = bw.num : tb = 0 : sb = 0
        If hasFlanges AndAlso bfo.num > bw.num AndAlso tfo.num > 0 Then
            ' Top flange thickness is capped at h. The depth st where the flange meets the web is
            ' at least tt and at most h.
            bt = bfo.num : tt = Math.Min(tfo.num, h.num) : st = Math.Min(Math.Max(tso.num, tt), h.num)
        End If
        If hasFlanges AndAlso bfu.num > bw.num AndAlso tfu.num > 0 Then
            ' The bottom flange is limited to the depth left below st, so it never overlaps the
            ' top one. Example: h = 1, st = 0.7 and tfu = 0.5 give tb = 0.3.
            bb = bfu.num : tb = Math.Min(tfu.num, h.num - st) : sb = Math.Min(Math.Max(tsu.num, tb), h.num - st)
        End If
    End Sub

    ''' <summary>Adds the outline as a filled polygon.</summary>
    Public Sub Graphics(xstart As Integer, zstart As Integer, drawObjects As List(Of clsDrawObject))
        Dim bt, tt, st, bb, tb, sb As Single
        Flanges(bt, tt, st, bb, tb, sb)
        Dim hh As Single = h.num
        ' Six right-hand outline points from top to bottom: top flange edge, its underside, web at
        ' the top haunch, web at the bottom haunch, bottom flange top, bottom edge.
        Dim px As New List(Of Single) From {bt / 2, bt / 2, bw.num / 2, bw.num / 2, bb / 2, bb / 2}
        Dim pz As New List(Of Single) From {0, tt, st, hh - sb, hh - tb, hh}
        Dim n As Integer = px.Count
        ' Index 0 is unused. Points 1..n run down the right side, n+1..2n come back up the
        ' mirrored left side, and 2n+1 repeats point 1 to close the polygon, which makes 13 points
        ' for n = 6.
        Dim xy(1, 2 * n + 1) As Single
        For k = 0 To n - 1
            xy(0, k + 1) = px(k) : xy(1, k + 1) = pz(k)
            xy(0, 2 * n - k) = -px(k) : xy(1, 2 * n - k) = pz(k)
        Next
        xy(0, 2 * n + 1) = xy(0, 1) : xy(1, 2 * n + 1) = xy(1, 1)
        Dim dr As New clsDrawObject With {.xstartpaper = xstart, .zstartpaper = zstart}
        dr.Geometri(1, m_xyscale, xy, 2 * n + 1, False)
        dr.FillColour = enumFarg.eLGrey
        dr.LineColour = enumFarg.eBlack
        drawObjects.Add(dr)
    End Sub

    ''' <summary>Takes the dimensions of a path record.</summary>
    Public Sub CopyFrom(rec As structGeomSection)
        Typ = rec.Typ
        ' Total height is the sum of the record's hok and huk parts.
        h.num = rec.hok + rec.huk
        bw.num = rec.bw
        bfo.num = rec.bfo : tfo.num = rec.tfo : tso.num = rec.tso
        bfu.num = rec.bfu : tfu.num = rec.tfu : tsu.num = rec.tsu
    End Sub

    Private Function Dims() As clsFlyttal()
        Return {h, bw, bfo, tfo, tso, bfu, tfu, tsu}
    End Function

    ''' <summary>
    ''' Must follow the same order as Dims(), because index k pairs each key with its dimension when
    ''' reading and writing.
    ''' </summary>
    Private Shared ReadOnly Keys As enumInPar() = {enumInPar.eTvarsnitt_h, enumInPar.eTvarsnitt_bw, enumInPar.eTvarsnitt_bfo, enumInPar.eTvarsnitt_tfo,
        enumInPar.eTvarsnitt_tso, enumInPar.eTvarsnitt_bfu, enumInPar.eTvarsnitt_tfu, enumInPar.eTvarsnitt_tsu}

    Public Function Modifierad() As Boolean
        ' This call consumes a type change: m_iOldTyp is updated at once, so a second call without
        ' edits reports no change for Typ.
        Dim b As Boolean = Typ <> m_iOldTyp
        m_iOldTyp = Typ
        For Each d In Dims()
            ' Or rather than OrElse makes every dimension's Modifierad run even after a change has
            ' already been found.
            b = b Or d.Modifierad()
        Next
        Return b
    End Function

    Public Function Modifierad_SetIndataParam() As Boolean
        Dim b As Boolean = Modifierad()
        If b Then SetIndataParam()
        Return b
    End Function

    Public Sub SetIndataParam()
        synolorApp.InputParam.SetIndataParamInteger(enumInPar.eTvarsnitt_Typ, Typ, 0, 0)
        For k = 0 To Keys.Length - 1
            synolorApp.InputParam.SetIndataParamSingle(Keys(k), Dims()(k).num, 0, 0)
        Next
    End Sub

    ''' <summary>Reads the section if the file has one.</summary>
    Public Sub GetIndataParam()
        With synolorApp.InputParam
            ' Without a type in the file, nothing is read and every dimension keeps its value.
            If Not .GetOmIndataDefinierat(enumInPar.eTvarsnitt_Typ, 0, 0) Then Exit Sub
            ' Out-of-range types are clamped, e.g. 0 becomes 1 and 12 becomes 10.
            Typ = Math.Max(1, Math.Min(10, .GetIndataParamInteger(enumInPar.eTvarsnitt_Typ, 0, 0)))
            For k = 0 To Keys.Length - 1
                ' Unlike Typ, dimensions are read without checking whether the file defines them.
                Dims()(k).num = .GetIndataParamSingle(Keys(k), 0, 0)
            Next
        End With
    End Sub
End Class
