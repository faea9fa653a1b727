''' <summary>Input dialogs edit the model; refused values keep the old ones.</summary>
Public Class InputDialogTests

    ''' <summary>A 20 m model of 11 sections.</summary>
    Private Shared Function NyModell() As clsConcreteDesigner
        ' Each test gets a new application object because synolorApp is a shared global; the model
        ' then has 11 sections over 20 m.
        basSynolorApp.synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = basSynolorApp.synolorApp.Construction
        c.NoOfSections.num = 11
        c.Length.num = 20
        ' Called after writing num directly, as the tests below also do after edits, so the
        ' model's derived data follow the new values.
        c.CheckModifierad(True)
        Return c
    End Function

    Private Shared Sub Visa(dlg As Form)
        dlg.Show()
        ' DoEvents lets the dialog's load and layout events run before the test reads its
        ' controls.
        Application.DoEvents()
    End Sub

    Private Shared Function Ctl(dlg As Form, namn As String) As Control
        ' Find also searches nested containers; an unknown name gives an empty array and indexing
        ' it throws.
        Return dlg.Controls.Find(namn, True)(0)
    End Function

    ''' <summary>Types and validates, as leaving the box does.</summary>
    Private Shared Sub Skriv(dlg As Form, namn As String, text As String)
        Ctl(dlg, namn).Text = text
        ' ValidateChildren raises Validating on the controls, running the same checks as leaving
        ' the box, so a refused value shows its message here.
        dlg.ValidateChildren()
    End Sub

    Private Shared Sub Tryck(dlg As Form, namn As String)
        DirectCast(Ctl(dlg, namn), Button).PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub Betong_WritesClassEdgesDiameterAndCover_AndRefusesCoverOutOfRange()
        Dim c As clsConcreteDesigner = NyModell()
        Dim dlg As New dlgBetong()
        ' Turning the bottom edge off before Show disables its quality box and leaves omArmeringUk
        ' False after OK.
        dlg.SetArmeringKantMed(enumKant.euk, False)
        Visa(dlg)
        Assert.False(Ctl(dlg, "cmbKvalitetUk").Enabled)
        DirectCast(Ctl(dlg, "cmbBetongklass"), ComboBox).Text = "C40/50"
        DirectCast(Ctl(dlg, "cmbExponeringsklassUk"), ComboBox).Text = "XD1"
        DirectCast(Ctl(dlg, "cmbKvalitetOk"), ComboBox).Text = "K500C-T"
        ' Entered in millimetres and stored in metres: 25 becomes 0.025 and 55 becomes 0.055.
        Skriv(dlg, "edtDiameterOk", "25")
        Skriv(dlg, "edtTackskiktOk", "55")
        ' The stirrup cover before the refused entry, to show that the refusal leaves the model
        ' unchanged.
        Dim fore As Single = c.DimConcreteULS.Section.cStirrup.num
        ' Created just before the refusing entry and disposed right after, so only that message
        ' box is closed.
        Dim t As New FrameworkTests.MessageCloser()
        Skriv(dlg, "edtTackskiktByg", "500")
        t.Dispose()
        Assert.Equal(fore, c.DimConcreteULS.Section.cStirrup.num)
        Assert.Equal("500", Ctl(dlg, "edtTackskiktByg").Text)
        Skriv(dlg, "edtTackskiktByg", "30")
        ' OK writes the combo texts and the remaining fields; 30 mm is stored as 0.03.
        Tryck(dlg, "OKButton")

        Assert.Equal(enumDialogStatus.eNext, dlg.Status)
        Assert.Equal("C40/50", c.ConcreteMaterial.Betongklass.text)
        Assert.Equal(eExponeringsklass.eXD1, c.ConcreteMaterial.Exponeringsklass_uk)
        Assert.Equal("K500C-T", c.DimConcreteULS.AsTop.Desc)
        Assert.Equal(0.025F, c.DimConcreteULS.AsTop.fi, 5)
        Assert.Equal(0.055F, c.DimConcreteULS.Section.cTop.num, 5)
        Assert.Equal(0.03F, c.DimConcreteULS.Section.cStirrup.num, 5)
        Assert.False(c.omArmeringUk.Value)
        Assert.True(c.omArmeringOk.Value)
        dlg.Dispose()
    End Sub

    <Fact>
    Public Sub Tvarsnitt_WritesTypeAndDimensionsInMetres_BackGivesPrevious()
        Dim c As clsConcreteDesigner = NyModell()
        Dim dlg As New dlgTvarsnitt()
        ' The dialog edits this object in place, so its values show up in c.Tvarsnitt.
        dlg.Tvarsnitt = c.Tvarsnitt
        ' Guide mode is on only while the dialog is shown; the Back button keeps the visibility it
        ' got then after EndGuide.
        basSynolorApp.synolorApp.frm.BeginGuide()
        Visa(dlg)
        basSynolorApp.synolorApp.frm.EndGuide()
        Assert.True(Ctl(dlg, "btnBacka").Visible)
        DirectCast(Ctl(dlg, "cmbTyp"), ComboBox).SelectedIndex = 1
        Skriv(dlg, "edtH", "1500")
        Skriv(dlg, "edtBfOk", "3000")
        Skriv(dlg, "edtTOk", "250")
        ' Drawing to a bitmap runs the picture's painting with the new dimensions; nothing is
        ' asserted on the image.
        Dim bmp As New Bitmap(200, 200)
        Ctl(dlg, "pictTvarsnitt").DrawToBitmap(bmp, New Rectangle(0, 0, 200, 200))
        ' Back gives ePrevious and still writes the edited values to the model.
        Tryck(dlg, "btnBacka")

        Assert.Equal(enumDialogStatus.ePrevious, dlg.Status)
        Assert.Equal(2, c.Tvarsnitt.Typ)
        Assert.Equal(1.5F, c.Tvarsnitt.h.num, 4)
        Assert.Equal(3.0F, c.Tvarsnitt.bfo.num, 4)
        Assert.Equal(0.25F, c.Tvarsnitt.tfo.num, 4)
        dlg.Dispose()
    End Sub

    <Fact>
    Public Sub Geometri_WritesOnlyTheEditedRowOfThePath()
        Dim c As clsConcreteDesigner = NyModell()
        c.omGeometri.Value = True
        c.CheckModifierad(True)
        Dim dlg As New dlgGeometri()
        Visa(dlg)
        Dim grid As clsGridViewEdit = DirectCast(Ctl(dlg, "GridEdit"), clsGridViewEdit)
        Assert.Equal(11, grid.NumberOfRows)
        ' Row 2 before the edit, to show that only row 3 is written.
        Dim hok2 As Single = c.Geometry.path.Record(0, 2).hok
        ' Column 1 is hok and column 5 bw, typed in millimetres: 1400 gives 1.4 m and 650 gives
        ' 0.65 m.
        grid.CurrentRow = 3 : grid.CurrentCol = 1 : grid.Txt = "1400"
        grid.CurrentCol = 5 : grid.Txt = "650"
        Tryck(dlg, "OKButton")

        Assert.Equal(enumDialogStatus.eNext, dlg.Status)
        Assert.Equal(1.4F, c.Geometry.path.Record(0, 3).hok, 4)
        Assert.Equal(0.65F, c.Geometry.path.Record(0, 3).bw, 4)
        Assert.Equal(hok2, c.Geometry.path.Record(0, 2).hok)
        ' 30 m over 11 sections is 3 m per section step, so row 3 moves to 9 m while its hok of
        ' 1.4 stays.
        c.Length.num = 30 : c.CheckModifierad(False)
        Assert.Equal({9.0F, 1.4F}, {c.Geometry.path.Record(0, 3).scrd, c.Geometry.path.Record(0, 3).hok})
        dlg.Dispose()
    End Sub

    <Fact>
    Public Sub Param_WritesSituationAnnexCrackAndFatigueValues_RefusesAlfaccAbove1()
        Dim c As clsConcreteDesigner = NyModell()
        Dim dlg As New dlgParam()
        dlg.ShowFatigue = True
        Visa(dlg)
        Assert.True(Ctl(dlg, "grpUtmattning").Visible)
        ' Combo indexes map to enum values: situation index 1 is Accidental and annex index 3 is
        ' eSweden_EKS11.
        DirectCast(Ctl(dlg, "cmbDimSituation"), ComboBox).SelectedIndex = 1
        DirectCast(Ctl(dlg, "cmbEcNad"), ComboBox).SelectedIndex = 3
        Skriv(dlg, "edtFieffW", "1.5")
        ' Crack width is typed in millimetres: 0.2 is stored as 0.0002 m.
        Skriv(dlg, "edtWkOk", "0.2")
        Skriv(dlg, "edtZetaUk", "1.3")
        Skriv(dlg, "edtLambdaS", "1.2")
        Skriv(dlg, "edtAntalCykler", "2000000")
        Dim t As New FrameworkTests.MessageCloser()
        ' 2 is refused and its message box closed; 1 is then accepted.
        Skriv(dlg, "edtAlfacc", "2")
        t.Dispose()
        Skriv(dlg, "edtAlfacc", "1")
        Tryck(dlg, "OKButton")

        Assert.Equal(enumDesignsituation.Accidental, c.ConcreteMaterial.Designsituation.Value)
        Assert.Equal(enumEcNad.eSweden_EKS11, c.ConcreteMaterial.EcNad)
        Assert.Equal(1.5F, c.SLSCrackWidth.Fieff.num, 4)
        Assert.Equal(0.0002F, c.DimConcreteSLS.wkmaxtop, 6)
        Assert.Equal(1.3F, c.DimConcreteSLS.Zetabottom, 4)
        Assert.Equal(1.2F, c.Fatigue.Lambda_s_span.num, 4)
        Assert.Equal(2000000.0F, c.Fatigue.NoOfCycles.num)
        Assert.Equal(1.0F, c.ConcreteMaterial.alfacc.num, 4)
        ' Accidental: γc = 1.2, γs = 1.0.
        c.CheckModifierad(False)
        Assert.Equal(c.ConcreteMaterial.fck / 1.2F, c.ConcreteMaterial.fcd, 3)
        Assert.Equal(500.0F, c.DimConcreteULS.AsBottom.fyd)
        ' The design situation is shared between models, so it is set back for later tests.
        c.ConcreteMaterial.Designsituation.Value = enumDesignsituation.Persistanttransientsituations
        dlg.Dispose()
    End Sub

    <Fact>
    Public Sub AntalJarnPerLager_WritesBarsPerLayer_CloseGivesBreak()
        Dim c As clsConcreteDesigner = NyModell()
        Dim dlg As New dlgAntalJarnPerLager()
        ' The tick runs inside the modal loop of ShowDlgModal; it types the value, then closes the
        ' dialog.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Skriv(dlg, "edtAntalOk", "6")
                               dlg.Close()
                           End Sub
        t.Start()
        basSynolorApp.synolorApp.frm.ShowDlgModal(Nothing, dlg)
        ' Closing without a button gives eBreak, yet the typed count is still written to the
        ' model.
        Assert.Equal(enumDialogStatus.eBreak, dlg.Status)
        Assert.Equal(6, c.DimConcreteULS.Section.nPerLayerTop.num)
        Assert.Contains("layer", Ctl(dlg, "lblAntalOk").Text)
        dlg.Dispose()
    End Sub

    <Fact>
    Public Sub SectionForces_WritesEachEditedRowToItsLineAndSection()
        Dim c As clsConcreteDesigner = NyModell()
        Dim f As clsSectionForce_bas = c.SLSCrackWidth.Force
        For l As Integer = 0 To 1
            f.Line = l
            For s As Integer = 0 To 2
                f.NEdmin.num = 0 : f.MEdmin.num = -(100 * l + 10 * s + 1.234F) : f.VEdmin.num = 1
                f.NEdmax.num = 0 : f.MEdmax.num = 100 * l + 10 * s + 1.234F : f.VEdmax.num = 2
                f.Save(s)
            Next
        Next
        f.Line = 1
        Dim dlg As New dlgSectionForces()
        dlg.Force = f
        Visa(dlg)
        Assert.Equal("SLS Crack Width", dlg.Text)
        Dim grid As clsGridViewEdit = DirectCast(Ctl(dlg, "GridEdit"), clsGridViewEdit)
        ' Row 2, column 4 is MEdmax of section 2; Load returns stored values divided by 1000, so
        ' 555 reads 0.555 and −121.234 reads −0.121234.
        grid.CurrentRow = 2 : grid.CurrentCol = 4 : grid.Txt = "555"
        ' Row 0, column 0 is NEdmin of section 0: −12.5 reads −0.0125.
        grid.CurrentRow = 0 : grid.CurrentCol = 0 : grid.Txt = "-12.5"
        Tryck(dlg, "OKButton")

        Dim n, m, v, n2, m2, v2 As Single
        f.Load(1, 2, n, m, v, n2, m2, v2)
        Assert.Equal(0.555F, m2, 5)
        Assert.Equal(-0.12123F, m, 5)
        f.Load(1, 0, n, m, v, n2, m2, v2)
        Assert.Equal(-0.0125F, n, 5)
        Assert.Equal(0.101234F, m2, 4)
        f.Load(1, 1, n, m, v, n2, m2, v2)
        Assert.Equal(0.111234F, m2, 6)
        f.Load(0, 2, n, m, v, n2, m2, v2)
        Assert.Equal(0.021234F, m2, 6)
        dlg.Dispose()
    End Sub

    <Fact>
    Public Sub SnittkraftReduktion_Rb8ReducesTheDesignMomentAtTheSupport()
        Dim c As clsConcreteDesigner = NyModell()
        Dim f As clsSectionForce_bas = c.ULSBending.Force
        f.Line = 0
        ' Load first so fields not set here keep their stored values when Save writes section 10
        ' back.
        f.Load(10)
        f.MEdmin.num = -1000 : f.VEdmin.num = 500 : f.MEdmax.num = 200 : f.VEdmax.num = 500
        f.Save(10)
        c.CheckModifierad(False)
        Dim dlg As New dlgSnittkraftReduktion()
        Visa(dlg)
        Dim lst As ListBox = DirectCast(Ctl(dlg, "lstStod"), ListBox)
        Assert.Equal(c.ForceReduction.list.Count, lst.Items.Count)
        Dim i As Integer = c.ForceReduction.list.FindIndex(Function(r) r.Section = 10)
        lst.SelectedIndex = i
        ' The combo's items follow the enum's order, so the enum value serves as index.
        DirectCast(Ctl(dlg, "cmbMetod"), ComboBox).SelectedIndex = enumForceRowReduction.rb8
        Skriv(dlg, "edtUpplagsBredd", "0.4")
        Tryck(dlg, "OKButton")
        c.CheckModifierad(False)

        Dim n, m, v, n2, m2, v2 As Single
        f.GetDimMd(0, 10, n, m, v, n2, m2, v2)
        ' 500·0.4/4 = 50 comes off each moment's magnitude: −1000 becomes −950 and 200 becomes
        ' 150, read back divided by 1000.
        Assert.Equal(-1.0F + 0.5F * 0.4F / 4, m, 4)
        Assert.Equal(0.2F - 0.5F * 0.4F / 4, m2, 4)
        ' The index is Shared; later tests start without this reduction.
        clsForceReduction.IndexMEdRed.Clear()
        dlg.Dispose()
    End Sub

    <Fact>
    Public Sub Sheardim_AddsEditsAndRemovesRows()
        Dim c As clsConcreteDesigner = NyModell()
        Dim list As New List(Of clsShearDim)
        Dim dlg As New dlgSheardim()
        dlg.ShearDimList = list
        Visa(dlg)
        Tryck(dlg, "btnNy")
        Assert.Equal(1, list.Count)
        Assert.Equal(11, list(0).SectionToo.num)
        ' Edits go to the list entry at once, without OK.
        Skriv(dlg, "edtFran", "3")
        DirectCast(Ctl(dlg, "cmbAlternativ"), ComboBox).SelectedIndex = enumShearDim.eBeta
        Skriv(dlg, "edtVarde", "0.5")
        Assert.Equal(3, list(0).SectionFrom.num)
        Assert.Equal(enumShearDim.eBeta, list(0).eAlternative)
        Assert.Equal(0.5F, list(0).beta.num, 4)
        Assert.Equal(list(0).Beskrivning(), DirectCast(Ctl(dlg, "lstShearDim"), ListBox).Items(0))
        Tryck(dlg, "btnNy")
        ' Adding a second row and removing one leaves one row.
        Tryck(dlg, "btnTaBort")
        Assert.Equal(1, list.Count)
        dlg.Dispose()
    End Sub

    <Fact>
    Public Sub KrafterSkjuv_WritesTheGridToTheUlsShearHolder()
        Dim c As clsConcreteDesigner = NyModell()
        Dim dlg As New dlgKrafterSkjuv()
        Visa(dlg)
        Dim grid As clsGridViewEdit = DirectCast(Ctl(dlg, "GridEdit"), clsGridViewEdit)
        ' Row 4, column 2 is V of section 4; 750 reads back as 0.75.
        grid.CurrentRow = 4 : grid.CurrentCol = 2 : grid.Txt = "750"
        Tryck(dlg, "OKButton")
        Assert.Equal(enumDialogStatus.eNext, dlg.Status)
        Dim n, m, v, vp As Single
        c.ULSShear.Force.Load(0, 4, n, m, v, vp)
        Assert.Equal(0.75F, v, 5)
        dlg.Dispose()
    End Sub
End Class
