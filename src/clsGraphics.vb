' Builds lists of clsDrawObject shapes for a beam. The views are the beam drawn along its length
' with supports, bars and stirrups, the xy view of Geometry.Shapes coloured by reinforcement
' amount, and the section views of Tvarsnitt and ActualSection. It also draws diagrams of section
' forces, bending and shear reinforcement requirement, and fatigue stress along the beam. Callers
' set Diagram and call Create, which clears the given list and adds the objects for the chosen
' view; CreateMain instead picks between the two main views by enumShowGraphic. For printing,
' InitDiagram or SetOneDiagram fills the page list, and the ePrinter case draws the entry for
' pageNumber under a heading. The section loops run to CurrentNoOfSections, which Create and
' CreateMain refresh first, and the nineteen display flags are loaded from My.Settings in the
' constructor and saved by SetSettings.
Partial Public Class clsGraphics
    Inherits clsGraphics_bas
#Region "Indata"
    ''' <summary>
    ''' Display flags, one clsCheckJN each. GetSettings, run by the constructor, sets every Value
    ''' from My.Settings, and SetSettings writes them back, so adding a flag needs a line in both.
    ''' InitDiagram reads the page-level flags. The others switch single curves on or off inside the
    ''' graph routines, such as ifULS_NEd in SectionForcesGraph or isShearCoverCurve in
    ''' StirrupsRequirementGraph.
    ''' </summary>
    Public ifBendingAmount_min As New clsCheckJN(True)
    Public ifBendingAmount_max As New clsCheckJN(True)
    Public ifShearAmount As New clsCheckJN(True)
    Public ifULS_MEd As New clsCheckJN(True)
    Public ifULS_NEd As New clsCheckJN(True)
    Public ifSLS_MEd As New clsCheckJN(True)
    Public ifSLS_NEd As New clsCheckJN(True)
    Public ifULSBendingDemand As New clsCheckJN(True)
    Public ifULSBendingSpecification As New clsCheckJN(True)
    Public ifULSBendingCurves As New clsCheckJN(True)
    Public ifULSBendingActingCurves As New clsCheckJN(True)
    Public ifSLSBendingCurves As New clsCheckJN(True)
    Public isBendingCoverCurve As New clsCheckJN(True)
    Public ifShowAso As New clsCheckJN(True)
    Public ifULSShear As New clsCheckJN(True)
    Public ifULSShearCurves As New clsCheckJN(True)
    Public ifULSShearDemand As New clsCheckJN(True)
    Public isShearCoverCurve As New clsCheckJN(True)
    Public ifFatigueSst As New clsCheckJN(True)
    ''' <summary>
    ''' Pixels per unit of beam length, shared by every graph on a page. Create sets it to 94% of
    ''' the window width over the reinforcement length, while the ePrinter case and MainWindow_xz
    ''' use 85%. XYScaleMain returns it, so it reads 0 until a draw has run.
    ''' </summary>
    Private m_mainxyscalegeom As Single
    ''' <summary>
    ''' Set through the Diagram property and read only inside Create; it keeps its value between
    ''' calls, so one setting serves repeated redraws.
    ''' </summary>
    Private m_diagram As enumGraphics
    ''' <summary>
    ''' Ordered print pages. InitDiagram and SetOneDiagram fill it, and the ePrinter case reads the
    ''' entry at pageNumber - 1, so it must be filled before a page is printed.
    ''' </summary>
    Private m_Lista As New List(Of enumGraphics)
    ''' <summary>
    ''' Cached section count of the current reinforcement. Every loop that calls path.Load(i) runs
    ''' up to this value, so Create and CreateMain refresh it before calling any helper.
    ''' </summary>
    Private CurrentNoOfSections As Integer
#End Region
    ''' <summary>
    ''' Text size for every Zaxel label drawn in this class.
    ''' </summary>
    Private Const TextSizeAxel As Integer = 8
    ''' <summary>
    ''' Loads the flags from My.Settings at once, so a fresh instance draws with the saved choices.
    ''' </summary>
    Public Sub New()
        GetSettings()
    End Sub
    ''' <summary>
    ''' Selects what the next Create call draws. There is no getter; only Create reads the stored
    ''' value.
    ''' </summary>
    WriteOnly Property Diagram As enumGraphics
        Set(value As enumGraphics)
            m_diagram = value
        End Set
    End Property
    ReadOnly Property XYScaleMain As Single
        Get
            Return m_mainxyscalegeom
        End Get
    End Property

    Public Sub SetIndataParam()
    End Sub

    Public Sub GetIndataParam()
    End Sub
    Function Modifierad() As Boolean
        Return False
    End Function

    Public Function Modifierad_SetIndataParam() As Boolean
        If Modifierad() Then
            SetIndataParam()
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Rebuilds the print page list from the flags. Each enabled diagram adds its enumGraphics
    ''' value and the next page number, so both lists stay the same length and pages run 1, 2, 3
    ''' without gaps. Example: with valid geometry and only ifBendingAmount_min, ifULS_MEd and
    ''' ifFatigueSst set, m_Lista becomes eBendingAmount_min, eMomentGraph, eFatigueSst and
    ''' PageNumbers becomes 1, 2, 3.
    ''' </summary>
    Public Sub InitDiagram()
        Dim lstPageNumbers As New List(Of Integer)
        Dim countPage As Integer = 0 'Blir nytt diagram för varje nytt diagram
        m_Lista.Clear() 'nollställas i init diagram
        ' The three amount pages drawn from Geometry.Shapes are added only while the construction
        ' geometry is valid; the diagram pages below depend on their flag alone. The order of
        ' these blocks fixes the print order.
        If (synolorApp.Construction.Geometry.Valid And ifBendingAmount_min.Value) Then
            countPage += 1
            m_Lista.Add(enumGraphics.eBendingAmount_min)
            lstPageNumbers.Add(countPage)
        End If
        If (synolorApp.Construction.Geometry.Valid And ifBendingAmount_max.Value) Then
            countPage += 1
            m_Lista.Add(enumGraphics.eBendingAmount_max)
            lstPageNumbers.Add(countPage)
        End If
        If (synolorApp.Construction.Geometry.Valid And ifShearAmount.Value) Then
            countPage += 1
            m_Lista.Add(enumGraphics.eShearAmount)
            lstPageNumbers.Add(countPage)
        End If
        If ifULS_MEd.Value Then
            countPage += 1
            m_Lista.Add(enumGraphics.eMomentGraph)
            lstPageNumbers.Add(countPage)
        End If
        If ifULSBendingDemand.Value Then
            countPage += 1
            m_Lista.Add(enumGraphics.eBendingDemand)
            lstPageNumbers.Add(countPage)
        End If
        If ifULSBendingSpecification.Value Then
            countPage += 1
            m_Lista.Add(enumGraphics.eBendingSpecification)
            lstPageNumbers.Add(countPage)
        End If
        If (ifULSShear.Value) Then
            countPage += 1
            m_Lista.Add(enumGraphics.eShearCurves)
            lstPageNumbers.Add(countPage)
        End If
        If (ifULSShearDemand.Value) Then
            countPage += 1
            m_Lista.Add(enumGraphics.eShearDemand)
            lstPageNumbers.Add(countPage)
        End If
        If (ifFatigueSst.Value) Then
            countPage += 1
            m_Lista.Add(enumGraphics.eFatigueSst)
            lstPageNumbers.Add(countPage)
        End If
        ' Hands the numbers to the base class PageNumbers property. With no flag set, both lists
        ' end up empty.
        PageNumbers = lstPageNumbers
    End Sub
    ''' <summary>
    ''' Makes a one-page print job of a single diagram. m_Lista holds just that value and the page
    ''' list is {1}, so the ePrinter case reads index 0 when pageNumber is 1.
    ''' </summary>
    Sub SetOneDiagram(ByVal diagram As enumGraphics)
        m_Lista.Clear() 'nollställas i init diagram
        m_Lista.Add(diagram)
        PageNumbers = New List(Of Integer) From {1}
    End Sub
    ''' <summary>
    ''' Draws at the window origin by passing xstart 0, zstart 0 and scale 1 to the full Create
    ''' overload; the clipboard flag is passed along unchanged.
    ''' </summary>
    Overrides Sub Create(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal drawObjects As List(Of clsDrawObject), Optional ByVal clipboard As Boolean = False)
        Create(xwindow, zwindow, 0, 0, 1, drawObjects, clipboard)
    End Sub
    ''' <summary>
    ''' Alternate entry that chooses between the two main views by enumShowGraphic rather than by
    ''' Diagram, so it neither reads nor changes m_diagram. Any other eShowGraphic value leaves
    ''' drawObjects as it was.
    ''' </summary>
    Sub CreateMain(ByVal eShowGraphic As enumShowGraphic, ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal scale As Single, ByVal drawObjects As List(Of clsDrawObject))
        ' Nothing is drawn unless the base class Valid check passes for this window size and a
        ' current reinforcement exists.
        If (Valid(xwindow, zwindow) And synolorApp.Construction.CurrentReinforcment IsNot Nothing) Then
            ' Refreshed before either view is drawn, since their section loops stop at this count.
            CurrentNoOfSections = synolorApp.Construction.CurrentReinforcment.NoOfSections
            Select Case eShowGraphic
                Case enumShowGraphic.exz
                    drawObjects.Clear()
                    MainWindow_xz(xwindow, zwindow, xstart, zstart, scale, drawObjects)
                Case enumShowGraphic.exy
                    drawObjects.Clear()
                    MainWindow_xy(xwindow, zwindow, xstart, zstart, drawObjects)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Main dispatcher. After the guard it derives the shared geometry scale and the page offsets,
    ''' then clears drawObjects and adds the objects for the view in m_diagram. The diagram cases
    ''' shift right by 2% of the width and put the curve baseline a fixed fraction of the window
    ''' height below zstart. The ePrinter case instead draws the page at pageNumber with a heading
    ''' from Rub. An m_diagram value with no case leaves drawObjects untouched.
    ''' </summary>
    Overloads Sub Create(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal scale As Single, ByVal drawObjects As List(Of clsDrawObject), Optional ByVal clipboard As Boolean = False)
        If (Valid(xwindow, zwindow) And synolorApp.Construction.CurrentReinforcment IsNot Nothing) Then
            ' Baseline offsets as fractions of the window height, used by the diagram cases.
            ' Example: zwindow 600 gives 480, 330, 300 and 240.
            Dim zOffset1 As Integer = Math.Round(zwindow * 0.8)
            Dim zOffset2 As Integer = Math.Round(zwindow * 0.55)
            Dim zOffset3 As Integer = Math.Round(zwindow * 0.5)
            Dim zOffset4 As Integer = Math.Round(zwindow * 0.4)
            CurrentNoOfSections = synolorApp.Construction.CurrentReinforcment.NoOfSections
            ' Example: xwindow 1000 and Lengd 20 give 47 pixels per length unit, so the whole
            ' length spans 940 pixels. A Lengd of 0 gives an infinite scale rather than an error.
            m_mainxyscalegeom = xwindow * 0.94 / synolorApp.Construction.CurrentReinforcment.Lengd
            ' Beam height in pixels, rounded; e.g. MaxHojd 1.2 at scale 47 gives 56.4, stored as
            ' 56. Only the bending specification cases pass it on, to BendingReinforcementGraph.
            ' That method applies it only when its diagram argument is ePaintMain_std, which these
            ' cases never pass.
            Dim zdh As Integer = Math.Round(synolorApp.Construction.Geometry.path.MaxHojd * m_mainxyscalegeom)
            Select Case m_diagram
                Case enumGraphics.ePaintMain_std
                    drawObjects.Clear()
                    MainWindow_xz(xwindow, zwindow, xstart, zstart, scale, drawObjects)
                Case enumGraphics.ePaintMain_xy
                    drawObjects.Clear()
                    MainWindow_xy(xwindow, zwindow, xstart, zstart, drawObjects)
                Case enumGraphics.eMomentGraph
                    drawObjects.Clear()
                    ' Moves the origin right by 2% of the width, e.g. 20 pixels at width 1000, so
                    ' the curves and the supports drawn next share the shifted start.
                    xstart += xwindow * 0.02
                    SectionForcesGraph(xwindow, zwindow, xstart, zstart + zOffset4, scale, m_mainxyscalegeom, drawObjects)
                    Supports(xstart, zstart + zOffset4, False, m_mainxyscalegeom, drawObjects)
                Case enumGraphics.eBendingDemand
                    drawObjects.Clear()
                    xstart += xwindow * 0.02
                    ' zdh 0 puts the min and max envelope curves on one baseline. In the main
                    ' view, by contrast, the max curves sit one beam height lower.
                    BendingReinforcementReqGraph(xwindow, zwindow, xstart, zstart + zOffset2, 0, scale, m_mainxyscalegeom, drawObjects)
                    Supports(xstart, zstart + zOffset2, False, m_mainxyscalegeom, drawObjects)
                Case enumGraphics.eBendingSpecification
                    drawObjects.Clear()
                    xstart += xwindow * 0.02
                    ' FaktSkala 0.8 sizes the As axis to 80% of the window height. Both calls
                    ' build the same symmetric scale from AsBendingMaxmm2, so the bars are offset
                    ' on the scale the curves use.
                    BendingReinforcementSpecGraph(xwindow, zwindow, xstart, zstart + zOffset3, 0, 0.8, m_mainxyscalegeom, drawObjects)
                    BendingReinforcementGraph(xwindow, zwindow, xstart, zstart + zOffset3, zdh, 0.8, m_diagram, m_mainxyscalegeom, drawObjects)
                Case enumGraphics.eShearCurves
                    drawObjects.Clear()
                    xstart += xwindow * 0.02
                    ShearDesignGraph(xwindow, zwindow, xstart, zstart + zOffset2, scale, m_mainxyscalegeom, drawObjects)
                    Supports(xstart, zstart + zOffset2, False, m_mainxyscalegeom, drawObjects)
                Case enumGraphics.eShearDemand
                    drawObjects.Clear()
                    xstart += xwindow * 0.02
                    StirrupsRequirementGraph(xwindow, zwindow, xstart, zstart + zOffset1, scale, m_mainxyscalegeom, drawObjects)
                    Supports(xstart, zstart + zOffset1, False, m_mainxyscalegeom, drawObjects)
                Case enumGraphics.eFatigueSst
                    drawObjects.Clear()
                    ' The fatigue graph derives its own baseline from zstart and the window
                    ' height, so neither the 2% shift nor a z offset is applied here.
                    GenDiagramUtmattningSst(xwindow, zwindow, xstart, zstart, scale, m_mainxyscalegeom, drawObjects)
                Case enumGraphics.eSection
                    drawObjects.Clear()
                    With synolorApp.Construction.Tvarsnitt
                        ' SetScale first fits the section to 80% of the window in each direction.
                        ' The origin then goes to the window centre, raised by zmitt; e.g. zwindow
                        ' 600 and zmitt 40 give zstart 260.
                        .SetScale(0.8 * xwindow, 0.8 * zwindow)
                        xstart = 0.5 * xwindow
                        zstart = 0.5 * zwindow - .zmitt
                        synolorApp.Construction.Tvarsnitt.Graphics(xstart, zstart, drawObjects)
                    End With
                ' Same centring as eSection but for ActualSection, with bars and stirrups added on
                ' top. Both read ActualSection.xyscale after SetScale has run, and they take the
                ' same centred origin.
                Case enumGraphics.eShowSection
                    drawObjects.Clear()
                    With synolorApp.Construction
                        .ActualSection.SetScale(0.8 * xwindow, 0.8 * zwindow)
                        xstart = 0.5 * xwindow
                        zstart = 0.5 * zwindow - .ActualSection.zmitt
                        .ActualSection.Graphics(xstart, zstart, drawObjects)
                        .DrawReinforcement.DrawBars(xstart, zstart, .ActualSection.xyscale, drawObjects)
                        .CurrentReinforcment.AsShear.DrawStirrups(.ActualSection.h.nummm, .ActualSection.bw.nummm, .AsTop, .AsBottom, xstart, zstart, .ActualSection.xyscale, drawObjects)
                    End With
                Case enumGraphics.ePrinter
                    ' Print pages use 85% of the width instead of the screen's 94%; e.g. xwindow
                    ' 1000 and Lengd 20 give 42.5 instead of 47. zdh and the z offsets above were
                    ' computed before this, with the 94% scale.
                    m_mainxyscalegeom = xwindow * 0.85 / synolorApp.Construction.CurrentReinforcment.Lengd
                    drawObjects.Clear()
                    ' pageNumber is one-based, so page 1 reads index 0. A page number past the
                    ' list end makes List.Item throw ArgumentOutOfRangeException. A listed value
                    ' with no case here adds nothing after the clear.
                    Select Case m_Lista.Item(pageNumber - 1) 'Nr på ett diagram i listan pageNumber
                        Case enumGraphics.eBendingAmount_min
                            Rub(xwindow, zwindow, "Bending reinforcement min requirement", drawObjects)
                            BendingAmount(xwindow, zwindow, xstart, zstart, False, drawObjects)
                        Case enumGraphics.eBendingAmount_max
                            Rub(xwindow, zwindow, "Bending reinforcement max requirement", drawObjects)
                            BendingAmount(xwindow, zwindow, xstart, zstart, True, drawObjects)
                        Case enumGraphics.eShearAmount
                            Rub(xwindow, zwindow, "Shear reinforcement requirement", drawObjects)
                            ShearAmount(xwindow, zwindow, xstart, zstart, drawObjects)
                        Case enumGraphics.eMomentGraph
                            Rub(xwindow, zwindow, "Section forces moment", drawObjects)
                            ' The moment page draws the beam outline at 5% in and 80% down. The
                            ' MattLinjexy object is placed by beam height rather than at the page
                            ' bottom, and the supports sit on the outline. The force curves then
                            ' follow with their baseline at 40% of the height.
                            BeamGeometry(xwindow, zwindow, xwindow * 0.05, zOffset1, scale, m_mainxyscalegeom, False, drawObjects)
                            Supports(xwindow * 0.05, zOffset1, True, m_mainxyscalegeom, drawObjects)
                            SectionForcesGraph(xwindow, zwindow, xwindow * 0.05, zwindow * 0.4, scale, m_mainxyscalegeom, drawObjects)
                        Case enumGraphics.eBendingDemand
                            Rub(xwindow, zwindow, "Bending reinforcement requirement", drawObjects)
                            BendingReinforcementReqGraph(xwindow, zwindow, xstart, zstart + zOffset2, 0, scale, m_mainxyscalegeom, drawObjects)
                            Supports(xstart, zstart + zOffset2, False, m_mainxyscalegeom, drawObjects)
                        Case enumGraphics.eBendingSpecification
                            Rub(xwindow, zwindow, "Bending reinforcement specification", drawObjects)
                            ' Among the printed pages, only the specification page carries the
                            ' rebar weight text; the main view adds it too.
                            weight(xwindow, zwindow, scale, drawObjects)
                            BendingReinforcementSpecGraph(xwindow, zwindow, xstart, zstart + zOffset3, 0, 0.8, m_mainxyscalegeom, drawObjects)
                            BendingReinforcementGraph(xwindow, zwindow, xstart, zstart + zOffset3, zdh, 0.8, m_diagram, m_mainxyscalegeom, drawObjects)
                            Supports(xstart, zstart + zOffset3, False, m_mainxyscalegeom, drawObjects)
                        Case enumGraphics.eShearCurves
                            Rub(xwindow, zwindow, "Shear design", drawObjects)
                            ShearDesignGraph(xwindow, zwindow, xstart, zstart + zOffset2, scale, m_mainxyscalegeom, drawObjects)
                            Supports(xstart, zstart + zOffset2, False, m_mainxyscalegeom, drawObjects)
                        Case enumGraphics.eShearDemand
                            Rub(xwindow, zwindow, "Stirrups requirement", drawObjects)
                            StirrupsRequirementGraph(xwindow, zwindow, xstart, zstart + zOffset1, scale, m_mainxyscalegeom, drawObjects)
                            Supports(xstart, zstart + zOffset1, False, m_mainxyscalegeom, drawObjects)
                        Case enumGraphics.eFatigueSst
                            Rub(xwindow, zwindow, "Fatigue", drawObjects)
                            GenDiagramUtmattningSst(xwindow, zwindow, xstart, zstart, scale, m_mainxyscalegeom, drawObjects)
                    End Select
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Main view along the beam. It sets the shared scale and an origin 5% in and 45% down. On that
    ''' origin it adds, in order, the beam outline, supports, fatigue stretches and the weight text,
    ''' then the max or average As curves with the cover curve, and finally the bars and stirrups.
    ''' </summary>
    Sub MainWindow_xz(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal scale As Single, ByVal drawObjects As List(Of clsDrawObject))
        ' Recomputed here because CreateMain reaches this method without Create having set it;
        ' e.g. width 1000 and Lengd 20 give 42.5.
        m_mainxyscalegeom = xwindow * 0.85 / synolorApp.Construction.CurrentReinforcment.Lengd
        Dim zdh As Integer = Math.Round(synolorApp.Construction.Geometry.path.MaxHojd * m_mainxyscalegeom)
        ' Origin example: a 1000 by 600 window adds 50 to xstart and 270 to zstart. Every object
        ' below is positioned from this shifted origin.
        xstart += xwindow * 0.05
        zstart += zwindow * 0.45
        BeamGeometry(xwindow, zwindow, xstart, zstart, scale, m_mainxyscalegeom, True, drawObjects)
        Supports(xstart, zstart, True, m_mainxyscalegeom, drawObjects)
        ' Fatigue stretches use the same origin and scale as the outline, so they line up with the
        ' sections drawn there.
        MainWindowFatigue(xwindow, zwindow, xstart, zstart, m_mainxyscalegeom, drawObjects) 'Stber nya koordinater i PaintMain 171115
        weight(xwindow, zwindow, scale, drawObjects)
        ' The bars and stirrups below get zdh, the beam height in pixels, so their max-envelope
        ' parts are offset by one beam height. They are drawn as the main view whatever Diagram holds.
        BendingReinforcementReqGraphMain(xwindow, zwindow, xstart, zstart, zdh, scale, m_mainxyscalegeom, drawObjects)
        ' FaktSkala 0.5 sizes the As scale used to offset the bars to half the window height; the
        ' stirrups get the same factor.
        BendingReinforcementGraph(xwindow, zwindow, xstart, zstart, zdh, 0.5, enumGraphics.ePaintMain_std, m_mainxyscalegeom, drawObjects)
        StirrupsGraph(xwindow, zwindow, xstart, zstart, 0.5, enumGraphics.ePaintMain_std, m_mainxyscalegeom, drawObjects)
    End Sub
    ''' <summary>
    ''' Adds four objects: the filled beam outline built from each section's scrd and hok, the
    ''' MattLinjexy object, and two polylines, huk in blue and Nexc with its sign flipped in red.
    ''' path.Line is set before any Load, so every Load(i) reads the current line's values.
    ''' </summary>
    Private Sub BeamGeometry(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal scale As Single, ByVal xyscalegeom As Single, ByVal bAtBottom As Boolean, ByVal drawObjects As List(Of clsDrawObject))
        Dim lstScrd As New List(Of Single)
        Dim lstNexc As New List(Of Single)
        Dim n As Short = 0
        ' Row 0 holds x and row 1 holds z. Column 0 stays unused because n is raised before each
        ' write. With N sections the polygon has N + 3 points: the origin, N section points, the
        ' end on the axis and the origin again to close it; e.g. N 4 fills columns 1 to 7.
        Dim xy(1, CurrentNoOfSections + 3) As Single
        'Balkelement
        n += 1 'Startpunkt
        xy(0, n) = 0 : xy(1, n) = 0
        synolorApp.Construction.Geometry.path.Line = synolorApp.Construction.CurrentReinforcment.Lines.current 'En rad i taget.
        For i = 0 To CurrentNoOfSections - 1
            synolorApp.Construction.Geometry.path.Load(i)
            n += 1
            xy(0, n) = synolorApp.Construction.Geometry.path.scrd.num : xy(1, n) = synolorApp.Construction.Geometry.path.hok.num

        Next
        ' path still holds the last section loaded in the loop, so scrd.num here is the end
        ' coordinate of the beam. With no sections the loop loads nothing, and this reads whatever
        ' path held before.
        n += 1 'Slutpunkt
        xy(0, n) = synolorApp.Construction.Geometry.path.scrd.num : xy(1, n) = 0

        n += 1
        xy(0, n) = 0 : xy(1, n) = 0 'Endpunkt ursprung
        Dim dr As New clsDrawObject
        dr.xstartpaper = xstart
        dr.zstartpaper = zstart
        dr.Geometri(1, xyscalegeom, xy, n, False)
        dr.FillColour = enumFarg.eGrey
        drawObjects.Add(dr)
        '********Hjälpboxar********
        dr = New clsDrawObject
        dr.xstartpaper = xstart
        ' With bAtBottom the MattLinjexy object goes to 95% of the window height divided by scale,
        ' e.g. 570 for zwindow 600 and scale 1. Otherwise it starts at the beam origin lifted by
        ' MaxHojd in pixels and gets an extra argument of 1.
        If bAtBottom Then
            dr.zstartpaper = 0.95 * zwindow / scale
            dr.MattLinjexy(xyscalegeom, synolorApp.Construction.CurrentReinforcment.Lengd)
        Else
            dr.zstartpaper = zstart
            dr.zstartgeom = synolorApp.Construction.Geometry.path.MaxHojd * xyscalegeom
            dr.MattLinjexy(xyscalegeom, synolorApp.Construction.CurrentReinforcment.Lengd, , 1)
        End If

        drawObjects.Add(dr)
        '********Pverkant*******
        lstScrd.Clear()
        lstNexc.Clear()

        ' One point per section of huk against scrd, drawn in blue from the same origin as the
        ' outline.
        For i = 0 To CurrentNoOfSections - 1
            synolorApp.Construction.Geometry.path.Load(i)
            lstScrd.Add(synolorApp.Construction.Geometry.path.scrd.num)
            lstNexc.Add(synolorApp.Construction.Geometry.path.huk.num)
        Next
        dr = New clsDrawObject
        dr.xstartpaper = xstart
        dr.zstartpaper = zstart
        dr.PolyLinje(xyscalegeom, lstScrd, lstNexc)
        dr.LineColour = enumFarg.eBlue
        drawObjects.Add(dr)
        '********Nexcentricitet*******
        lstScrd.Clear()
        lstNexc.Clear()
        For i = 0 To CurrentNoOfSections - 1
            synolorApp.Construction.Geometry.path.Load(i)
            lstScrd.Add(synolorApp.Construction.Geometry.path.scrd.num)
            ' Nexc is negated before plotting, so it is drawn with the opposite sign to the stored
            ' value.
            lstNexc.Add(-synolorApp.Construction.Geometry.path.Nexc.num)
        Next

        dr = New clsDrawObject
        dr.xstartpaper = xstart
        dr.zstartpaper = zstart
        dr.PolyLinje(xyscalegeom, lstScrd, lstNexc)
        dr.LineColour = enumFarg.eRed
        drawObjects.Add(dr)
    End Sub
    ''' <summary>
    ''' Marks beam stretches that have fatigue status entries. It walks consecutive section pairs.
    ''' Where StatusList holds anything for a stretch, it adds a thick deep pink line from one
    ''' section to the next at zstart - 5. Example: with 4 sections it checks StatusList(0) to
    ''' StatusList(2) for stretches 0-1, 1-2 and 2-3, so StatusList needs at least N - 1 entries.
    ''' </summary>
    Private Sub MainWindowFatigue(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal xyscalegeom As Single, ByVal drawObjects As List(Of clsDrawObject))
        If synolorApp.Construction.Fatigue.StatusList.Count > 0 Then
            'Balkelement
            synolorApp.Construction.Geometry.path.Line = synolorApp.Construction.CurrentReinforcment.Lines.current 'En rad i taget.
            ' Section 0 gives the start of the first stretch. The loop then starts at 1 and
            ' carries scrd forward, so each section is loaded once.
            synolorApp.Construction.Geometry.path.Load(0)

            Dim scrd As Single = synolorApp.Construction.Geometry.path.scrd.num
            For i = 1 To CurrentNoOfSections - 1
                synolorApp.Construction.Geometry.path.Load(i)
                Dim scrd_n As Single = synolorApp.Construction.Geometry.path.scrd.num

                If synolorApp.Construction.Fatigue.StatusList(i - 1).Count > 0 Then
                    Dim dr As New clsDrawObject
                    dr.xstartpaper = xstart + scrd * xyscalegeom
                    dr.zstartpaper = zstart - 5
                    dr.Linje(xyscalegeom, scrd_n - scrd)
                    dr.LineColour = enumFarg.eDeepPink
                    dr.LinjeTjocklek = enumLinjeTjocklek.egrov
                    ' Id records the stretch index, the same index as the StatusList entry that
                    ' caused the line.
                    dr.Id = i - 1
                    drawObjects.Add(dr)
                End If
                scrd = scrd_n
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds one object per section that path.isSupport reports as a support, numbered from 0 in
    ''' beam order through Upplag. With bhok the symbol is lifted by the section's hok, so it sits
    ''' on the beam outline; otherwise it sits on the baseline. Example: supports at sections 0 and
    ''' 3 get numbers 0 and 1.
    ''' </summary>
    Private Sub Supports(ByVal xstart As Integer, ByVal zstart As Integer, ByVal bhok As Boolean, ByVal xyscalegeom As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim n As Integer = 0
        For i = 0 To CurrentNoOfSections - 1
            synolorApp.Construction.Geometry.path.Load(i)
            ' isSupport takes the index, while the coordinates come from the section just loaded,
            ' so Load(i) must stay ahead of the reads of scrd and hok.
            If synolorApp.Construction.Geometry.path.isSupport(i) Then
                Dim dr As New clsDrawObject
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.xstartgeom = xyscalegeom * synolorApp.Construction.Geometry.path.scrd.num
                If bhok Then dr.zstartgeom = xyscalegeom * synolorApp.Construction.Geometry.path.hok.num
                dr.PixelPerPappersmm = Pixelmm
                dr.Upplag(n, "S")
                n += 1
                drawObjects.Add(dr)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Right-aligned text at the right window edge. Position and size are divided by scale; e.g.
    ''' scale 2 gives size 6, placed 6.6 from the top at xwindow / 2. The "0" format rounds the
    ''' weight to whole kilograms, so 1234.6 shows as 1235.
    ''' </summary>
    Private Sub weight(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal scale As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As New clsDrawObject
        Dim dz As Single = 12 / scale
        dr.xstartpaper = xwindow / scale
        dr.zstartpaper = dz * 1.1
        dr.TextSize = dz
        dr.AlignHorizontalText = enumAlignHorizontalText.eRight
        dr.text = "Rebars weight=" & synolorApp.Construction.CurrentReinforcment.AsBending.BendingList.Weight.ToString("0") & " kg" '0715
        drawObjects.Add(dr)
    End Sub
    ''' <summary>
    ''' Section force diagram. The z scale comes from the ULS bending force extremes only, and the
    ''' SLS curves reuse it. For each line of Lines.ULSBending, which also serves the SLS curves,
    ''' each enabled flag adds a min and a max envelope curve in its own colour. The frame, a Kryss
    ''' at each section, the x axis, any z axes and a four-entry legend follow. The legend lists all
    ''' four curve types whatever flags are set.
    ''' </summary>
    Private Sub SectionForcesGraph(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal scale As Single, ByVal xyscalegeom As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim skala As New clsSkalan
        Dim ScrdX As New List(Of Single)
        Dim forceY As New List(Of Single)
        Dim maxMin(1) As Single
        ' MaxMin fills the two-entry array in place before SetSkala reads it.
        synolorApp.Construction.ULSBending.Force.MaxMin(maxMin)
        skala.DiagramTyp = enumDiagramTyp.emoment
        ' The curves get 80% of the window height. The second argument matches the entry count of
        ' the array, as in every SetSkala call in this class.
        skala.SetSkala(0.8 * zwindow, 2, maxMin)
        'Ber lista av alla linjer som ska ritas:
        For Each line In synolorApp.Construction.CurrentReinforcment.Lines.ULSBending
            ' ScrdX and forceY are reused for every curve and cleared before each fetch. Min and
            ' max envelopes are drawn from the same baseline, so both show around one axis.
            If (ifULS_MEd.Value) Then
                ScrdX.Clear()
                forceY.Clear()
                synolorApp.Construction.ULSBending.Force.MdCurve(enumEnvelope.min, line, ScrdX, forceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eMagenta
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, skala.Skala, ScrdX, forceY)
                drawObjects.Add(dr)
                ScrdX.Clear()
                forceY.Clear()
                synolorApp.Construction.ULSBending.Force.MdCurve(enumEnvelope.max, line, ScrdX, forceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eMagenta
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, skala.Skala, ScrdX, forceY)
                drawObjects.Add(dr)
            End If


            If (ifULS_NEd.Value) Then
                ScrdX.Clear()
                forceY.Clear()
                synolorApp.Construction.ULSBending.Force.NdCurve(enumEnvelope.min, line, ScrdX, forceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eOrangeRed
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, skala.Skala, ScrdX, forceY)
                drawObjects.Add(dr)
                ScrdX.Clear()
                forceY.Clear()
                synolorApp.Construction.ULSBending.Force.NdCurve(enumEnvelope.max, line, ScrdX, forceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eOrangeRed
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, skala.Skala, ScrdX, forceY)
                drawObjects.Add(dr)
            End If

            If (ifSLS_MEd.Value) Then
                ScrdX.Clear()
                forceY.Clear()
                synolorApp.Construction.SLSCrackWidth.Force.MdCurve(enumEnvelope.min, line, ScrdX, forceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eGreen
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, skala.Skala, ScrdX, forceY)
                drawObjects.Add(dr)
                ScrdX.Clear()
                forceY.Clear()
                synolorApp.Construction.SLSCrackWidth.Force.MdCurve(enumEnvelope.max, line, ScrdX, forceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eGreen
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, skala.Skala, ScrdX, forceY)
                drawObjects.Add(dr)
            End If

            If (ifSLS_NEd.Value) Then
                ScrdX.Clear()
                forceY.Clear()
                synolorApp.Construction.SLSCrackWidth.Force.NdCurve(enumEnvelope.min, line, ScrdX, forceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eBrown
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, skala.Skala, ScrdX, forceY)
                drawObjects.Add(dr)

                ScrdX.Clear()
                forceY.Clear()
                synolorApp.Construction.SLSCrackWidth.Force.NdCurve(enumEnvelope.max, line, ScrdX, forceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eBrown
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, skala.Skala, ScrdX, forceY)
                drawObjects.Add(dr)
            End If
        Next
        ' PappersRam takes the full window size, not the shifted origin.
        dr = New clsDrawObject
        dr.xwindow = xwindow
        dr.PixelPerPappersmm = Pixelmm
        dr.PappersRam(xwindow, zwindow)
        drawObjects.Add(dr)
        ' A Kryss at each section's position on the baseline, placed through xstartgeom rather
        ' than by shifting xstartpaper.
        For i = 0 To (CurrentNoOfSections - 1)
            synolorApp.Construction.Geometry.path.Load(i)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.xstartgeom = synolorApp.Construction.Geometry.path.scrd.num * xyscalegeom
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.Kryss()
            drawObjects.Add(dr)
        Next

        ' Legend block 100 pixels in from the right edge, at 2% of the height. Text size and x are
        ' divided by scale; e.g. xwindow 1000 and scale 1 give x 900 and size 12.
        Dim a As Single = 12 / scale
        Dim b As Single = (xwindow - 100) / scale
        Dim d As Double = zwindow * 0.02
        Dim n As Int16 = 0
        Do
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xstartpaper = b
            dr.zstartpaper = d
            dr.TextSize = a
            Select Case n
                Case 0
                    dr.LineColour = enumFarg.eMagenta : dr.Legend(n, "ULS MEd")
                Case 1
                    dr.LineColour = enumFarg.eOrangeRed : dr.Legend(n, "ULS NEd")
                Case 2
                    dr.LineColour = enumFarg.eGreen : dr.Legend(n, "SLS MEd")
                Case 3
                    dr.LineColour = enumFarg.eBrown : dr.Legend(n, "SLS NEd")
            End Select
            drawObjects.Add(dr)
            n += 1
        Loop Until n > 3
        '*{
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zstart
        dr.LineColour = enumFarg.eBlack
        dr.Xaxel(xyscalegeom, synolorApp.Construction.CurrentReinforcment.Lengd)
        drawObjects.Add(dr)
        ' Each z axis half is drawn only when the scale object reports it. DiagramTyp is set to
        ' emoment, the same type the scale was built with.
        If skala.MinAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.DiagramTyp = enumDiagramTyp.emoment
            dr.Zaxel(skala.Skala, skala.TicMin, skala.LengdMin)
            drawObjects.Add(dr)
        End If
        If skala.MaxAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.DiagramTyp = enumDiagramTyp.emoment
            dr.Zaxel(skala.Skala, skala.TicMax, skala.LengdMax)
            drawObjects.Add(dr)
        End If
        '}*
    End Sub
    ''' <summary>
    ''' Fatigue stress diagram. A single-value scale built from GetMaxSst spans the full window
    ''' height. For each fatigue line and each envelope, four curves are fetched by switching
    ''' Fatigue.KurvaSst before each GetPunkterSst call: eMaxDeltaFst thick, eSst1 and eSst2 blue
    ''' for min and green for max, and eDeltaSst red. The x axis, section marks, frame, z axes and
    ''' legend follow, all on the baseline zdh.
    ''' </summary>
    Private Sub GenDiagramUtmattningSst(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal scale As Single, ByVal xyscalegeom As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject 'synolorSectionForces
        Dim skala As New clsSkalan
        Dim Scrd As New List(Of Single)
        Dim reinfForceY As New List(Of Single)
        ' Unlike elsewhere, zdh here is the baseline itself: 80% of the window height below
        ' zstart, e.g. 480 for zwindow 600 and zstart 0.
        Dim zdh As Single = (zstart + zwindow * 0.8)  'Flyttad
        Dim maxValue(0) As Single
        maxValue(0) = synolorApp.Construction.Fatigue.GetMaxSst
        skala.DiagramTyp = enumDiagramTyp.ez
        skala.SetSkala(zwindow, 1, maxValue)
        Dim FatSst As Single
        'Ber lista av alla linjer som ska ritas:
        For Each line In synolorApp.Construction.CurrentReinforcment.Lines.Fatigue

            ' Runs over every enumEnvelope value from min to max inclusive, each pass drawing all
            ' four curves.
            For env = enumEnvelope.min To enumEnvelope.max

                'fst
                Scrd.Clear() 'Aktiv parameter i FatigueSst set
                reinfForceY.Clear()
                ' Apart from KurvaSst, the four GetPunkterSst calls get the same arguments, so the
                ' value set just before each call decides which curve the lists receive. The order
                ' of setting and then fetching must be kept.
                synolorApp.Construction.Fatigue.KurvaSst = enumKurvaSst.eMaxDeltaFst
                synolorApp.Construction.Fatigue.GetPunkterSst(line, CurrentNoOfSections, env, FatSst, Scrd, reinfForceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zdh
                dr.LinjeTjocklek = enumLinjeTjocklek.etjock '0118
                dr.Diagram(enumDiagramTyp.ez, xyscalegeom, skala.Skala, Scrd, reinfForceY)
                drawObjects.Add(dr)



                'Sigma,st
                Scrd.Clear()
                reinfForceY.Clear()
                synolorApp.Construction.Fatigue.KurvaSst = enumKurvaSst.eSst1
                synolorApp.Construction.Fatigue.GetPunkterSst(line, CurrentNoOfSections, env, FatSst, Scrd, reinfForceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zdh
                ' Envelope colouring: min curves blue, max curves green, for both eSst1 and eSst2.
                If env = enumEnvelope.min Then
                    dr.LineColour = enumFarg.eBlue
                Else
                    dr.LineColour = enumFarg.eGreen
                End If
                dr.Diagram(enumDiagramTyp.ez, xyscalegeom, skala.Skala, Scrd, reinfForceY)
                drawObjects.Add(dr)

                'Sigma,st
                Scrd.Clear()
                reinfForceY.Clear()
                synolorApp.Construction.Fatigue.KurvaSst = enumKurvaSst.eSst2
                synolorApp.Construction.Fatigue.GetPunkterSst(line, CurrentNoOfSections, env, FatSst, Scrd, reinfForceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zdh
                If env = enumEnvelope.min Then
                    dr.LineColour = enumFarg.eBlue
                Else
                    dr.LineColour = enumFarg.eGreen
                End If
                dr.Diagram(enumDiagramTyp.ez, xyscalegeom, skala.Skala, Scrd, reinfForceY)
                drawObjects.Add(dr)
                'delta Sigma,st
                Scrd.Clear()
                reinfForceY.Clear()
                synolorApp.Construction.Fatigue.KurvaSst = enumKurvaSst.eDeltaSst
                synolorApp.Construction.Fatigue.GetPunkterSst(line, CurrentNoOfSections, env, FatSst, Scrd, reinfForceY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zdh
                dr.LineColour = enumFarg.eRed
                dr.Diagram(enumDiagramTyp.ez, xyscalegeom, skala.Skala, Scrd, reinfForceY)
                drawObjects.Add(dr)
            Next
        Next
        '*{
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zdh
        dr.LineColour = enumFarg.eBlack
        dr.Xaxel(xyscalegeom, synolorApp.Construction.CurrentReinforcment.Lengd)
        drawObjects.Add(dr)
        '}*
        '*Kryss
        For i = 0 To CurrentNoOfSections - 1
            synolorApp.Construction.Geometry.path.Load(i)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart + synolorApp.Construction.Geometry.path.scrd.num * xyscalegeom
            dr.zstartpaper = zdh
            dr.LineColour = enumFarg.eBlack
            dr.Kryss()
            drawObjects.Add(dr)
        Next
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.PappersRam(xwindow, zwindow)
        drawObjects.Add(dr)
        If skala.MinAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zdh
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.Zaxel(skala.Skala, skala.TicMin, skala.LengdMin)
            drawObjects.Add(dr)
        End If
        If skala.MaxAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zdh
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.Zaxel(skala.Skala, skala.TicMax, skala.LengdMax)
            drawObjects.Add(dr)
        End If


        '*Legend

        Dim a As Single = 12 / scale
        ' Legend 150 pixels in from the right edge at 3% of the height; the loop makes five
        ' passes, n 0 to 4.
        Dim b As Single = (xwindow - 150) / scale
        Dim d As Double = zwindow * 0.03 ' textizeaxel fixat zstart
        Dim n As Int16 = 0
        Do
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = b
            dr.zstartpaper = d
            dr.TextSize = a
            Select Case n
                Case 0
                    dr.LineColour = enumFarg.eBlue : dr.Legend(n, "Sigma,st top")
                Case 1
                    dr.LineColour = enumFarg.eGreen : dr.Legend(n, "Sigma,st bottom")
                Case 2
                    dr.LineColour = enumFarg.eRed : dr.Legend(n, "delta Sigma,st")
                Case 3
                    dr.LineColour = enumFarg.eBlack : dr.Legend(n, "fst")
                Case 4
            End Select
            drawObjects.Add(dr)
            n += 1
        Loop Until n > 4
    End Sub
#Region "Settings"
    ''' <summary>
    ''' Copies each saved setting into its flag. Setting names differ from field names in places,
    ''' such as Graph_ULS_MEd for ifULS_MEd and ULSShear for ifULSShear, so a new flag needs
    ''' matching lines here and in SetSettings.
    ''' </summary>
    Private Sub GetSettings()
        ifBendingAmount_min.Value = My.Settings.BendingAmount_min
        ifBendingAmount_max.Value = My.Settings.BendingAmount_max
        ifShearAmount.Value = My.Settings.ShearAmount
        ifULS_MEd.Value = My.Settings.Graph_ULS_MEd
        ifULS_NEd.Value = My.Settings.Graph_ULS_NEd
        ifSLS_MEd.Value = My.Settings.Graph_SLS_MEd
        ifSLS_NEd.Value = My.Settings.Graph_SLS_NED
        ifULSBendingDemand.Value = My.Settings.BendingDemand
        ifULSBendingSpecification.Value = My.Settings.BendingSpecification
        ifULSBendingCurves.Value = My.Settings.BendingCurves
        ifULSBendingActingCurves.Value = My.Settings.ULSBendingActingCurves
        ifSLSBendingCurves.Value = My.Settings.SLSBendingCurves
        isBendingCoverCurve.Value = My.Settings.BendingCoverCurve
        ifShowAso.Value = My.Settings.ShowAso
        ifULSShear.Value = My.Settings.ULSShear
        ifULSShearCurves.Value = My.Settings.ULSShearCurves
        ifULSShearDemand.Value = My.Settings.ULSShearDemand
        isShearCoverCurve.Value = My.Settings.ShearCoverCurve
        ifFatigueSst.Value = My.Settings.FatigueSst
    End Sub

    ''' <summary>
    ''' Writes every flag back to My.Settings and saves, so the next constructor call loads these
    ''' choices.
    ''' </summary>
    Public Sub SetSettings()
        My.Settings.BendingAmount_min = ifBendingAmount_min.Value
        My.Settings.BendingAmount_max = ifBendingAmount_max.Value
        My.Settings.ShearAmount = ifShearAmount.Value
        My.Settings.Graph_ULS_MEd = ifULS_MEd.Value
        My.Settings.Graph_ULS_NEd = ifULS_NEd.Value
        My.Settings.Graph_SLS_MEd = ifSLS_MEd.Value
        My.Settings.Graph_SLS_NED = ifSLS_NEd.Value
        My.Settings.BendingDemand = ifULSBendingDemand.Value
        My.Settings.BendingSpecification = ifULSBendingSpecification.Value
        My.Settings.BendingCurves = ifULSBendingCurves.Value
        My.Settings.ULSBendingActingCurves = ifULSBendingActingCurves.Value
        My.Settings.SLSBendingCurves = ifSLSBendingCurves.Value
        My.Settings.BendingCoverCurve = isBendingCoverCurve.Value
        My.Settings.ShowAso = ifShowAso.Value
        My.Settings.ULSShear = ifULSShear.Value
        My.Settings.ULSShearCurves = ifULSShearCurves.Value
        My.Settings.ULSShearDemand = ifULSShearDemand.Value
        My.Settings.ShearCoverCurve = isShearCoverCurve.Value
        My.Settings.FatigueSst = ifFatigueSst.Value
        My.Settings.Save()
    End Sub
#End Region
    ''' <summary>
    ''' Overlay for the main view. It draws only the thick max or average ULS and SLS curves and the
    ''' cover curve, on a symmetric As scale, without frame, axes or legend. Example:
    ''' AsBendingMaxmm2 3000 gives the range -3000 to 3000 over 80% of the window height.
    ''' </summary>
    Private Sub BendingReinforcementReqGraphMain(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal zdh As Integer, ByVal scale As Single, ByVal xyscalegeom As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim skala As New clsSkalan
        Dim maxMin(1) As Single
        maxMin(1) = synolorApp.Construction.AsBendingMaxmm2
        maxMin(0) = -maxMin(1)
        skala.DiagramTyp = enumDiagramTyp.eas
        skala.SetSkala(0.8 * zwindow, 2, maxMin)
        ULSBendingGraphMaxAverage(xwindow, xstart, zstart, zdh, xyscalegeom, skala, drawObjects)
        SLSBendingGraphMaxAverage(xwindow, xstart, zstart, zdh, xyscalegeom, skala, drawObjects)
        ' Passing the clsSkalan as the eighth argument selects the cover-curve overload, which
        ' draws on this scale instead of building its own.
        BendingReinforcementReqGraph(xwindow, zwindow, xstart, zstart, zdh, scale, xyscalegeom, skala, drawObjects)
    End Sub
    ''' <summary>
    ''' Full bending requirement diagram: the symmetric As scale, per-line ULS and SLS curves, their
    ''' max or average curves, the cover curve, and the Aso curves when ifShowAso is set. The frame,
    ''' Kryss marks, axes and a six-entry legend follow. Each max curve sits zdh below its min
    ''' curve; Create passes 0, so both share one baseline.
    ''' </summary>
    Private Sub BendingReinforcementReqGraph(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal zdh As Integer, ByVal scale As Single, ByVal xyscalegeom As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim skala As New clsSkalan
        Dim ScrdX As New List(Of Single)
        Dim AsY As New List(Of Single)
        Dim maxMin(1) As Single
        maxMin(1) = synolorApp.Construction.AsBendingMaxmm2
        maxMin(0) = -maxMin(1)
        skala.DiagramTyp = enumDiagramTyp.eas
        skala.SetSkala(0.8 * zwindow, 2, maxMin)
        ULSBendingGraph(xwindow, xstart, zstart, zdh, xyscalegeom, skala, drawObjects)
        ULSBendingGraphMaxAverage(xwindow, xstart, zstart, zdh, xyscalegeom, skala, drawObjects)
        SLSBendingGraph(xwindow, xstart, zstart, zdh, xyscalegeom, skala, drawObjects)
        SLSBendingGraphMaxAverage(xwindow, xstart, zstart, zdh, xyscalegeom, skala, drawObjects)
        BendingReinforcementReqGraph(xwindow, zwindow, xstart, zstart, zdh, scale, xyscalegeom, skala, drawObjects)
        ' Both Aso curves use zstart, so zdh does not move them.
        If ifShowAso.Value Then
            ScrdX.Clear()
            AsY.Clear()
            synolorApp.Construction.CurrentReinforcment.AsBending.CurveAsomm2(synolorApp.Construction.CurrentReinforcment.Lines.current, enumEnvelope.min, ScrdX, AsY)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBrown
            dr.LinjeTjocklek = enumLinjeTjocklek.etjock
            dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, skala.Skala, ScrdX, AsY)
            drawObjects.Add(dr)
            ScrdX.Clear()
            AsY.Clear()
            synolorApp.Construction.CurrentReinforcment.AsBending.CurveAsomm2(synolorApp.Construction.CurrentReinforcment.Lines.current, enumEnvelope.max, ScrdX, AsY)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBrown
            dr.LinjeTjocklek = enumLinjeTjocklek.etjock
            dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, skala.Skala, ScrdX, AsY)
            drawObjects.Add(dr)
        End If
        dr = New clsDrawObject
        dr.xwindow = xwindow
        dr.PixelPerPappersmm = Pixelmm
        dr.PappersRam(xwindow, zwindow)
        drawObjects.Add(dr)
        For i = 0 To CurrentNoOfSections - 1
            synolorApp.Construction.Geometry.path.Load(i)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.xstartgeom = synolorApp.Construction.Geometry.path.scrd.num * xyscalegeom
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.Kryss()
            drawObjects.Add(dr)
        Next
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zstart
        dr.LineColour = enumFarg.eBlack
        dr.Xaxel(xyscalegeom, synolorApp.Construction.CurrentReinforcment.Lengd)
        drawObjects.Add(dr)
        If skala.MinAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.DiagramTyp = enumDiagramTyp.eas
            dr.Zaxel(skala.Skala, skala.TicMin, skala.LengdMin)
            drawObjects.Add(dr)
        End If
        If skala.MaxAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.DiagramTyp = enumDiagramTyp.eas
            dr.Zaxel(skala.Skala, skala.TicMax, skala.LengdMax)
            drawObjects.Add(dr)
        End If
        ' The legend lists six entries, Fatigue in red among them, whatever flags are set.
        Dim a As Single = 12 / scale
        Dim b As Single = (xwindow - 150) / scale
        Dim d As Double = zwindow * 0.02
        Dim n As Int16 = 0
        Do
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = b
            dr.zstartpaper = d
            dr.TextSize = a
            Select Case n
                Case 0
                    dr.LineColour = enumFarg.eMagenta : dr.Legend(n, "As ULS")
                Case 1
                    dr.LineColour = enumFarg.eBlue : dr.Legend(n, "As ULS displaced")
                Case 2
                    dr.LineColour = enumFarg.eGreen : dr.Legend(n, "As SLS")
                Case 3
                    dr.LineColour = enumFarg.eBlack : dr.Legend(n, "Rebars")
                Case 4
                    dr.LineColour = enumFarg.eRed : dr.Legend(n, "Fatigue")
                Case 5
                    dr.LineColour = enumFarg.eBrown : dr.Legend(n, "Aso")
            End Select
            drawObjects.Add(dr)
            n += 1
        Loop Until n > 5
    End Sub
    ''' <summary>
    ''' Cover curve from AsBending for the current line, drawn only when isBendingCoverCurve is set.
    ''' The min curve goes at zstart and the max at zstart + zdh, both thick black. They use the
    ''' caller's scale, so they line up with the requirement curves.
    ''' </summary>
    Private Sub BendingReinforcementReqGraph(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal zdh As Integer, ByVal scale As Single, ByVal xyscalegeom As Single, ByVal Skala As clsSkalan, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim ScrdX As New List(Of Single)
        Dim AsY As New List(Of Single)
        If isBendingCoverCurve.Value Then
            ScrdX.Clear()
            AsY.Clear()
            synolorApp.Construction.CurrentReinforcment.AsBending.CurveAsmm2(synolorApp.Construction.CurrentReinforcment.Lines.current, enumEnvelope.min, ScrdX, AsY)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.LinjeTjocklek = enumLinjeTjocklek.etjock
            dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
            drawObjects.Add(dr)
            ScrdX.Clear()
            AsY.Clear()
            synolorApp.Construction.CurrentReinforcment.AsBending.CurveAsmm2(synolorApp.Construction.CurrentReinforcment.Lines.current, enumEnvelope.max, ScrdX, AsY)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart + zdh
            dr.LineColour = enumFarg.eBlack
            dr.LinjeTjocklek = enumLinjeTjocklek.etjock
            dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
            drawObjects.Add(dr)
        End If
    End Sub
    ''' <summary>
    ''' Per-line ULS curves for each line of Lines.ULSBending. With ifULSBendingActingCurves it adds
    ''' the AlCurve envelopes in blue; with ifULSBendingCurves it adds the AsCalc.Asmm2 envelopes in
    ''' magenta. Min curves sit on zstartpaper and max curves zdh below. The position parameters are
    ''' Single here and Integer in the other curve helpers.
    ''' </summary>
    Private Sub ULSBendingGraph(ByVal xwindow As Single, ByVal xstart As Single, ByVal zstartpaper As Single, ByVal zdh As Integer, ByVal xyscalegeom As Single, ByVal Skala As clsSkalan, ByRef drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim ScrdX As New List(Of Single)
        Dim AsY As New List(Of Single)
        For Each line In synolorApp.Construction.CurrentReinforcment.Lines.ULSBending
            If ifULSBendingActingCurves.Value Then
                ScrdX.Clear()
                AsY.Clear()
                synolorApp.Construction.ULSBending.AlCurve(enumEnvelope.min, line, ScrdX, AsY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstartpaper
                dr.LineColour = enumFarg.eBlue
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
                drawObjects.Add(dr)
                ScrdX.Clear()
                AsY.Clear()
                synolorApp.Construction.ULSBending.AlCurve(enumEnvelope.max, line, ScrdX, AsY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstartpaper + zdh
                dr.LineColour = enumFarg.eBlue
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
                drawObjects.Add(dr)
            End If
            If ifULSBendingCurves.Value Then
                ScrdX.Clear()
                AsY.Clear()
                synolorApp.Construction.ULSBending.AsCalc.Asmm2(enumEnvelope.min, line, CurrentNoOfSections, ScrdX, AsY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstartpaper
                dr.LineColour = enumFarg.eMagenta
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
                drawObjects.Add(dr)
                ScrdX.Clear()
                AsY.Clear()
                synolorApp.Construction.ULSBending.AsCalc.Asmm2(enumEnvelope.max, line, CurrentNoOfSections, ScrdX, AsY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstartpaper + zdh
                dr.LineColour = enumFarg.eMagenta
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
                drawObjects.Add(dr)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Thick envelope curves over all ULS bending lines together, drawn with no flag check. AsCalc
    ''' gives averaged values in magenta when the current reinforcement's ifBendingAverage is set,
    ''' and maxima otherwise. AlCurve, given the same flag, gives the blue pair. Min curves sit on
    ''' zstartpaper and max curves zdh below.
    ''' </summary>
    Private Sub ULSBendingGraphMaxAverage(ByVal xwindow As Integer, ByVal xstart As Integer, ByVal zstartpaper As Integer, ByVal zdh As Integer, ByVal xyscalegeom As Single, ByVal Skala As clsSkalan, ByRef drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim ScrdX As New List(Of Single)
        Dim AsY As New List(Of Single)
        Dim bAverage As Boolean = synolorApp.Construction.CurrentReinforcment.ifBendingAverage.Value
        ScrdX.Clear()
        AsY.Clear()
        If bAverage Then
            synolorApp.Construction.ULSBending.AsCalc.MedelAsmm2(enumEnvelope.min, synolorApp.Construction.CurrentReinforcment.Lines.ULSBending, CurrentNoOfSections, ScrdX, AsY)
        Else
            synolorApp.Construction.ULSBending.AsCalc.MaxAsmm2(enumEnvelope.min, synolorApp.Construction.CurrentReinforcment.Lines.ULSBending, CurrentNoOfSections, ScrdX, AsY)
        End If
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zstartpaper
        dr.LineColour = enumFarg.eMagenta
        dr.LinjeTjocklek = enumLinjeTjocklek.etjock
        dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
        drawObjects.Add(dr)
        ScrdX.Clear()
        AsY.Clear()
        If bAverage Then
            synolorApp.Construction.ULSBending.AsCalc.MedelAsmm2(enumEnvelope.max, synolorApp.Construction.CurrentReinforcment.Lines.ULSBending, CurrentNoOfSections, ScrdX, AsY)
        Else
            synolorApp.Construction.ULSBending.AsCalc.MaxAsmm2(enumEnvelope.max, synolorApp.Construction.CurrentReinforcment.Lines.ULSBending, CurrentNoOfSections, ScrdX, AsY)
        End If
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zstartpaper + zdh
        dr.LineColour = enumFarg.eMagenta
        dr.LinjeTjocklek = enumLinjeTjocklek.etjock
        dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
        drawObjects.Add(dr)
        ScrdX.Clear()
        AsY.Clear()
        synolorApp.Construction.ULSBending.AlCurve(enumEnvelope.min, synolorApp.Construction.CurrentReinforcment.Lines.ULSBending, ScrdX, AsY, bAverage)
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zstartpaper
        dr.LineColour = enumFarg.eBlue
        dr.LinjeTjocklek = enumLinjeTjocklek.etjock
        dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
        drawObjects.Add(dr)
        ScrdX.Clear()
        AsY.Clear()
        synolorApp.Construction.ULSBending.AlCurve(enumEnvelope.max, synolorApp.Construction.CurrentReinforcment.Lines.ULSBending, ScrdX, AsY, bAverage)
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zstartpaper + zdh
        dr.LineColour = enumFarg.eBlue
        dr.LinjeTjocklek = enumLinjeTjocklek.etjock
        dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
        drawObjects.Add(dr)
    End Sub
    ''' <summary>
    ''' SLS counterpart of ULSBendingGraph. With ifSLSBendingCurves set, each line of
    ''' Lines.SLSBending adds green min and max curves from SLSCrackWidth.AsCalc, the max zdh below
    ''' the min.
    ''' </summary>
    Private Sub SLSBendingGraph(ByVal xwindow As Integer, ByVal xstart As Integer, ByVal zstartpaper As Integer, ByVal zdh As Integer, ByVal xyscalegeom As Single, ByVal Skala As clsSkalan, ByRef drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim ScrdX As New List(Of Single)
        Dim AsY As New List(Of Single)
        ScrdX.Clear()
        AsY.Clear()
        For Each line In synolorApp.Construction.CurrentReinforcment.Lines.SLSBending
            If ifSLSBendingCurves.Value Then
                ScrdX.Clear()
                AsY.Clear()
                synolorApp.Construction.SLSCrackWidth.AsCalc.Asmm2(enumEnvelope.min, line, CurrentNoOfSections, ScrdX, AsY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstartpaper
                dr.LineColour = enumFarg.eGreen
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
                drawObjects.Add(dr)
                ScrdX.Clear()
                AsY.Clear()
                synolorApp.Construction.SLSCrackWidth.AsCalc.Asmm2(enumEnvelope.max, line, CurrentNoOfSections, ScrdX, AsY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstartpaper + zdh
                dr.LineColour = enumFarg.eGreen
                dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
                drawObjects.Add(dr)
            End If
        Next
    End Sub
    ''' <summary>
    ''' SLS counterpart of ULSBendingGraphMaxAverage: thick green min and max curves over all SLS
    ''' lines, averaged or maximal by the same ifBendingAverage flag, with no AlCurve pair.
    ''' </summary>
    Private Sub SLSBendingGraphMaxAverage(ByVal xwindow As Integer, ByVal xstart As Integer, ByVal zstartpaper As Integer, ByVal zdh As Integer, ByVal xyscalegeom As Single, ByVal Skala As clsSkalan, ByRef drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim ScrdX As New List(Of Single)
        Dim AsY As New List(Of Single)
        Dim bAverage As Boolean = synolorApp.Construction.CurrentReinforcment.ifBendingAverage.Value
        ScrdX.Clear()
        AsY.Clear()
        If bAverage Then
            synolorApp.Construction.SLSCrackWidth.AsCalc.MedelAsmm2(enumEnvelope.min, synolorApp.Construction.CurrentReinforcment.Lines.SLSBending, CurrentNoOfSections, ScrdX, AsY)
        Else
            synolorApp.Construction.SLSCrackWidth.AsCalc.MaxAsmm2(enumEnvelope.min, synolorApp.Construction.CurrentReinforcment.Lines.SLSBending, CurrentNoOfSections, ScrdX, AsY)
        End If
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zstartpaper
        dr.LineColour = enumFarg.eGreen
        dr.LinjeTjocklek = enumLinjeTjocklek.etjock
        dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
        drawObjects.Add(dr)
        ScrdX.Clear()
        AsY.Clear()
        If bAverage Then
            synolorApp.Construction.SLSCrackWidth.AsCalc.MedelAsmm2(enumEnvelope.max, synolorApp.Construction.CurrentReinforcment.Lines.SLSBending, CurrentNoOfSections, ScrdX, AsY)
        Else
            synolorApp.Construction.SLSCrackWidth.AsCalc.MaxAsmm2(enumEnvelope.max, synolorApp.Construction.CurrentReinforcment.Lines.SLSBending, CurrentNoOfSections, ScrdX, AsY)
        End If
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zstartpaper + zdh
        dr.LineColour = enumFarg.eGreen
        dr.LinjeTjocklek = enumLinjeTjocklek.etjock
        dr.Diagram(enumDiagramTyp.eas2, xyscalegeom, Skala.Skala, ScrdX, AsY)
        drawObjects.Add(dr)
    End Sub
    ''' <summary>
    ''' Bending specification diagram: per-line ULS and SLS curves on a symmetric As scale sized by
    ''' FaktSkala, then the frame, Kryss marks, x axis and z axes. It has no legend and no max or
    ''' average curves; Create adds the bars over it.
    ''' </summary>
    Private Sub BendingReinforcementSpecGraph(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstartpaper As Integer, ByVal zdh As Integer, ByVal FaktSkala As Single, ByVal xyscalegeom As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim skala As New clsSkalan
        Dim maxMin(1) As Single
        maxMin(1) = synolorApp.Construction.AsBendingMaxmm2
        maxMin(0) = -maxMin(1)
        skala.DiagramTyp = enumDiagramTyp.eas
        ' Example: zwindow 600 and FaktSkala 0.8 give 480 pixels for the range -AsBendingMaxmm2 to
        ' +AsBendingMaxmm2.
        skala.SetSkala(zwindow * FaktSkala, 2, maxMin)
        ULSBendingGraph(xwindow, xstart, zstartpaper, zdh, xyscalegeom, skala, drawObjects)
        SLSBendingGraph(xwindow, xstart, zstartpaper, zdh, xyscalegeom, skala, drawObjects)
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.PappersRam(xwindow, zwindow)
        drawObjects.Add(dr)
        For i = 0 To CurrentNoOfSections - 1
            synolorApp.Construction.Geometry.path.Load(i)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart + synolorApp.Construction.Geometry.path.scrd.num * xyscalegeom
            dr.zstartpaper = zstartpaper
            dr.LineColour = enumFarg.eBlack
            dr.Kryss()
            drawObjects.Add(dr)
        Next
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zstartpaper
        dr.LineColour = enumFarg.eBlack
        dr.Xaxel(xyscalegeom, synolorApp.Construction.CurrentReinforcment.Lengd)
        drawObjects.Add(dr)
        If skala.MinAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstartpaper
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.DiagramTyp = enumDiagramTyp.eas
            dr.Zaxel(skala.Skala, skala.TicMin, skala.LengdMin)
            drawObjects.Add(dr)
        End If
        If skala.MaxAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstartpaper
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.DiagramTyp = enumDiagramTyp.eas
            dr.Zaxel(skala.Skala, skala.TicMax, skala.LengdMax)
            drawObjects.Add(dr)
        End If
    End Sub
    ''' <summary>
    ''' Draws each bar from AsBending.GetBendingList as an ArmJarn object with a text label.
    ''' GetBendingList fills five lists in parallel, and the loop runs over lstAntal, so the others
    ''' must be at least as long. A bar starts at its begin coordinate times the scale and spans end
    ''' minus begin. Nothing is drawn when AsBending is Nothing.
    ''' </summary>
    Private Sub BendingReinforcementGraph(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal zdh As Integer, ByVal FaktSkala As Single, ByVal diagram As enumGraphics, ByVal xyscalegeom As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim skala As New clsSkalan
        Dim lstAntal As New List(Of Integer)
        Dim lstDiam As New List(Of Single)
        Dim lstAs As New List(Of Single)
        Dim lstXBeg As New List(Of Single)
        Dim lstXEnd As New List(Of Single)
        Dim maxMin(1) As Single
        If Not IsNothing(synolorApp.Construction.CurrentReinforcment.AsBending) Then
            maxMin(1) = synolorApp.Construction.AsBendingMaxmm2
            maxMin(0) = -maxMin(1)
            skala.DiagramTyp = enumDiagramTyp.eas
            skala.SetSkala(zwindow * FaktSkala, 2, maxMin)
            synolorApp.Construction.CurrentReinforcment.AsBending.GetBendingList(lstAntal, lstAs, lstXBeg, lstXEnd, lstDiam)
            Dim text As String
            For i = 0 To lstAntal.Count - 1
                dr = New clsDrawObject
                ' Bar objects scale with window height rather than Pixelmm; zwindow 600 gives 0.9.
                dr.PixelPerPappersmm = zwindow * 0.0015
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.xstartgeom = lstXBeg(i) * xyscalegeom
                ' Only the main view splits bars by the sign of their area: positive ones go on
                ' zstart, and zero or negative ones zdh lower. Every other diagram puts all bars
                ' on zstart.
                If diagram = enumGraphics.ePaintMain_std Then
                    If lstAs(i) > 0 Then
                        dr.zstartpaper = zstart
                    Else
                        dr.zstartpaper = zstart + zdh
                    End If
                Else
                    dr.zstartpaper = zstart
                End If
                ' Each bar is offset from its baseline by its area times the scale times 1000000,
                ' negated; e.g. area 0.002 and scale 0.05 give -100.
                dr.zstartgeom = -lstAs(i) * skala.Skala * 1000000.0
                dr.LineColour = enumFarg.eMagenta
                dr.LinjeTjocklek = enumLinjeTjocklek.etjock
                ' The length label is the span times 1000 in the "#" format, so 2.5 gives 2500 and
                ' a zero span formats as an empty string.
                Dim length As String = Format((lstXEnd(i) - lstXBeg(i)) * 1000, "#")
                ' With path.omBalk the label starts with the count: count 4, diameter 0.016 and
                ' length 2500 give 4, a space, the symbol and 16, then a space and 2500. Otherwise
                ' the symbol and diameter come first, followed by s and the count.
                If synolorApp.Construction.Geometry.path.omBalk Then
                    text = lstAntal(i).ToString("0") & " " & Convert.ToChar(934) & (lstDiam(i) * 1000).ToString("0") & " " & length
                Else
                    text = Convert.ToChar(934) & (lstDiam(i) * 1000).ToString("0") & " s" & lstAntal(i).ToString("0") & " " & length
                End If
                dr.AlignHorizontalText = enumAlignHorizontalText.eCenter
                dr.AlignVerticalText = enumAlignVerticalText.eBottom
                dr.ArmJarn(xyscalegeom, lstXEnd(i) - lstXBeg(i), text)
                ' Id ties the drawn object to its index in the bending list.
                dr.Id = i
                drawObjects.Add(dr)
            Next
        End If
    End Sub
    ''' <summary>
    ''' xy view. It fits Geometry.Shapes to the window and draws them with linno. For the bending or
    ''' shear view it then adds a heading and the coloured amount overlay, followed by a colour
    ''' legend, with the selected current line added last. Any other ViewReinforcement value skips
    ''' the heading and overlay but still gets the legend.
    ''' </summary>
    Private Sub MainWindow_xy(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim xyscale As Single = synolorApp.Construction.Geometry.Shapes.Scale(xwindow, zwindow)
        synolorApp.Construction.Geometry.Shapes.Draw(xwindow, zwindow, xstart, zstart, xyscale, drawObjects)
        synolorApp.Construction.Geometry.linno(xwindow, zwindow, xstart, zstart, xyscale, drawObjects)
        Select Case synolorApp.Construction.Geometry.Shapes.ViewReinforcement
            Case enumViewReinforcement.Bending
                Dim text As String = Nothing
                ' The heading lists each enabled case joined by " / ". For example, ULS max and
                ' SLS min set give "Bending reinforcement ULS max / SLS min requirement".
                If synolorApp.Construction.Geometry.ifULSBendingMax.Value Then text = "ULS max"
                If synolorApp.Construction.Geometry.ifULSBendingMin.Value Then
                    If text <> Nothing Then text &= " / "
                    text &= "ULS min"
                End If
                If synolorApp.Construction.Geometry.ifSLSCrackWidthmax.Value Then
                    If text <> Nothing Then text &= " / "
                    text &= "SLS max"
                End If
                If synolorApp.Construction.Geometry.ifSLSCrackWidthmin.Value Then
                    If text <> Nothing Then text &= " / "
                    text &= "SLS min"
                End If
                Rub_xy(xwindow, zwindow, xstart, zstart, "Bending reinforcement " & text & " requirement", drawObjects)
                ' Each init call comes right before its amount call. The legend below reads
                ' Colourmap and Legend afterwards, so it shows whatever those calls left.
                synolorApp.Construction.Geometry.as_init()
                synolorApp.Construction.Geometry.amount_as(synolorApp.Construction.ULSBending.AsCalc, synolorApp.Construction.SLSCrackWidth.AsCalc, xwindow, zwindow, xstart, zstart, xyscale, drawObjects)
            Case enumViewReinforcement.Shear
                Rub_xy(xwindow, zwindow, xstart, zstart, "Shear reinforcement requirement", drawObjects)
                synolorApp.Construction.Geometry.asv_init()
                synolorApp.Construction.Geometry.amount_asv(synolorApp.Construction.ShearBuffer, xwindow, zwindow, xstart, zstart, xyscale, drawObjects)
        End Select
        With synolorApp.Construction.Geometry
            Dim legendStart As Single = 0
            Dim legendText As String = Nothing
            For i = 0 To .Colourmap.Count - 1
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart + xwindow * 0.85
                dr.zstartpaper = zstart + zwindow * 0.02
                ' Each band is labelled from the previous bound to its own, four digits each.
                ' Legend bounds 500 and 1200 give 0000-0500 mm2 and 0500-1200 mm2.
                legendText = legendStart.ToString("0000") & "-" & .Legend(i).ToString("0000") & " mm2"
                dr.Legend(i, legendText)
                legendStart = .Legend(i)
                dr.LineColour = .Colourmap(i)
                drawObjects.Add(dr)
            Next
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart + xwindow * 0.85
            dr.zstartpaper = zstart + zwindow * 0.02
            dr.LineColour = enumFarg.eBlack
            ' The frame gets the last index and the last label. With an empty Colourmap the loop
            ' adds nothing, and the frame gets -1 and Nothing.
            dr.LegendRam(.Colourmap.Count - 1, legendText)
            drawObjects.Add(dr)
        End With
        synolorApp.Construction.Geometry.path_selected(xwindow, zwindow, xstart, zstart, xyscale, synolorApp.Construction.CurrentReinforcment.Lines.current, drawObjects)
    End Sub
    ''' <summary>
    ''' Heading centred at half the window width from xstart, 20 pixels below zstart.
    ''' </summary>
    Private Sub Rub_xy(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal text As String, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As New clsDrawObject
        dr.zstartpaper = zstart + 20
        dr.xstartpaper = xstart + 0.5 * xwindow
        dr.AlignHorizontalText = enumAlignHorizontalText.eCenter
        dr.text = text
        drawObjects.Add(dr)
    End Sub
    ''' <summary>
    ''' Same layout as the bending case of MainWindow_xy but without a heading. bMax is passed to
    ''' amount_as to choose between the max and min amount pages, and the legend code is repeated
    ''' here.
    ''' </summary>
    Private Sub BendingAmount(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal bMax As Boolean, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim xyscale As Single = synolorApp.Construction.Geometry.Shapes.Scale(xwindow, zwindow)
        synolorApp.Construction.Geometry.Shapes.Draw(xwindow, zwindow, xstart, zstart, xyscale, drawObjects)
        synolorApp.Construction.Geometry.linno(xwindow, zwindow, xstart, zstart, xyscale, drawObjects)
        synolorApp.Construction.Geometry.as_init()
        synolorApp.Construction.Geometry.amount_as(synolorApp.Construction.ULSBending.AsCalc, synolorApp.Construction.SLSCrackWidth.AsCalc, bMax, xwindow, zwindow, xstart, zstart, xyscale, drawObjects)
        With synolorApp.Construction.Geometry
            Dim legendStart As Single = 0
            Dim legendText As String = Nothing
            For i = 0 To .Colourmap.Count - 1
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart + xwindow * 0.85
                dr.zstartpaper = zstart + zwindow * 0.02
                legendText = legendStart.ToString("0000") & "-" & .Legend(i).ToString("0000") & " mm2"
                dr.Legend(i, legendText)
                legendStart = .Legend(i)
                dr.LineColour = .Colourmap(i)
                drawObjects.Add(dr)
            Next
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart + xwindow * 0.85
            dr.zstartpaper = zstart + zwindow * 0.02
            dr.LineColour = enumFarg.eBlack
            dr.LegendRam(.Colourmap.Count - 1, legendText)
            drawObjects.Add(dr)
        End With
        synolorApp.Construction.Geometry.path_selected(xwindow, zwindow, xstart, zstart, xyscale, synolorApp.Construction.CurrentReinforcment.Lines.current, drawObjects)
    End Sub
    ''' <summary>
    ''' Shear version of BendingAmount. It calls asv_init and amount_asv with the construction's
    ''' ShearBuffer, then adds the same colour legend with mm2 labels.
    ''' </summary>
    Private Sub ShearAmount(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim xyscale As Single = synolorApp.Construction.Geometry.Shapes.Scale(xwindow, zwindow)
        synolorApp.Construction.Geometry.Shapes.Draw(xwindow, zwindow, xstart, zstart, xyscale, drawObjects)
        synolorApp.Construction.Geometry.linno(xwindow, zwindow, xstart, zstart, xyscale, drawObjects)
        synolorApp.Construction.Geometry.asv_init()
        synolorApp.Construction.Geometry.amount_asv(synolorApp.Construction.ShearBuffer, xwindow, zwindow, xstart, zstart, xyscale, drawObjects)
        With synolorApp.Construction.Geometry
            Dim legendStart As Single = 0
            Dim legendText As String = Nothing
            For i = 0 To .Colourmap.Count - 1
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart + xwindow * 0.85
                dr.zstartpaper = zstart + zwindow * 0.02
                legendText = legendStart.ToString("0000") & "-" & .Legend(i).ToString("0000") & " mm2"
                dr.Legend(i, legendText)
                legendStart = .Legend(i)
                dr.LineColour = .Colourmap(i)
                drawObjects.Add(dr)
            Next
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart + xwindow * 0.85
            dr.zstartpaper = zstart + zwindow * 0.02
            dr.LineColour = enumFarg.eBlack
            dr.LegendRam(.Colourmap.Count - 1, legendText)
            drawObjects.Add(dr)
        End With
        synolorApp.Construction.Geometry.path_selected(xwindow, zwindow, xstart, zstart, xyscale, synolorApp.Construction.CurrentReinforcment.Lines.current, drawObjects)
    End Sub
    ''' <summary>
    ''' Shear design diagram. The z range comes from the shear force extremes times 1000; e.g. vdmin
    ''' -0.35 and vdmax 0.42 give -350 and 420. Per-line curves of Vd, Vcpi, Vc and Vs follow when
    ''' ifULSShearCurves is set. The VdMax curve is added when ifShearMax is set, and averaged Vd,
    ''' Vc and Vs curves when ifShearAverage is set; both flags may be on at once.
    ''' </summary>
    Private Sub ShearDesignGraph(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal scale As Single, ByVal xyscalegeom As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim skala As New clsSkalan
        Dim ScrdX As New List(Of Single)
        Dim VY As New List(Of Single)
        Dim maxMin(1) As Single
        ' The buffer comes from the current reinforcement, while MainWindow_xy and ShearAmount use
        ' Construction.ShearBuffer.
        Dim buffer As clsShearBuffer = synolorApp.Construction.CurrentReinforcment.ShearBuffer
        maxMin(0) = synolorApp.Construction.ULSShear.Force.vdmin * 1000
        maxMin(1) = synolorApp.Construction.ULSShear.Force.vdmax * 1000
        skala.DiagramTyp = enumDiagramTyp.easv
        skala.SetSkala(0.8 * zwindow, 2, maxMin)
        If ifULSShearCurves.Value Then
            For Each line In synolorApp.Construction.CurrentReinforcment.Lines.ULSShear
                ScrdX.Clear()
                VY.Clear()
                buffer.GetVd(line, CurrentNoOfSections, ScrdX, VY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eGreen
                dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, VY)
                drawObjects.Add(dr)
                ScrdX.Clear()
                VY.Clear()
                buffer.GetVcpi(line, CurrentNoOfSections, ScrdX, VY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eYellow
                dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, VY)
                drawObjects.Add(dr)
                ScrdX.Clear()
                VY.Clear()
                buffer.GetVc(line, CurrentNoOfSections, ScrdX, VY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eRed
                dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, VY)
                drawObjects.Add(dr)
                ScrdX.Clear()
                VY.Clear()
                buffer.GetVs(line, CurrentNoOfSections, ScrdX, VY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eBlack
                dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, VY)
                drawObjects.Add(dr)
            Next
        End If
        If synolorApp.Construction.CurrentReinforcment.ifShearMax.Value Then
            ScrdX.Clear()
            VY.Clear()
            buffer.GetVdMax(synolorApp.Construction.CurrentReinforcment.Lines.ULSShear, CurrentNoOfSections, ScrdX, VY)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlue
            dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, VY)
            drawObjects.Add(dr)
        End If
        If synolorApp.Construction.CurrentReinforcment.ifShearAverage.Value Then
            ScrdX.Clear()
            VY.Clear()
            buffer.GetVdMedel(synolorApp.Construction.CurrentReinforcment.Lines.ULSShear, CurrentNoOfSections, ScrdX, VY)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlue
            dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, VY)
            drawObjects.Add(dr)
            ScrdX.Clear()
            VY.Clear()
            buffer.GetVcMedel(synolorApp.Construction.CurrentReinforcment.Lines.ULSShear, CurrentNoOfSections, ScrdX, VY)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eRed
            dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, VY)
            drawObjects.Add(dr)
            ScrdX.Clear()
            VY.Clear()
            buffer.GetVsMedel(synolorApp.Construction.CurrentReinforcment.Lines.ULSShear, CurrentNoOfSections, ScrdX, VY)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, VY)
            drawObjects.Add(dr)
        End If
        dr = New clsDrawObject
        dr.xwindow = xwindow
        dr.PixelPerPappersmm = Pixelmm
        dr.PappersRam(xwindow, zwindow)
        drawObjects.Add(dr)
        For i = 0 To CurrentNoOfSections - 1
            synolorApp.Construction.Geometry.path.Load(i)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart + synolorApp.Construction.Geometry.path.scrd.num * xyscalegeom
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.Kryss()
            drawObjects.Add(dr)
        Next
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zstart
        dr.LineColour = enumFarg.eBlack
        dr.Xaxel(xyscalegeom, synolorApp.Construction.CurrentReinforcment.Lengd)
        drawObjects.Add(dr)
        If skala.MinAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.DiagramTyp = enumDiagramTyp.eTvarkraft
            dr.Zaxel(skala.Skala, skala.TicMin, skala.LengdMin)
            drawObjects.Add(dr)
        End If
        If skala.MaxAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.DiagramTyp = enumDiagramTyp.eTvarkraft
            dr.Zaxel(skala.Skala, skala.TicMax, skala.LengdMax)
            drawObjects.Add(dr)
        End If
        ' Texts and colours pair by index, so both arrays must stay the same length; the loop
        ' bound comes from the text array.
        Dim legendText() As String = {"VEd", "VEd single", "VRd,c", "VRd,cpi", "VRd,s"}
        Dim legendColour() As enumFarg = {enumFarg.eBlue, enumFarg.eGreen, enumFarg.eRed, enumFarg.eYellow, enumFarg.eBlack}
        Dim a As Single = 12 / scale
        ' Legend 120 pixels in from the right edge at 3% of the height.
        Dim b As Single = (xwindow - 120) / scale
        Dim d As Double = zwindow * 0.03
        For n = 0 To legendText.Count - 1
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = b
            dr.zstartpaper = d
            dr.TextSize = a
            dr.LineColour = legendColour(n)
            dr.Legend(n, legendText(n))
            drawObjects.Add(dr)
        Next
    End Sub
    ''' <summary>
    ''' Stirrup requirement diagram on a single-value scale spanning the full window height. It adds
    ''' per-line Asv curves and the thick max or average curve, each with a thin red fatigue curve
    ''' when Fatigue.Valid. The actual stirrup curve follows with three labels per stirrup zone,
    ''' then the frame, marks, axes and a four-entry legend.
    ''' </summary>
    Private Sub StirrupsRequirementGraph(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal scale As Single, ByVal xyscalegeom As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim skala As New clsSkalan
        Dim ScrdX As New List(Of Single)
        Dim AsvY As New List(Of Single)
        Dim buffer As clsShearBuffer = synolorApp.Construction.CurrentReinforcment.ShearBuffer
        Dim maxValue(0) As Single
        ' The scale top is the larger of the buffer maximum and the fatigue maximum, so both kinds
        ' of curve fit; e.g. 800 and 950 give 950.
        maxValue(0) = Math.Max(buffer.asvmax(CurrentNoOfSections), synolorApp.Construction.Fatigue.Shear.FatAswMaxmm2)
        skala.DiagramTyp = enumDiagramTyp.easv
        skala.SetSkala(zwindow, 1, maxValue)
        If ifULSShearCurves.Value Then
            For Each line In synolorApp.Construction.CurrentReinforcment.Lines.ULSShear
                ScrdX.Clear()
                AsvY.Clear()
                buffer.GetAsv(line, CurrentNoOfSections, ScrdX, AsvY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eGreen
                dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, AsvY)
                drawObjects.Add(dr)
            Next
        End If
        If synolorApp.Construction.CurrentReinforcment.ifShearMax.Value Then
            ScrdX.Clear()
            AsvY.Clear()
            buffer.GetAsvMax(synolorApp.Construction.CurrentReinforcment.Lines.ULSShear, CurrentNoOfSections, ScrdX, AsvY)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlue
            dr.LinjeTjocklek = enumLinjeTjocklek.etjock
            dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, AsvY)
            drawObjects.Add(dr)
            If synolorApp.Construction.Fatigue.Valid Then
                ' Only AsvY is cleared. FatAswMaxGraph fills y values alone, and the curve reuses
                ' the x positions GetAsvMax just left in ScrdX, so this must directly follow that
                ' call.
                AsvY.Clear()
                synolorApp.Construction.Fatigue.Shear.FatAswMaxGraph(synolorApp.Construction.CurrentReinforcment.Lines.ULSShear, CurrentNoOfSections, AsvY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eRed
                dr.LinjeTjocklek = enumLinjeTjocklek.efin
                dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, AsvY)
                drawObjects.Add(dr)
            End If
        End If
        If synolorApp.Construction.CurrentReinforcment.ifShearAverage.Value Then
            ScrdX.Clear()
            AsvY.Clear()
            buffer.GetAsvMedel(synolorApp.Construction.CurrentReinforcment.Lines.ULSShear, CurrentNoOfSections, ScrdX, AsvY)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlue
            dr.LinjeTjocklek = enumLinjeTjocklek.etjock
            dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, AsvY)
            drawObjects.Add(dr)
            If synolorApp.Construction.Fatigue.Valid Then
                ' Same reuse of ScrdX, here from GetAsvMedel.
                AsvY.Clear()
                synolorApp.Construction.Fatigue.Shear.FatAswAverageGraph(synolorApp.Construction.CurrentReinforcment.Lines.ULSShear, CurrentNoOfSections, AsvY)
                dr = New clsDrawObject
                dr.PixelPerPappersmm = Pixelmm
                dr.xwindow = xwindow
                dr.xstartpaper = xstart
                dr.zstartpaper = zstart
                dr.LineColour = enumFarg.eRed
                dr.LinjeTjocklek = enumLinjeTjocklek.efin
                dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, AsvY)
                drawObjects.Add(dr)
            End If
        End If
        If isShearCoverCurve.Value Then
            ScrdX.Clear()
            AsvY.Clear()
            synolorApp.Construction.CurrentReinforcment.AsShear.GenTackKurvamm2(ScrdX, AsvY)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.LinjeTjocklek = enumLinjeTjocklek.etjock
            dr.Diagram(enumDiagramTyp.easv, xyscalegeom, skala.Skala, ScrdX, AsvY)
            drawObjects.Add(dr)
            ' Three text rows per stirrup zone, 30, 40 and 50 below zstart, centred over the
            ' zone's middle; e.g. xBeg 1, xEnd 3 and scale 47 put them at xstart + 94.
            ' Data.Load(i) comes first, and the fields after it are read from that loaded zone.
            For i = 0 To synolorApp.Construction.CurrentReinforcment.AsShear.Data.count - 1
                synolorApp.Construction.CurrentReinforcment.AsShear.Data.Load(i)
                dr = New clsDrawObject
                With dr
                    .TextSize = 8
                    .AlignHorizontalText = enumAlignHorizontalText.eCenter
                    .AlignVerticalText = enumAlignVerticalText.eBaseline
                    .xwindow = xwindow
                    .zstartpaper = zstart + 30.0
                    .xstartpaper = xstart + (synolorApp.Construction.CurrentReinforcment.AsShear.Data.xBeg.num + synolorApp.Construction.CurrentReinforcment.AsShear.Data.xEnd.num) / 2 * xyscalegeom
                    ' Count, a symbol, then the diameter times 1000 in the "#" format; e.g. 2 and
                    ' 0.012 give 2, the symbol and 12.
                    .text = Format(synolorApp.Construction.CurrentReinforcment.AsShear.Data.AntalByglar, "#") & Chr(216) & Format(synolorApp.Construction.CurrentReinforcment.AsShear.Data.Diameter.num * 1000, "#")
                End With
                drawObjects.Add(dr)
                dr = New clsDrawObject
                With dr
                    .TextSize = 8
                    .AlignHorizontalText = enumAlignHorizontalText.eCenter
                    .AlignVerticalText = enumAlignVerticalText.eBaseline
                    .xwindow = xwindow
                    .zstartpaper = zstart + 40.0
                    .xstartpaper = xstart + (synolorApp.Construction.CurrentReinforcment.AsShear.Data.xBeg.num + synolorApp.Construction.CurrentReinforcment.AsShear.Data.xEnd.num) / 2 * xyscalegeom
                    .text = "c" & Format(synolorApp.Construction.CurrentReinforcment.AsShear.Data.Delning, "#")
                End With
                drawObjects.Add(dr)
                dr = New clsDrawObject
                With dr
                    .TextSize = 8
                    .AlignHorizontalText = enumAlignHorizontalText.eCenter
                    .AlignVerticalText = enumAlignVerticalText.eBaseline
                    .xwindow = xwindow
                    .zstartpaper = zstart + 50.0
                    .xstartpaper = xstart + (synolorApp.Construction.CurrentReinforcment.AsShear.Data.xBeg.num + synolorApp.Construction.CurrentReinforcment.AsShear.Data.xEnd.num) / 2 * xyscalegeom
                    ' The "#.00" format keeps two decimals and drops a leading zero, so 2 shows as
                    ' 2.00 and 0.5 as .50.
                    .text = Format(synolorApp.Construction.CurrentReinforcment.AsShear.Data.AntalSkar.num, "#.00") & "s" & Format(synolorApp.Construction.CurrentReinforcment.AsShear.Data.Alpha.num, "#")
                End With
                drawObjects.Add(dr)
            Next
        End If
        dr = New clsDrawObject
        dr.xwindow = xwindow
        dr.PixelPerPappersmm = Pixelmm
        dr.PappersRam(xwindow, zwindow)
        drawObjects.Add(dr)
        For i = 0 To CurrentNoOfSections - 1
            synolorApp.Construction.Geometry.path.Load(i)
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart + synolorApp.Construction.Geometry.path.scrd.num * xyscalegeom
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.Kryss()
            drawObjects.Add(dr)
        Next
        dr = New clsDrawObject
        dr.PixelPerPappersmm = Pixelmm
        dr.xwindow = xwindow
        dr.xstartpaper = xstart
        dr.zstartpaper = zstart
        dr.LineColour = enumFarg.eBlack
        dr.Xaxel(xyscalegeom, synolorApp.Construction.CurrentReinforcment.Lengd)
        drawObjects.Add(dr)
        If skala.MinAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.DiagramTyp = enumDiagramTyp.easv
            dr.Zaxel(skala.Skala, skala.TicMin, skala.LengdMin)
            drawObjects.Add(dr)
        End If
        If skala.MaxAxel Then
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.zstartpaper = zstart
            dr.LineColour = enumFarg.eBlack
            dr.TextSize = TextSizeAxel
            dr.DiagramTyp = enumDiagramTyp.easv
            dr.Zaxel(skala.Skala, skala.TicMax, skala.LengdMax)
            drawObjects.Add(dr)
        End If
        ' Texts and colours pair by index; the legend lists all four entries whatever flags are
        ' set.
        Dim legendText() As String = {"Asw,actual", "Asw", "Asw single", "Asw,fat"}
        Dim legendColour() As enumFarg = {enumFarg.eBlack, enumFarg.eBlue, enumFarg.eGreen, enumFarg.eRed}
        Dim a As Single = 12 / scale
        Dim b As Single = (xwindow - 120) / scale
        Dim d As Double = zwindow * 0.03
        For n = 0 To legendText.Count - 1
            dr = New clsDrawObject
            dr.PixelPerPappersmm = Pixelmm
            dr.xwindow = xwindow
            dr.xstartpaper = b
            dr.zstartpaper = d
            dr.TextSize = a
            dr.LineColour = legendColour(n)
            dr.Legend(n, legendText(n))
            drawObjects.Add(dr)
        Next
    End Sub
    ''' <summary>
    ''' Draws each stirrup zone as a Bygel object in the main view. Each starts at the zone's xBeg
    ''' and spans to xEnd, 30 pixels below zstartpaper and offset by the beam height in pixels. Id
    ''' keeps the zone index.
    ''' </summary>
    Private Sub StirrupsGraph(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstartpaper As Integer, ByVal FaktSkala As Single, ByVal diagram As enumGraphics, ByVal xyscalegeom As Single, ByVal drawObjects As List(Of clsDrawObject))
        Dim dr As clsDrawObject
        Dim skala As New clsSkalan
        Dim maxMin(1) As Single
        maxMin(1) = synolorApp.Construction.AsBendingMaxmm2
        maxMin(0) = -maxMin(1)
        skala.DiagramTyp = enumDiagramTyp.eas
        skala.SetSkala(zwindow * FaktSkala, 2, maxMin)
        Dim text As String
        For i As Integer = 0 To synolorApp.Construction.CurrentReinforcment.AsShear.Data.count - 1
            synolorApp.Construction.CurrentReinforcment.AsShear.Data.Load(i)
            dr = New clsDrawObject
            ' Objects scale with window height, like the bars; zwindow 600 gives 0.9.
            dr.PixelPerPappersmm = zwindow * 0.0015
            dr.xwindow = xwindow
            dr.xstartpaper = xstart
            dr.xstartgeom = synolorApp.Construction.CurrentReinforcment.AsShear.Data.xBeg.num * xyscalegeom
            dr.zstartpaper = zstartpaper + 30
            dr.zstartgeom = synolorApp.Construction.Geometry.path.MaxHojd * xyscalegeom
            dr.LineColour = enumFarg.eGreen
            dr.LinjeTjocklek = enumLinjeTjocklek.etjock
            dr.AlignHorizontalText = enumAlignHorizontalText.eCenter
            dr.AlignVerticalText = enumAlignVerticalText.eBottom
            ' The label comes from indexing Data with i, after Load(i) has made that zone's xBeg
            ' and xEnd the ones read.
            text = synolorApp.Construction.CurrentReinforcment.AsShear.Data(i)
            dr.Bygel(xyscalegeom, synolorApp.Construction.CurrentReinforcment.AsShear.Data.xEnd.num - synolorApp.Construction.CurrentReinforcment.AsShear.Data.xBeg.num, text)
            dr.Id = i
            drawObjects.Add(dr)
        Next
    End Sub
End Class
