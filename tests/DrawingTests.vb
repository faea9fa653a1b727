''' <summary>Drawing: the main view's right-click and tooltip, value axis, zoom, plotted curves, diagram windows, copy.</summary>
Public Class DrawingTests
    ' Window pixel to local frame, as frmMain's right-click.
    Private Shared Function Hit(d As clsDrawObject, px As Integer, py As Integer, zoom As Single) As Boolean
        ' The pixel is divided by the zoom before the object's origin is subtracted; the transform
        ' step runs only for objects that have one.
        Dim x As Integer = CInt(px / zoom - d.lxstart)
        Dim y As Integer = CInt(py / zoom - d.lzstart)
        If d.bTransform Then d.TrnKrd.lTrnKrdGL(x, y)
        Return d.Klickad(x, y)
    End Function

    <Fact>
    Public Sub SetSkala_RoundTicksAndOneScaleForBothSides()
        Dim s As New clsSkalan
        ' -1500..2000: step 500, 0.45 * 400 / 2000.
        s.SetSkala(400, 2, {-1500, 2000})
        Assert.Equal(500.0F, s.TicMax)
        Assert.Equal(-500.0F, s.TicMin)
        Assert.Equal(2000.0F, s.LengdMax)
        Assert.Equal(-1500.0F, s.LengdMin)
        Assert.Equal(0.09F, s.Skala, 5)
        Assert.True(s.MinAxel And s.MaxAxel)

        ' 730: 730/4 -> step 200, axis 800, 0.7 * 1000.
        s.SetSkala(1000, 1, {730})
        ' 730/4 = 182.5 is rounded up to the round step 200, and four steps make the 800 axis.
        Assert.Equal(200.0F, s.TicMax)
        Assert.Equal(800.0F, s.LengdMax)
        Assert.Equal(0.0F, s.LengdMin)
        Assert.Equal(700.0F / 800.0F, s.Skala, 5)
        Assert.True(s.MaxAxel)
        Assert.False(s.MinAxel)

        ' 9 / 4 = 2.25 -> 2.5, axis 10.
        s.SetSkala(100, 2, {0, 9})
        Assert.Equal(2.5F, s.TicMax)
        Assert.Equal(10.0F, s.LengdMax)

        ' Sentinels.
        s.SetSkala(500, 2, {99999000.0F, -99999000.0F})
        Assert.True(s.MinAxel And s.MaxAxel)
    End Sub

    <Fact>
    Public Sub Diagram_PlotsPositiveValuesUpward_EvenAfterTheCallerClearsItsLists()
        Dim xs As New List(Of Single) From {0, 10}
        Dim ys As New List(Of Single) From {50, 50}
        Dim d As New clsDrawObject With {.xstartpaper = 10, .zstartpaper = 100, .LineColour = enumFarg.eRed, .LinjeTjocklek = enumLinjeTjocklek.etjock}
        ' The caller's lists are cleared right after this call, so the plotted line must come from
        ' data the object keeps itself.
        d.Diagram(enumDiagramTyp.eas2, 10, 1, xs, ys)
        xs.Clear() : ys.Clear()
        Using bmp As New Bitmap(200, 200), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            d.Plot(g, True, False)
            ' y = 50 -> z = 100 - 50.
            Dim p As Color = bmp.GetPixel(60, 50)
            Assert.True(p.R > 200 And p.G < 80 And p.B < 80, p.ToString())
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(60, 150).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub Wheel_ZoomKeepsThePointUnderThePointerFixed_ResetRestores()
        Using pict As New PictureBox With {.Size = New Size(800, 600)}
            ' Zoom starts at 1.0 and changes by 7% per wheel notch of 120, so three notches give
            ' 1.07³.
            Dim zoom As New clsZoomPictureBox(pict, Nothing, 1.0F, 0.07F)
            zoom.Imgx = 30 : zoom.Imgy = -12
            Dim c As New Point(500, 240)
            ' pixel = zoom * (Imgx + u).
            Dim ux As Single = c.X / zoom.zoom - zoom.Imgx
            Dim uz As Single = c.Y / zoom.zoom - zoom.Imgy
            ' Zooming at a point must move the offsets so the unit under the pointer keeps its
            ' pixel, hence the same u before and after.
            zoom.ZoomAt(c, 3 * 120)
            Assert.Equal(CSng(1.07 ^ 3), zoom.zoom, 4)
            Assert.Equal(ux, c.X / zoom.zoom - zoom.Imgx, 3)
            Assert.Equal(uz, c.Y / zoom.zoom - zoom.Imgy, 3)
            ' A hundred notches out would go far below 0.1, so the zoom is held at 0.1.
            zoom.ZoomAt(c, -100 * 120)
            Assert.Equal(0.1F, zoom.zoom, 5)
            zoom.reset(Single.MinValue)
            Assert.Equal(1.0F, zoom.zoom)
            Assert.Equal(0.0F, zoom.Imgx)
            Assert.Equal(0.0F, zoom.Imgy)
        End Using
    End Sub

    ' 5 sections over 20 m, 0.5 x 0.3, generated bars, one stirrup zone.
    Private Shared Function Model() As clsConcreteDesigner
        basSynolorApp.synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = basSynolorApp.synolorApp.Construction
        c.NoOfSections.num = 5 : c.Length.num = 20
        c.Tvarsnitt.Typ = 1 : c.Tvarsnitt.h.num = 0.5F : c.Tvarsnitt.bw.num = 0.3F
        c.CheckModifierad(True)
        Dim m As Single() = {0, 100, 200, 100, 0}
        For Each f In {c.ULSBending.Force, c.SLSCrackWidth.Force, c.SLSCrackControl.Force}
            f.Line = 0
            For i = 0 To 4
                f.Load(i) : f.MEdmax.num = m(i) : f.MEdmin.num = -20 : f.Save(i)
            Next
        Next
        c.CheckModifierad(True)
        ' Bars are generated from the computed areas, then a stirrup zone of 1000 mm²/m is set
        ' from 2 to 5 m.
        c.CurrentReinforcment.AsBending.Generate()
        With c.CurrentReinforcment.AsShear.Data
            .xBeg.num = 2 : .xEnd.num = 5 : .Area.num = 0.001F : .Save(0)
        End With
        c.CheckModifierad(True)
        Assert.True(c.Valid, c.ToolTipMsg)
        Return c
    End Function

    ' frmMain's right-click: the topmost object hit.
    Private Shared Function Topmost(objs As List(Of clsDrawObject), px As Integer, py As Integer, zoom As Single) As clsDrawObject
        ' Objects later in the list are drawn on top, so the search runs from the end and returns
        ' the first hit.
        For i As Integer = objs.Count - 1 To 0 Step -1
            If Hit(objs(i), px, py, zoom) Then Return objs(i)
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub MainView_RightClickHitsTheTopmostBarZoneOrBeam_TheBeamShowsItsSectionWithTheBarsThere()
        Dim c = Model()
        Dim objs As New List(Of clsDrawObject)
        c.Graphics.CreateMain(enumShowGraphic.exz, 1000, 600, 0, 0, 2, objs)
        Dim bars = objs.Where(Function(o) o.bArmJarn).ToList()
        Assert.Equal(c.CurrentReinforcment.AsBending.BendingList.Count, bars.Count)
        ' Zoom 2: 5 units into the bar, on its label 2 over it; beyond its end and below it nothing.
        Dim b = bars.First()
        Dim bar = c.CurrentReinforcment.AsBending.BendingList.Bar(b.Id)
        ' Bar length in drawing units is the span in metres times the main view's scale.
        Dim len As Single = (bar.xEnd - bar.xBeg) * c.Graphics.XYScaleMain
        Assert.Same(b, Topmost(objs, CInt(2 * (b.lxstart + 5)), CInt(2 * (b.lzstart - 2)), 2))
        Assert.False(Hit(b, CInt(2 * (b.lxstart + len + 10)), CInt(2 * b.lzstart), 2))
        Assert.False(Hit(b, CInt(2 * (b.lxstart + 5)), CInt(2 * (b.lzstart + 10)), 2))
        Dim z = objs.Single(Function(o) o.bBygel)
        Assert.Same(z, Topmost(objs, CInt(2 * (z.lxstart + 10)), CInt(2 * z.lzstart), 2))
        ' Objects that are neither bars, stirrups nor the beam must never report a click.
        Assert.All(objs.Where(Function(o) Not (o.bArmJarn Or o.bBygel Or o.bGeometri)), Sub(o) Assert.False(o.Klickad(0, 0)))

        ' The beam at 10 m, just under its top line: the section there with the bars that lie at 10 m.
        Dim s As Single = c.Graphics.XYScaleMain
        Dim beam = objs.Single(Function(o) o.bGeometri)
        Assert.Same(beam, Topmost(objs, CInt(2 * (beam.lxstart + 10 * s)), CInt(2 * (beam.lzstart + 3)), 2))
        ' The section view takes the drawing x of 10 m and must hold exactly the bars, counted by
        ' Antal, whose span covers 10 m.
        c.GenereraTvarsnittVisa(CInt(10 * s))
        Dim bl = c.CurrentReinforcment.AsBending.BendingList
        Dim antal = Enumerable.Range(0, bl.Count).Select(Function(i) bl.Bar(i)).Where(Function(x) x.xBeg <= 10 And x.xEnd >= 10).Sum(Function(x) x.Antal)
        Assert.True(antal > 0)
        Assert.Equal(antal, c.DrawReinforcement.Bars.Count)
        Using dlg As New dlgTvarsnittVisa()
            dlg.Show()
            Application.DoEvents()
            Assert.Equal("x = 10.00 m", dlg.Controls.Find("lblX", True)(0).Text)
            Assert.True(Pixels(Drawn(dlg.Controls.Find("pictSektion", True)(0)), Color.Red) > 0)
        End Using
    End Sub

    <Fact>
    Public Sub MainView_TooltipNamesTheBarZoneOrBeamUnderThePointer()
        Dim c = Model()
        Dim objs As New List(Of clsDrawObject)
        c.Graphics.CreateMain(enumShowGraphic.exz, 1000, 600, 0, 0, 1, objs)
        Dim b = objs.First(Function(o) o.bArmJarn)
        ' MouseMove returns the tooltip text and sets ToolTipMsg to the hint for the object under
        ' the pointer.
        Assert.Equal(c.CurrentReinforcment.AsBending.BendingList.Desc(b.Id), c.MouseMove(b.lxstart + 5, b.lzstart - 2, objs))
        Assert.Equal("Right-click: edit bar", c.ToolTipMsg)
        Dim z = objs.Single(Function(o) o.bBygel)
        ' Area 1000 mm²/m of 2 legs Φ16: s = 2·201/1.0 = 402 mm.
        Assert.Equal(ChrW(934) & "16 2s402", c.MouseMove(z.lxstart + 10, z.lzstart, objs))
        Dim beam = objs.Single(Function(o) o.bGeometri)
        Assert.Equal("x = 10.00 m", c.MouseMove(beam.lxstart + 10 * c.Graphics.XYScaleMain, beam.lzstart + 3, objs))
        ' Away from every object the tooltip is empty.
        Assert.Equal("", c.MouseMove(1, 1, objs))
        ' A fatigue mark after a segment without status starts at its own section (x = 5 m), not at the last mark's end.
        c.Fatigue.StatusList.Clear()
        For i = 0 To 4
            c.Fatigue.StatusList.Add(New List(Of enumFatStatus))
        Next
        c.Fatigue.StatusList(1).Add(enumFatStatus.Status_Fat_687_NOK)
        c.Graphics.CreateMain(enumShowGraphic.exz, 1000, 600, 0, 0, 1, objs)
        Assert.Equal(objs.Single(Function(o) o.bGeometri).lxstart + 5 * c.Graphics.XYScaleMain, objs.Single(Function(o) o.Id = 1 AndAlso o.LineColour = enumFarg.eDeepPink).lxstart, 1)
    End Sub

    Private Shared Function Drawn(ctl As Control) As Bitmap
        Dim bmp As New Bitmap(ctl.ClientSize.Width, ctl.ClientSize.Height)
        ctl.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
        Return bmp
    End Function

    ''' <summary>
    ''' Only exact ARGB matches count, so blended edge pixels are left out.
    ''' </summary>
    Private Shared Function Pixels(bmp As Bitmap, colour As Color) As Integer
        Dim n As Integer = 0
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                If bmp.GetPixel(x, y).ToArgb() = colour.ToArgb() Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>Opens the window as the menu does (modeless here) and returns its diagram as drawn.</summary>
    Private Shared Function Window(frm As Form) As Bitmap
        ' Show is called only once per form, so later calls redraw the same open window; DoEvents
        ' lets it paint.
        If Not frm.Visible Then frm.Show()
        Application.DoEvents()
        Return Drawn(frm.Controls.Find("pict", True)(0))
    End Function

    <Fact>
    Public Sub DiagramWindows_DrawTheCurvesOfAReadModel_AndLeaveTheMainViewAsItWas()
        Dim c = ModelIOTests.ReadTwoLines(True)
        Dim main As New List(Of clsDrawObject)
        c.Graphics.CreateMain(enumShowGraphic.exz, 1000, 600, 0, 0, 1, main)
        ' A curve, not only its legend (168 pixels): MEd and As magenta, bars, VEd and Asv blue, Δσs red.
        Dim windows As Form() = {New frmMomentKurvor(), New frmAsDiagram(), New frmBojArmeringsSpec(), New frmSkjuvning(), New frmSkjuvarmeringsbehov(), New frmUtmattningSst()}
        Dim colours As Color() = {Color.Magenta, Color.Magenta, Color.Blue, Color.Blue, Color.Blue, Color.Red}
        For i As Integer = 0 To 5
            Using frm As Form = windows(i)
                Assert.True(Pixels(Window(frm), colours(i)) > 500, frm.Text)
            End Using
        Next
        Dim again As New List(Of clsDrawObject)
        c.Graphics.CreateMain(enumShowGraphic.exz, 1000, 600, 0, 0, 1, again)
        ' Opening the diagram windows must not shift any object of the main view.
        Assert.Equal(main.Select(Function(o) o.lzstart), again.Select(Function(o) o.lzstart))
    End Sub

    ''' <summary>Settings... of the window: unticks one box of the dialog and closes it.</summary>
    Private Shared Sub Untick(frm As Form, box As String)
        ' The Settings dialog blocks while open, so a timer polls the message loop for the modal
        ' form, unticks the box, presses OK and stops itself.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim dlg = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                               If dlg Is Nothing Then Return
                               t.Stop()
                               DirectCast(dlg.Controls.Find(box, True)(0), CheckBox).Checked = False
                               DirectCast(dlg.Controls.Find("OKButton", True)(0), Button).PerformClick()
                           End Sub
        t.Start()
        ' PerformClick returns only after the dialog closes, after which the timer is disposed.
        frm.MainMenuStrip.Items("mnuSettings").PerformClick()
        t.Dispose()
    End Sub

    <Fact>
    Public Sub DiagramSettings_AnUntickedCurveLeavesTheWindow()
        ModelIOTests.ReadTwoLines(True)
        ' Aso brown in the bending window, VRd,c per line red in the shear window; their legends stay.
        For Each w In {Tuple.Create(Of Form, String, Color)(New frmAsDiagram(), "chkShowAso", Color.Brown),
                       Tuple.Create(Of Form, String, Color)(New frmSkjuvning(), "chkSkjuvLinjer", Color.Red)}
            Using frm As Form = w.Item1
                Dim fore As Integer = Pixels(Window(frm), w.Item3)
                Untick(frm, w.Item2)
                ' After unticking, at most a quarter of the colour remains, but at least one pixel
                ' since the legend stays.
                Assert.InRange(Pixels(Window(frm), w.Item3), 1, fore \ 4)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub CopyToClipboard_HandsOverTheViewAsDrawn()
        ModelIOTests.ReadTwoLines(True)
        Using frm As New frmAsDiagram()
            Dim drawn = Window(frm)
            frm.MainMenuStrip.Items("mnuCopy").PerformClick()
            ' Mono's clipboard gives no image back to its own process: the bitmap kept for it is read instead.
            Assert.True(Clipboard.ContainsImage())
            ' The private shared field is read by reflection.
            Dim bmp = DirectCast(GetType(clsfrm).GetField("m_ClipBitmap", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Bitmap)
            Assert.Equal(drawn.Size, bmp.Size)
            ' Equal blue counts show the copy is the view as drawn, not a fresh rendering.
            Assert.Equal(Pixels(drawn, Color.Blue), Pixels(bmp, Color.Blue))
            Assert.True(Pixels(bmp, Color.Blue) > 50)
        End Using
    End Sub
End Class
