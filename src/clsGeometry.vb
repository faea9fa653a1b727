''' <summary>Path, plan shapes and plan-view demand pictures.</summary>
Public Class clsGeometry
    Public path As New clsGeometryPath
    Public Shapes As New clsShapes
    Public ifULSBendingMax As New clsCheckJN
    Public ifULSBendingMin As New clsCheckJN
    Public ifSLSCrackWidthmax As New clsCheckJN(False)
    Public ifSLSCrackWidthmin As New clsCheckJN(False)
    ''' <summary>Class colours; Legend holds the upper bounds.</summary>
    Public Colourmap As New List(Of enumFarg)
    Public Legend As New List(Of Single)

    ''' <summary>True when plan shapes were read.</summary>
    Public ReadOnly Property Valid As Boolean
        Get
            Return Shapes.List.Count > 0
        End Get
    End Property

    ''' <summary>Eight classes up to AsBendingMaxmm2.</summary>
    Public Sub as_init()
        InitClasses(synolorApp.Construction.AsBendingMaxmm2)
    End Sub

    ''' <summary>Eight classes up to the greatest stirrup demand.</summary>
    Public Sub asv_init()
        InitClasses(synolorApp.Construction.ShearBuffer.asvmax(synolorApp.Construction.CurrentReinforcment.NoOfSections))
    End Sub

    Private Sub InitClasses(maxValue As Single)
        ' Rounds the top up to whole hundreds, using at least 1 before rounding. A maximum of 430
        ' gives 500, and a maximum of 0 gives 100, so the legend never has a zero top.
        Dim top As Single = CSng(Math.Ceiling(Math.Max(maxValue, 1.0F) / 100.0) * 100.0)
        Colourmap.Clear()
        Legend.Clear()
        Colourmap.AddRange({enumFarg.eUtnGrd70, enumFarg.eUtnGrd80, enumFarg.eUtnGrd90, enumFarg.eUtnGrd95,
                            enumFarg.eUtnGrd100, enumFarg.eUtnGrd110, enumFarg.eUtnGrd120, enumFarg.eUtnGrd140})
        For k = 0 To 7
            ' The bounds rise in equal steps of top/8. For a top of 500 they are 62.5, 125, 187.5
            ' and so on up to 500.
            Legend.Add(top * (k + 1) / 8)
        Next
    End Sub

    Private Function ClassColour(value As Single) As enumFarg
        For k = 0 To Legend.Count - 1
            ' The first bound not below the value wins: with a top of 500, a value of 130 falls in
            ' class k=2, eUtnGrd90. Values above the last bound fall through to the last colour.
            ' Before InitClasses has run both lists are empty, and black is returned.
            If value <= Legend(k) Then Return Colourmap(k)
        Next
        If Colourmap.Count = 0 Then Return enumFarg.eBlack
        Return Colourmap(Colourmap.Count - 1)
    End Function

    Private Sub Project(line As Integer, section As Integer, ByRef u As Single, ByRef v As Single)
        Dim r As structGeomSection = path.Record(line, section)
        ' Picks the two coordinates that match the plan view chosen in Shapes. Any view other than
        ' xz or yz draws X against Y.
        Select Case Shapes.ViewGeometry
            Case enumViewGeometry.xz
                u = r.X : v = r.Z
            Case enumViewGeometry.yz
                u = r.Y : v = r.Z
            Case Else
                u = r.X : v = r.Y
        End Select
    End Sub

    ''' <summary>
    ''' Draws one straight piece from section s to section s+1. Callers loop s only up to N-2, so
    ''' s+1 is at most the last section.
    ''' </summary>
    Private Sub Segment(line As Integer, s As Integer, colour As enumFarg, xwindow As Integer, xstart As Integer, zstart As Integer, xyscale As Single, drawObjects As List(Of clsDrawObject))
        Dim u0, v0, u1, v1 As Single
        Project(line, s, u0, v0)
        Project(line, s + 1, u1, v1)
        ' Adds the shapes' paper offsets so that the segments line up with the plan shapes drawn
        ' from Shapes.
        Dim dr As New clsDrawObject With {.xwindow = xwindow, .xstartpaper = xstart + Shapes.xstartpaper, .zstartpaper = zstart + Shapes.zstartpaper}
        dr.PolyLinje(xyscale, New List(Of Single) From {u0, u1}, New List(Of Single) From {v0, v1})
        dr.LineColour = colour
        dr.LinjeTjocklek = enumLinjeTjocklek.egrov
        drawObjects.Add(dr)
    End Sub

    ''' <summary>Colours ULS segments by the greatest chosen |As|.</summary>
    Public Sub amount_as(ULS As clsAsCalc, SLS As clsAsCalc, xwindow As Integer, zwindow As Integer, xstart As Integer, zstart As Integer, xyscale As Single, drawObjects As List(Of clsDrawObject))
        Dim lines As clsLines = synolorApp.Construction.CurrentReinforcment.Lines
        Dim N As Integer = synolorApp.Construction.CurrentReinforcment.NoOfSections
        For Each line In lines.ULSBending
            Dim bSLS As Boolean = lines.SLSBending.Contains(line)
            ' Each segment joins s and s+1 and takes the colour of the value at its start section
            ' s, which is why the loop ends at N-2.
            For s = 0 To N - 2
                ' The value starts at 0 and takes the greatest of the ticked envelopes. With no
                ' box ticked it stays 0 and is drawn in the lowest class.
                Dim value As Single = 0
                If ifULSBendingMax.Value Then value = Math.Max(value, ULS.GetAsmm2(line, s, enumEnvelope.max))
                If ifULSBendingMin.Value Then value = Math.Max(value, ULS.GetAsmm2(line, s, enumEnvelope.min))
                ' SLS values count only on lines that are also in SLSBending.
                If bSLS AndAlso ifSLSCrackWidthmax.Value Then value = Math.Max(value, SLS.GetAsmm2(line, s, enumEnvelope.max))
                If bSLS AndAlso ifSLSCrackWidthmin.Value Then value = Math.Max(value, SLS.GetAsmm2(line, s, enumEnvelope.min))
                Segment(line, s, ClassColour(value), xwindow, xstart, zstart, xyscale, drawObjects)
            Next
        Next
    End Sub

    ''' <summary>As above for one envelope.</summary>
    Public Sub amount_as(ULS As clsAsCalc, SLS As clsAsCalc, bMax As Boolean, xwindow As Integer, zwindow As Integer, xstart As Integer, zstart As Integer, xyscale As Single, drawObjects As List(Of clsDrawObject))
        Dim lines As clsLines = synolorApp.Construction.CurrentReinforcment.Lines
        Dim N As Integer = synolorApp.Construction.CurrentReinforcment.NoOfSections
        Dim env As enumEnvelope = If(bMax, enumEnvelope.max, enumEnvelope.min)
        For Each line In lines.ULSBending
            Dim bSLS As Boolean = lines.SLSBending.Contains(line)
            For s = 0 To N - 2
                Dim value As Single = ULS.GetAsmm2(line, s, env)
                ' The same rule as above: only lines that are also in SLSBending take the larger
                ' of the ULS and SLS values for the one envelope.
                If bSLS Then value = Math.Max(value, SLS.GetAsmm2(line, s, env))
                Segment(line, s, ClassColour(value), xwindow, xstart, zstart, xyscale, drawObjects)
            Next
        Next
    End Sub

    ''' <summary>Colours shear segments by stirrup demand.</summary>
    Public Sub amount_asv(buffer As clsShearBuffer, xwindow As Integer, zwindow As Integer, xstart As Integer, zstart As Integer, xyscale As Single, drawObjects As List(Of clsDrawObject))
        Dim lines As clsLines = synolorApp.Construction.CurrentReinforcment.Lines
        Dim N As Integer = synolorApp.Construction.CurrentReinforcment.NoOfSections
        For Each line In lines.ULSShear
            For s = 0 To N - 2
                ' Every ULS shear line is coloured segment by segment from the stirrup demand at
                ' each segment's start section.
                Segment(line, s, ClassColour(buffer.GetAsvmm2(line, s)), xwindow, xstart, zstart, xyscale, drawObjects)
            Next
        Next
    End Sub

    ''' <summary>Line names at their first section.</summary>
    Public Sub linno(xwindow As Integer, zwindow As Integer, xstart As Integer, zstart As Integer, xyscale As Single, drawObjects As List(Of clsDrawObject))
        ' Names every line in clsLines, not only the lines drawn by the amount pictures.
        For l = 0 To clsLines.Count - 1
            Dim u, v As Single
            Project(l, 0, u, v)
            ' The text anchor is the projected first section, scaled like the polylines and offset
            ' like Segment.
            Dim dr As New clsDrawObject With {.xwindow = xwindow, .xstartpaper = xstart + Shapes.xstartpaper + u * xyscale, .zstartpaper = zstart + Shapes.zstartpaper + v * xyscale}
            dr.AlignHorizontalText = enumAlignHorizontalText.eRight
            dr.LineColour = enumFarg.eBlack
            dr.text = clsLines.desc(l)
            drawObjects.Add(dr)
        Next
    End Sub

    ''' <summary>The chosen line, thick pink.</summary>
    Public Sub path_selected(xwindow As Integer, zwindow As Integer, xstart As Integer, zstart As Integer, xyscale As Single, line As Integer, drawObjects As List(Of clsDrawObject))
        Dim us As New List(Of Single), vs As New List(Of Single)
        ' Unlike the coloured segments, this polyline runs through every section, including the
        ' last one.
        For s = 0 To synolorApp.Construction.CurrentReinforcment.NoOfSections - 1
            Dim u, v As Single
            Project(line, s, u, v)
            us.Add(u) : vs.Add(v)
        Next
        Dim dr As New clsDrawObject With {.xwindow = xwindow, .xstartpaper = xstart + Shapes.xstartpaper, .zstartpaper = zstart + Shapes.zstartpaper}
        dr.PolyLinje(xyscale, us, vs)
        dr.LineColour = enumFarg.eDeepPink
        dr.LinjeTjocklek = enumLinjeTjocklek.etjock
        drawObjects.Add(dr)
    End Sub
End Class
