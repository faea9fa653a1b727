''' <summary>Reinforcement: DXF sketch, bar and zone dialogs.</summary>
Public Class ReinforcementTests

    ''' <summary>A 20 m model of 11 sections, 1.2 m deep, without bars or zones.</summary>
    Private Shared Function NyModell() As clsConcreteDesigner
        ' Each model starts from a new app: 11 sections over 20 m, so 2 m apart, and a depth of
        ' 1.2 m. Bars and zones are then cleared so that each test adds exactly the bars and zones
        ' it asserts on.
        basSynolorApp.synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = basSynolorApp.synolorApp.Construction
        c.NoOfSections.num = 11
        c.Length.num = 20
        c.Tvarsnitt.h.num = 1.2
        c.CheckModifierad(True)
        c.CurrentReinforcment.AsBending.BendingList.Clear()
        c.CurrentReinforcment.AsShear.Data.clear()
        Return c
    End Function

    ''' <summary>
    ''' The shear Data buffer holds the fields of one zone; NyZon fills them as Φ12 with two legs at
    ''' 90° and spacing s in mm, and Save stores them under the zone id.
    ''' </summary>
    Private Shared Sub NyZon(data As clsAsShearBuffer, id As Integer, xb As Single, xe As Single, s As Short)
        data.Littera = "A"
        data.xBeg.num = xb : data.xEnd.num = xe
        data.Diameter.num = 0.012F : data.AntalSkar.num = 2 : data.Alpha.num = 90
        data.Delning = s
        data.Save(id)
    End Sub

    Private Shared Sub Visa(dlg As Form)
        ' The dialog is shown modeless and followed by DoEvents, so pending messages are handled
        ' before the test reads or clicks its controls.
        dlg.Show()
        Application.DoEvents()
    End Sub

    Private Shared Sub SattText(dlg As Form, namn As String, text As String)
        dlg.Controls.Find(namn, True)(0).Text = text
    End Sub

    Private Shared Sub Tryck(dlg As Form, namn As String)
        ' PerformClick runs the button's Click handler; where that handler opens a dialog modally,
        ' the call returns only once that dialog closes, so Sedan must be armed before it.
        DirectCast(dlg.Controls.Find(namn, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>Once the program shows its dialog T, act fills it and presses.</summary>
    Private Shared Sub Sedan(Of T As Form)(act As Action(Of T))
        ' A Windows Forms timer ticks on the UI thread, so it still fires inside a modal dialog's
        ' message loop; it disposes itself before act, so act runs only once even if act opens
        ' another modal loop.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim d As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                If d Is Nothing Then Return
                                tm.Dispose()
                                act(d)
                            End Sub
        tm.Start()
    End Sub

    <Fact>
    Public Sub Sketch_WritesR12SectionsLayersAndEntitiesOfBarZoneAndLength()
        ' Two bars (a bottom Φ16 at 2..6 m and a top Φ20 at 8..12 m) and one zone at 0..5 m are
        ' drawn and written to a temporary DXF file.
        Dim c As clsConcreteDesigner = NyModell()
        With c.CurrentReinforcment.AsBending.BendingList
            .Antal.num = 5 : .Diam.num = 0.016F : .xBeg.num = 2 : .xEnd.num = 6 : .Kant = enumKant.euk
            .Save(0)
            .Antal.num = 3 : .Diam.num = 0.02F : .xBeg.num = 8 : .xEnd.num = 12 : .Kant = enumKant.eok
            .Save(1)
        End With
        NyZon(c.CurrentReinforcment.AsShear.Data, 0, 0, 5, 200)
        Dim fil As String = Path.Combine(Path.GetTempPath(), "reinforcementtests.dxf")
        c.ArmeringsSkiss.FilePath = fil
        c.ArmeringsSkiss.Draw()
        c.ArmeringsSkiss.writefile()

        ' Group code / value pairs.
        Dim rader() As String = File.ReadAllLines(fil)
        ' A DXF text file alternates group-code lines with value lines, so the line count is even
        ' and each pair becomes (code, value).
        Assert.True(rader.Length Mod 2 = 0)
        Dim par As New List(Of KeyValuePair(Of Integer, String))
        For i As Integer = 0 To rader.Length - 1 Step 2
            par.Add(New KeyValuePair(Of Integer, String)(CInt(rader(i).Trim()), rader(i + 1).Trim()))
        Next
        ' Section names are the values of group code 2; AC1009 in $ACADVER is the R12 version
        ' code, and the file ends with EOF.
        Dim sektioner = par.Where(Function(p) p.Key = 2).Select(Function(p) p.Value).Where(Function(v) v = "HEADER" Or v = "TABLES" Or v = "ENTITIES").ToList()
        Assert.Equal({"HEADER", "TABLES", "ENTITIES"}, sektioner)
        Assert.Equal("AC1009", par(par.FindIndex(Function(p) p.Value = "$ACADVER") + 1).Value)
        Assert.Equal("EOF", par.Last().Value)
        ' One LAYER entry per layer used: Geometri, Text and Armering.
        Dim lager As New List(Of String)
        For i As Integer = 0 To par.Count - 2
            If par(i).Key = 0 And par(i).Value = "LAYER" Then lager.Add(par(i + 1).Value)
        Next
        Assert.Equal({"Geometri", "Text", "Armering"}.OrderBy(Function(s) s), lager.OrderBy(Function(s) s))

        ' Entities as (type, layer, x1, y1, x2, y2, text).
        Dim ent As New List(Of Dictionary(Of Integer, String))
        Dim iEnt As Integer = par.FindIndex(Function(p) p.Value = "ENTITIES")
        ' Each code 0 starts a new entity, and the following pairs fill it until ENDSEC; code 1 is
        ' the text, 8 the layer, 10/20 the start point and 11/21 the end point, in mm.
        For i As Integer = iEnt + 1 To par.Count - 1
            If par(i).Key = 0 Then
                If par(i).Value = "ENDSEC" Then Exit For
                ent.Add(New Dictionary(Of Integer, String) From {{0, par(i).Value}})
            Else
                ent.Last()(par(i).Key) = par(i).Value
            End If
        Next
        Dim tal = Function(e As Dictionary(Of Integer, String), k As Integer) Double.Parse(e(k), Globalization.CultureInfo.InvariantCulture)
        Assert.True(ent.All(Function(e) e(0) = "LINE" Or e(0) = "TEXT"))
        Assert.True(ent.Where(Function(e) e(0) = "TEXT").All(Function(e) e(8) = "Text"))
        ' The outline: the top edge at 1200 mm and the bottom at 0 over the 20 m.
        Dim geo = ent.Where(Function(e) e(8) = "Geometri").ToList()
        ' With sections 2 m apart, the first top segment runs from 0 to 2000 at 1200, and the last
        ' bottom segment runs from 18000 to 20000 at 0.
        Assert.Contains(geo, Function(e) tal(e, 10) = 0 And tal(e, 20) = 1200 And tal(e, 11) = 2000 And tal(e, 21) = 1200)
        Assert.Contains(geo, Function(e) tal(e, 10) = 18000 And tal(e, 20) = 0 And tal(e, 11) = 20000 And tal(e, 21) = 0)
        ' The bottom bar 2..6 m below the beam, the top bar 8..12 m above it, with their labels.
        Dim arm = ent.Where(Function(e) e(8) = "Armering").ToList()
        ' The bottom bar is expected as a horizontal line below y = 0, and the top bar to start
        ' above the 1200 mm edge.
        Assert.Contains(arm, Function(e) tal(e, 10) = 2000 And tal(e, 11) = 6000 And tal(e, 20) < 0 And tal(e, 21) = tal(e, 20))
        Assert.Contains(arm, Function(e) tal(e, 10) = 8000 And tal(e, 11) = 12000 And tal(e, 20) > 1200)
        Dim texter = ent.Where(Function(e) e(0) = "TEXT").Select(Function(e) e(1)).ToList()
        ' %%c is the DXF code for the diameter sign; the labels give the count, the diameter and
        ' the bar length in mm, so 6 − 2 = 4 m gives 4000.
        Assert.Contains("5 %%c16 4000", texter)
        Assert.Contains("3 %%c20 4000", texter)
        ' The zone 0..5 m, labelled as the main view labels it, and the length's dimension.
        Dim zon = arm.Single(Function(e) tal(e, 10) = 0 And tal(e, 11) = 5000 And tal(e, 20) = tal(e, 21))
        Assert.True(tal(zon, 20) < -250)
        Assert.Contains("%%c12 2s200", texter)
        Assert.Contains(geo, Function(e) tal(e, 10) = 0 And tal(e, 11) = 20000 And tal(e, 20) < tal(zon, 20) And tal(e, 21) = tal(e, 20))
        Assert.Contains("20000", texter)
    End Sub

    <Fact>
    Public Sub GenerateDialog_CancelKeepsTheBars_GenerateReplacesThem()
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        ' The data file is found by walking up from the build output directory until
        ' tests/data/twolines.xml exists.
        Do Until File.Exists(Path.Combine(dir, "tests", "data", "twolines.xml"))
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        basSynolorApp.synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = basSynolorApp.synolorApp.Construction
        Assert.True(c.ReadSectionForceFile(Path.Combine(dir, "tests", "data", "twolines.xml")))
        Dim lista As clsBendingList = c.CurrentReinforcment.AsBending.BendingList
        lista.Clear()
        ' A single Φ10 bar from 0 to 1 m shows whether the list was replaced.
        lista.Antal.num = 1 : lista.Diam.num = 0.01F : lista.xBeg.num = 0 : lista.xEnd.num = 1
        lista.Save(0)
        For Each knapp As String In {"btnAvbryt", "btnGenerera"}
            ' Cancel runs first and must leave the one bar; Generated is true only after
            ' btnGenerera, which replaces every bar, so no Φ10 remains.
            Using dlg As New dlgGenAsBojning()
                dlg.AsBojning = c.CurrentReinforcment.AsBending
                Visa(dlg)
                Tryck(dlg, knapp)
                Assert.Equal(knapp = "btnGenerera", dlg.Generated)
            End Using
            If knapp = "btnAvbryt" Then Assert.Equal(1, lista.Count)
        Next
        Assert.True(lista.Count > 1)
        Assert.DoesNotContain(Enumerable.Range(0, lista.Count), Function(i) lista.Bar(i).Diam = 0.01F)
    End Sub

    <Fact>
    Public Sub BendingReinforcement_AddChangeRemove_ListAndWeightFollow()
        Dim c As clsConcreteDesigner = NyModell()
        Dim lista As clsBendingList = c.CurrentReinforcment.AsBending.BendingList
        Using m As New FrameworkTests.MessageCloser(), dlg As New dlgAsBojning()
            dlg.AsBending = c.CurrentReinforcment.AsBending
            Visa(dlg)
            Dim lst As ListBox = DirectCast(dlg.Controls.Find("lstJarn", True)(0), ListBox)
            ' Add: Φ80 is refused, the dialog stays open and nothing is stored; Φ20 is stored.
            Dim bKvar As Boolean
            ' Armed before btnNy: the first Sedan enters 4 Φ80 and presses OK. Because the refused
            ' dialog stays open, the nested Sedan finds it still visible, records that nothing was
            ' stored yet and retries with Φ20.
            Sedan(Of dlgArmeringsJarn)(Sub(d)
                                           SattText(d, "edtAntal", "4") : SattText(d, "edtDiameter", "80")
                                           Tryck(d, "OKButton")
                                           Sedan(Of dlgArmeringsJarn)(Sub(d2)
                                                                          bKvar = lista.Count = 0
                                                                          SattText(d2, "edtDiameter", "20")
                                                                          Tryck(d2, "OKButton")
                                                                      End Sub)
                                       End Sub)
            Tryck(dlg, "btnNy")
            Assert.True(bKvar)
            ' The default span is the whole 0..20 m; the weight is 4 × π·0.02²/4 × 20 × 7850 ≈
            ' 197.3 kg, halved to 98.6 kg once the bar ends at 10 m.
            Assert.Equal("1  4 " & ChrW(934) & "20  x = 0.00 - 20.00 m  bottom", lst.Items(0))
            Assert.Equal(197.3F, lista.Weight, 1)
            ' Change: the bar ends at 10 m.
            Sedan(Of dlgArmeringsJarn)(Sub(d)
                                           SattText(d, "edtxEnd", "10")
                                           Tryck(d, "OKButton")
                                       End Sub)
            Tryck(dlg, "btnAndra")
            Assert.Equal("1  4 " & ChrW(934) & "20  x = 0.00 - 10.00 m  bottom", lst.Items(0))
            Assert.Equal(98.6F, lista.Weight, 1)
            ' Closed by X after a count was typed: the bar, and the fields frmMain saves after the dialog, stay.
            Sedan(Of dlgArmeringsJarn)(Sub(d)
                                           SattText(d, "edtAntal", "9")
                                           ' ValidateChildren moves the typed 9 into the dialog's
                                           ' fields before the X close, yet both the stored bar
                                           ' and the list's Antal field must keep 4.
                                           d.ValidateChildren()
                                           d.Close()
                                       End Sub)
            Tryck(dlg, "btnAndra")
            Assert.Equal(4, lista.Bar(0).Antal)
            Assert.Equal(4, lista.Antal.num)
            ' Remove.
            Tryck(dlg, "btnTaBort")
            Assert.Equal(0, lst.Items.Count)
            Assert.Equal(0.0F, lista.Weight)
        End Using
    End Sub

    <Fact>
    Public Sub ZoneDialogs_ChangeKeepsSpacingAndRemoveRenumbers()
        Dim c As clsConcreteDesigner = NyModell()
        Dim ash As clsAsShear = c.CurrentReinforcment.AsShear
        NyZon(ash.Data, 0, 0, 5, 200)
        NyZon(ash.Data, 1, 5, 15, 300)
        NyZon(ash.Data, 2, 15, 20, 150)
        ash.Data.omGeDelning.Value = True
        ' Zone 2 gets Φ16 and ends at 19 m; the spacing stays 150 mm, so the area follows the bars.
        ash.Data.Load(2)
        ' A paint of the main view meanwhile loads the other zones.
        ash.Data.Load(0)
        Using dlg As New dlgBygel()
            ' nr names zone 2 while the buffer holds zone 0, and the dialog must still show zone
            ' 2's spacing of 150 mm.
            dlg.nr = 2
            dlg.AsSkjuvning = ash
            Visa(dlg)
            Assert.Equal("150", dlg.Controls.Find("edtDelning", True)(0).Text)
            SattText(dlg, "edtxEnd", "19")
            SattText(dlg, "edtDiameter", "16")
            Tryck(dlg, "OKButton")
        End Using
        ' Save(2) after the dialog plays frmMain's part; the area check is 2 legs × π·0.008² ×
        ' 1000 / 150 for the new Φ16.
        ash.Data.Save(2)
        ash.Data.Load(2)
        Assert.Equal(19.0F, ash.Data.xEnd.num)
        Assert.Equal(150, ash.Data.Delning)
        Assert.Equal(2 * Math.PI * 0.008 ^ 2 * 1000 / 150, ash.Data.Area.num, 6)

        ' Zone 1 closed without storing while the owner's paint on closing loads zone 0: frmMain's Save(1) after it keeps zone 1.
        ash.Data.Load(1)
        Using dlg As New dlgBygel()
            dlg.nr = 1
            dlg.AsSkjuvning = ash
            Visa(dlg)
            ' The FormClosed handler loads zone 0 into the buffer, as the owner's paint would, yet
            ' Save(1) afterwards must still store zone 1's 5 m start and 300 mm spacing.
            AddHandler dlg.FormClosed, Sub() ash.Data.Load(0)
            dlg.Close()
        End Using
        ash.Data.Save(1)
        ash.Data.Load(1)
        Assert.Equal(5.0F, ash.Data.xBeg.num)
        Assert.Equal(300, ash.Data.Delning)

        ' After a stored change of zone 1 as it is, Add: an empty count of legs is refused and the dialog stays
        ' open; closed by X then, it adds no zone.
        ' Removing zone 1 moves zone 2 down to id 1.
        Dim m As New FrameworkTests.MessageCloser()
        Using dlg As New dlgAsSkjuvning()
            dlg.AsSkjuvning = ash
            Visa(dlg)
            Dim lst As ListBox = DirectCast(dlg.Controls.Find("lstZoner", True)(0), ListBox)
            Sedan(Of dlgBygel)(Sub(d) Tryck(d, "OKButton"))
            Tryck(dlg, "btnAndra")
            Dim bKvar As Boolean
            ' Add with an empty leg count: the refused dialog stays visible for the nested Sedan,
            ' which enters 2 and closes it by X, so the list keeps three zones.
            Sedan(Of dlgBygel)(Sub(d)
                                   SattText(d, "edtAntalSkar", "")
                                   Tryck(d, "OKButton")
                                   Sedan(Of dlgBygel)(Sub(d2)
                                                          bKvar = True
                                                          SattText(d2, "edtAntalSkar", "2")
                                                          d2.Close()
                                                      End Sub)
                               End Sub)
            Tryck(dlg, "btnNy")
            Assert.True(bKvar)
            Assert.Equal(3, lst.Items.Count)
            ' Removing index 1 drops the 5..15 m zone; the former zone 2, now 15..19 m, loads back
            ' as id 1.
            lst.SelectedIndex = 1
            Tryck(dlg, "btnTaBort")
            Assert.Equal(2, lst.Items.Count)
        End Using
        m.Dispose()
        Assert.Equal(2, ash.Data.count())
        ash.Data.Load(1)
        Assert.Equal(15.0F, ash.Data.xBeg.num)
        Assert.Equal(19.0F, ash.Data.xEnd.num)
    End Sub
End Class
