''' <summary>Drawing: hit test, value axis, print pages, zoom and plotted curves.</summary>
Public Class DrawingTests
    ' Window pixel to local frame, as frmMain's right-click.
    Private Shared Function Hit(d As clsDrawObject, px As Integer, py As Integer, zoom As Single) As Boolean
        Dim x As Integer = CInt(px / zoom - d.lxstart)
        Dim y As Integer = CInt(py / zoom - d.lzstart)
        If d.bTransform Then d.TrnKrd.lTrnKrdGL(x, y)
        Return d.Klickad(x, y)
    End Function

    <Fact>
    Public Sub Klickad_FindsBarStirrupAndBeamThroughTheirOrigin_AndNothingElse()
        ' O = (10 + 100, 200 - 30), 4 m * 50.
        Dim bar As New clsDrawObject With {.xstartpaper = 10, .xstartgeom = 100, .zstartpaper = 200, .zstartgeom = -30, .TextSize = 10}
        bar.ArmJarn(50, 4, "5 16 4000")
        Assert.True(bar.bArmJarn)
        Assert.False(bar.bBygel Or bar.bGeometri)
        ' Zoom 2: (2*150, 2*165) is on the label, 5 over the bar.
        Assert.True(Hit(bar, 300, 330, 2))
        Assert.True(Hit(bar, 2 * 310, 2 * 170, 2))   ' right end
        Assert.False(Hit(bar, 2 * 320, 2 * 170, 2))  ' beyond the end
        Assert.False(Hit(bar, 300, 2 * 180, 2))      ' below the bar
        Assert.False(Hit(bar, 300, 2 * 150, 2))      ' above the label

        Dim zone As New clsDrawObject With {.xstartpaper = 0, .zstartpaper = 100}
        zone.Bygel(10, 3, "c200")
        Assert.True(zone.bBygel)
        Assert.True(Hit(zone, 15, 100, 1))

        ' Beam 10 x 1 m at 20 units/m.
        Dim xy(1, 5) As Single
        xy(0, 1) = 0 : xy(1, 1) = 0 : xy(0, 2) = 0 : xy(1, 2) = 1
        xy(0, 3) = 10 : xy(1, 3) = 1 : xy(0, 4) = 10 : xy(1, 4) = 0
        xy(0, 5) = 0 : xy(1, 5) = 0
        Dim beam As New clsDrawObject With {.xstartpaper = 50, .zstartpaper = 100}
        beam.Geometri(1, 20, xy, 5, False)
        Assert.True(beam.bGeometri)
        Assert.True(Hit(beam, 150, 110, 1))
        Assert.False(Hit(beam, 150, 90, 1))
        Assert.False(Hit(beam, 260, 110, 1))

        ' Other kinds are never hit.
        Dim others As New List(Of clsDrawObject)
        Dim o As clsDrawObject
        o = New clsDrawObject : o.Kryss() : others.Add(o)
        o = New clsDrawObject : o.Xaxel(1, 100) : others.Add(o)
        o = New clsDrawObject : o.Diagram(enumDiagramTyp.eas2, 1, 1, New List(Of Single) From {0, 100}, New List(Of Single) From {0, 0}) : others.Add(o)
        o = New clsDrawObject : o.Legend(0, "As ULS") : others.Add(o)
        o = New clsDrawObject With {.text = "Rebars weight=0 kg"} : others.Add(o)
        o = New clsDrawObject : others.Add(o)
        For Each d In others
            Assert.False(d.Klickad(0, 0))
            Assert.False(d.Klickad(5, 0))
        Next
    End Sub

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
            Dim zoom As New clsZoomPictureBox(pict, Nothing, 1.0F, 0.07F)
            zoom.Imgx = 30 : zoom.Imgy = -12
            Dim c As New Point(500, 240)
            ' pixel = zoom * (Imgx + u).
            Dim ux As Single = c.X / zoom.zoom - zoom.Imgx
            Dim uz As Single = c.Y / zoom.zoom - zoom.Imgy
            zoom.ZoomAt(c, 3 * 120)
            Assert.Equal(CSng(1.07 ^ 3), zoom.zoom, 4)
            Assert.Equal(ux, c.X / zoom.zoom - zoom.Imgx, 3)
            Assert.Equal(uz, c.Y / zoom.zoom - zoom.Imgy, 3)
            zoom.ZoomAt(c, -100 * 120)
            Assert.Equal(0.1F, zoom.zoom, 5)
            zoom.reset(Single.MinValue)
            Assert.Equal(1.0F, zoom.zoom)
            Assert.Equal(0.0F, zoom.Imgx)
            Assert.Equal(0.0F, zoom.Imgy)
        End Using
    End Sub

    <Fact>
    Public Sub InitDiagram_PageListFollowsThePrintFlags()
        basSynolorApp.synolorApp = New clscaeApp()
        Dim gr As clsGraphics = synolorApp.Construction.Graphics
        For Each f In {gr.ifBendingAmount_min, gr.ifBendingAmount_max, gr.ifShearAmount, gr.ifULS_MEd, gr.ifULSBendingDemand,
                       gr.ifULSBendingSpecification, gr.ifULSShear, gr.ifULSShearDemand, gr.ifFatigueSst}
            f.Value = False
        Next
        gr.InitDiagram()
        Assert.Empty(gr.PageNumbers)
        gr.ifULS_MEd.Value = True
        gr.ifULSShearDemand.Value = True
        gr.ifFatigueSst.Value = True
        gr.InitDiagram()
        Assert.Equal(New List(Of Integer) From {1, 2, 3}, gr.PageNumbers)
        gr.SetOneDiagram(enumGraphics.eShearCurves)
        Assert.Equal(New List(Of Integer) From {1}, gr.PageNumbers)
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
        c.CurrentReinforcment.AsBending.Generate()
        With c.CurrentReinforcment.AsShear.Data
            .xBeg.num = 2 : .xEnd.num = 5 : .Area.num = 0.001F : .Save(0)
        End With
        c.CheckModifierad(True)
        Assert.True(c.Valid, c.ToolTipMsg)
        Return c
    End Function

    ' frmMain's right-click: the topmost object hit.
    Private Shared Function Topmost(objs As List(Of clsDrawObject), px As Integer, py As Integer) As clsDrawObject
        For i As Integer = objs.Count - 1 To 0 Step -1
            If Hit(objs(i), px, py, 1) Then Return objs(i)
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub MainView_RightClickFindsTheDrawnBarZoneAndBeam_DiagramsDraw()
        Dim c = Model()
        Dim objs As New List(Of clsDrawObject)
        c.Graphics.CreateMain(enumShowGraphic.exz, 1000, 600, 0, 0, 1, objs)
        Dim bars = objs.Where(Function(o) o.bArmJarn).ToList()
        Assert.Equal(c.CurrentReinforcment.AsBending.BendingList.Count, bars.Count)
        Assert.True(bars.Count > 0)
        Dim b = bars.First()
        Dim hitBar = Topmost(objs, CInt(b.lxstart + 5), CInt(b.lzstart - 2))
        Assert.NotNull(hitBar)
        Assert.True(hitBar.bArmJarn)
        Assert.Equal(b.Id, hitBar.Id)
        Dim z = objs.Single(Function(o) o.bBygel)
        Assert.Equal(0, Topmost(objs, CInt(z.lxstart + 10), CInt(z.lzstart)).Id)
        Dim s As Single = c.Graphics.XYScaleMain
        Dim beam = objs.Single(Function(o) o.bGeometri)
        Dim hitBeam = Topmost(objs, CInt(beam.lxstart + 10 * s), CInt(beam.lzstart + 3))
        Assert.True(hitBeam IsNot Nothing AndAlso hitBeam.bGeometri)

        For Each k In {enumGraphics.eMomentGraph, enumGraphics.eBendingDemand, enumGraphics.eBendingSpecification,
                       enumGraphics.eShearCurves, enumGraphics.eShearDemand}
            objs.Clear()
            c.Graphics.Diagram = k
            c.Graphics.Create(800, 500, objs)
            Assert.True(objs.Count > 10, k.ToString())
        Next
        objs.Clear()
        c.Graphics.CreateMain(enumShowGraphic.exz, 1000, 600, 0, 0, 1, objs)
        Assert.Equal(bars.Select(Function(o) o.lzstart), objs.Where(Function(o) o.bArmJarn).Select(Function(o) o.lzstart))
    End Sub
End Class
