''' <summary>Model IO: result XML and its dialog, force reductions, CSV import, input-file round trip, File > Information, DXF.</summary>
Public Class ModelIOTests
    ''' <summary>
    ''' Walks up from the base directory one parent at a time until tests/data/name exists; at the
    ''' root GetDirectoryName returns Nothing, the loop ends and FileNotFoundException is thrown.
    ''' </summary>
    Friend Shared Function DataFile(name As String) As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do While dir IsNot Nothing
            Dim f As String = Path.Combine(dir, "tests", "data", name)
            If File.Exists(f) Then Return f
            ' TrimEnd drops a trailing separator, since GetDirectoryName of "a/b/" is "a/b" and
            ' would not move up.
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Throw New FileNotFoundException(name)
    End Function

    ''' <summary>twolines.xml read as Section forces > Read section forces does, with fatigue on when asked.</summary>
    Friend Shared Function ReadTwoLines(Optional fatigue As Boolean = False) As clsConcreteDesigner
        basSynolorApp.synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = basSynolorApp.synolorApp.Construction
        If fatigue Then c.omFatigue.Value = True
        ' ReadSectionForceFile returns False on failure, and the assert stops the test there.
        Assert.True(c.ReadSectionForceFile(DataFile("twolines.xml")))
        Return c
    End Function

    <Fact>
    Public Sub ReadDialog_KeepsConcurrentEnvelopes_AndEveryLineInEveryHolder_RefusesABadFile()
        basSynolorApp.synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = basSynolorApp.synolorApp.Construction
        ' Section forces > Read section forces: a bad file after a good one is refused with a message, the model kept.
        For Each f In {"twolines.xml", "badsections.xml"}
            Using dlg As New dlgLasSnittkrafter(), mc As New FrameworkTests.MessageCloser()
                dlg.Show()
                Application.DoEvents()
                dlg.Controls.Find("edtFilnamn", True)(0).Text = DataFile(f)
                DirectCast(dlg.Controls.Find("btnLas", True)(0), Button).PerformClick()
                ' A good read closes the dialog with no message; the bad file keeps it open and
                ' shows one message box.
                Assert.Equal(f = "badsections.xml", dlg.Visible)
                Assert.Equal(If(f = "badsections.xml", 1, 0), mc.Texts.Count)
            End Using
        Next
        ' The two lines from the first file are still there, so the refused file left the model as
        ' it was.
        Assert.Equal(2, clsLines.Count)
        Assert.Equal("Girder 2", clsLines.desc(1))
        ' The model remembers the file it read.
        Assert.Equal(DataFile("twolines.xml"), c.ReadBrigadeFile.FileName)

        ' Max from ULS1 (M 900), min from ULS2 (M -200).
        Dim fe = c.ULSBending.Force.GetForce(0, 1)
        Assert.Equal({20.0F, -200.0F, -10.0F, -50.0F, 900.0F, 20.0F}, {fe.NEdmin, fe.MEdmin, fe.VEdmin, fe.NEdmax, fe.MEdmax, fe.VEdmax})
        ' Largest |V|: ULS2's Vmin (-180, Vp 12), in MN.
        Dim n, m, v, vp As Single
        ' Load returns the stored values divided by 1000, so −180 becomes −0.18 and Vp 12 becomes
        ' 0.012.
        c.ULSShear.Force.Load(0, 1, n, m, v, vp)
        Assert.Equal({0.005F, 0.05F, -0.18F, 0.012F}, {n, m, v, vp})

        Dim holders As clsSectionForce_bas() = {c.ULSBending.Force, c.SLSCrackControl.Force, c.SLSCrackWidth.Force,
            c.Fatigue.PermBending, c.Fatigue.VarBending, c.Fatigue.CyclicBending,
            c.Fatigue.PermShear, c.Fatigue.VarShear, c.Fatigue.CyclicShear}
        ' Every force holder, the fatigue ones included, holds 5 sections on both lines after the
        ' read.
        For Each h In holders
            Assert.Equal(5, h.Count(0))
            Assert.Equal(5, h.Count(1))
            Assert.False(h.SetAndGetIndataParam)
        Next
        Assert.Equal(5, c.ULSShear.Force.count(1))
        ' Missing results read as zeros.
        Assert.Equal(0.0F, c.SLSCrackControl.Force.GetForce(1, 1).MEdmax)
        Assert.Equal(400.0F, c.SLSCrackWidth.Force.GetForce(1, 1).MEdmax)
        Assert.Equal(300.0F, c.Fatigue.CyclicBending.GetForce(0, 1).MEdmax)
        Assert.Equal(40.0F, c.Fatigue.CyclicShear.GetForce(0, 1).VEdmax)
        Assert.Equal(-35.0F, c.Fatigue.VarShear.GetForce(1, 2).VEdmin)

        Assert.Equal({0}, c.ReadBrigadeFile.HasULSShear.ToArray())
        Assert.Equal({0, 1}, c.ReadBrigadeFile.HasSLS.ToArray())
        Assert.Equal({0, 1}, c.ReadBrigadeFile.HasFatigue.ToArray())
        Assert.Equal(2, c.Geometry.Shapes.List.Count)
        Assert.Equal({2, 3, 6, 5}, c.Geometry.Shapes.List(1).Nodes.ToArray())
        Assert.Equal(10.0, c.Geometry.Shapes.NodeRepresentations(5).xcoord)
        Assert.True(c.Geometry.path.isSupport(2))

        ' A file with N/A is read again with N/A as 0, and a UTF-8 line name keeps its letters.
        Dim na As String = Path.Combine(Path.GetTempPath(), "synolor-na.xml")
        ' Two edits to the good file: the first line's name gets a non-ASCII letter and one Mmax
        ' moment becomes "N/A"; reading it into the same model must still succeed.
        File.WriteAllText(na, File.ReadAllText(DataFile("twolines.xml")).Replace("Girder 1", "Balk Ö").Replace("<Mmax M=""0"" V=""350""/>", "<Mmax M=""N/A"" V=""350""/>"))
        Assert.True(c.ReadSectionForceFile(na))
        Assert.Equal("Balk Ö", clsLines.desc(0))
    End Sub

    <Fact>
    Public Sub CheckInput_RefusesUnequalSectionCounts_TooManySections_AndNoLines()
        ' CheckInput returns "" for acceptable input and a message otherwise; its second argument
        ' limits the sections, so 999 accepts the 5-section file and 4 refuses it.
        Dim bad = clsBrigadeReaderHelper.GetInputObject(DataFile("badsections.xml"))
        Assert.Contains("same number of sections", clsReadBrigadeFile.CheckInput(bad, 999))
        Dim good = clsBrigadeReaderHelper.GetInputObject(DataFile("twolines.xml"))
        Assert.Equal("", clsReadBrigadeFile.CheckInput(good, 999))
        Assert.NotEqual("", clsReadBrigadeFile.CheckInput(good, 4))
        ' An empty Input, with no lines, is refused.
        Assert.NotEqual("", clsReadBrigadeFile.CheckInput(New Input(), 999))
    End Sub

    <Fact>
    Public Sub ForceReduction_Rb8_SupportEdge_FEElementEdge_ThroughGetDimMd()
        Dim c = ReadTwoLines()
        ' Reduction rows exist for sections 0, 2 and 4; row 1, used below, is section 2.
        Assert.Equal({0, 2, 4}, c.ForceReduction.list.Select(Function(r) r.Section).ToArray())
        Dim row = c.ForceReduction.list(1)
        Assert.Equal(enumForceRowReduction.None, row.eMoment)
        Assert.Equal(1, row.RedSection)
        Assert.True(row.Left)
        row.UpplagsBredd.num = 0.4F

        Dim f = c.ULSBending.Force
        Dim n, mmin, v, n2, mmax, v2 As Single
        ' Each call sets the method and side, then rebuilds the reduction index before GetDimMd
        ' reads section 2, so each result reflects only that call's setting.
        Dim Md = Sub(line As Integer, e As enumForceRowReduction, bLeft As Boolean)
                     row.eMoment = e
                     row.Left = bLeft
                     c.ForceReduction.UpdateIndex()
                     f.GetDimMd(line, 2, n, mmin, v, n2, mmax, v2)
                 End Sub
        Md(0, enumForceRowReduction.None, True)
        ' With no reduction the stored −1200 comes back as −1.2.
        Assert.Equal(-1.2F, mmin, 4)
        ' rb8: |V|·b/4 off |M| (V -500 and 300 kN, b 0.4 m).
        Md(0, enumForceRowReduction.rb8, True)
        ' −1200 with 500·0.4/4 = 50 taken off its magnitude gives −1150, read as −1.15.
        Assert.Equal(-1.15F, mmin, 4)
        Assert.Equal(-0.23F, mmax, 4)
        ' Edge at 9.8 m between -200 (5 m) and -1200 (10 m).
        Md(0, enumForceRowReduction.SupportEdge, True)
        ' −200 + (9.8 − 5)/(10 − 5)·(−1200 + 200) = −200 − 960 = −1160, read as −1.16.
        Assert.Equal(-1.16F, mmin, 4)
        Assert.Equal(-0.156F, mmax, 4)
        ' The other side gives a different edge and so a different moment, −0.24.
        Md(0, enumForceRowReduction.SupportEdge, False)
        Assert.Equal(-0.24F, mmin, 4)
        Md(0, enumForceRowReduction.FE_ElementEdge, True)
        ' FE_ElementEdge gives the values of section 1: its −200 and 900 from the read file, read
        ' as −0.2 and 0.9.
        Assert.Equal({-0.2F, 0.9F}, {mmin, mmax})
        Md(1, enumForceRowReduction.FE_ElementEdge, True)
        Assert.Equal({-0.08F, 0.7F}, {mmin, mmax})
        Assert.Equal(-0.42F, v, 4)
    End Sub

    <Fact>
    Public Sub CsvImport_StirrupZones_SemicolonHeader_ColumnsByName()
        basSynolorApp.synolorApp = New clscaeApp()
        Dim f As String = Path.GetTempFileName()
        ' The columns come in another order than the fields, with spaces round " Diam ", an extra
        ' Note column and a last row one field short; values are matched by column name.
        File.WriteAllLines(f, {"Teta; Diam ;xSlut;Area;xStart;AntalSkar;Beta;Note", "45;0.012;4;0.0005;0;2;90;a", "30;0.010;10;0.0003;4;4;90"})
        Dim data = basSynolorApp.synolorApp.Construction.CurrentReinforcment.AsShear.Data
        data.GetValuesFromCsvFile(f)
        File.Delete(f)
        Assert.Equal(2, data.count)
        data.Load(1)
        ' The second data row: xStart 4, xSlut 10, Diam 0.010 and AntalSkar 4 land in xBeg, xEnd,
        ' Diameter and AntalSkar.
        Assert.Equal({4.0F, 10.0F, 0.01F, 4.0F}, {data.xBeg.num, data.xEnd.num, data.Diameter.num, data.AntalSkar.num})

        ' Column names are set per Col; Init matches them against the header ignoring case and
        ' surrounding spaces, so "b" finds " B " and "zz" finds nothing.
        Dim csv As New clsReadCsvValues With {.Cols = 1}
        csv.Col = 0 : csv.ColName = "b"
        csv.Col = 2 : csv.ColName = "zz"
        csv.Init("a, B ,c")
        csv.ValuesFromCsvString("1, 2 ,3")
        ' A column with no match, like a line with too few fields, reads as "".
        Assert.Equal({"2", ""}, {csv.GetColValue(0), csv.GetColValue(2)})
        csv.ValuesFromCsvString("1")
        Assert.Equal("", csv.GetColValue(0))
    End Sub

    <Fact>
    Public Sub InputFile_SaveAsThenOpen_BringsTheModelBack_AndTheResultFileBesideIt()
        basSynolorApp.synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = basSynolorApp.synolorApp.Construction
        ' Settings spread over the model, each checked again after the file is read.
        c.NoOfSections.num = 6 : c.Length.num = 15 : c.omFatigue.Value = False : c.omGeometri.Value = True
        c.Tvarsnitt.Typ = 6 : c.Tvarsnitt.h.num = 1.4F
        c.ConcreteMaterial.Betongklass.text = "C45/55" : c.ConcreteMaterial.Designsituation.Value = enumDesignsituation.Accidental
        c.DimConcreteULS.Section.cBottom.num = 0.05F : c.DimConcreteSLS.wkmaxbottom = 0.0002F : c.SLSCrackWidth.Fieff.num = 1.5F
        c.CheckModifierad(False)
        c.Geometry.path.Line = 0
        ' Load before the edit so Save writes row 3 back with its other fields kept.
        c.Geometry.path.Load(3) : c.Geometry.path.Nexc.num = -0.2F : c.Geometry.path.Save(3)
        With c.CurrentReinforcment
            .AsBending.BendingList.Antal.num = 3 : .AsBending.BendingList.xBeg.num = 1 : .AsBending.BendingList.xEnd.num = 9
            .AsBending.BendingList.Save(0)
            .AsShear.Data.xBeg.num = 2 : .AsShear.Data.xEnd.num = 5 : .AsShear.Data.Save(0)
            .ShearDimList.Add(New clsShearDim With {.eAlternative = enumShearDim.eBeta})
        End With
        c.ULSBending.Force.Line = 0
        c.ULSBending.Force.Load(2) : c.ULSBending.Force.MEdmax.num = 1234 : c.ULSBending.Force.Save(2)
        c.ULSShear.Force.Load(2) : c.ULSShear.Force.VpEd.num = 25 : c.ULSShear.Force.Save(2)
        ' A unique name; the result file beside it shares the base name with the .xml extension.
        Dim syn As String = Path.Combine(Path.GetTempPath(), "synolor_" & Guid.NewGuid().ToString("N") & ".syn")
        Dim xml As String = Path.ChangeExtension(syn, ".xml")
        Try
            Assert.True(basSynolorApp.synolorApp.SaveAsInputfile(syn))
            Assert.StartsWith("#synolor-input 1", File.ReadAllText(syn))
            ' The design situation is shared by every model: back to the default before the file is read.
            c.ConcreteMaterial.Designsituation.Value = enumDesignsituation.Persistanttransientsituations
            ' A new application so the read goes into a fresh model.
            basSynolorApp.synolorApp = New clscaeApp()
            Dim r As clsConcreteDesigner = basSynolorApp.synolorApp.Construction
            Assert.True(basSynolorApp.synolorApp.ReadInputfile(syn))
            Assert.Equal(syn, basSynolorApp.synolorApp.CurrentInputFile)
            ' Recomputes derived values, so fck follows the class read: C45/55 gives 45.
            r.CheckModifierad(False)
            Assert.True(r.Valid, r.ToolTipMsg)
            Assert.Equal({6, 15}, {r.NoOfSections.num, CInt(r.Length.num)})
            Assert.Equal({False, True}, {r.omFatigue.Value, r.omGeometri.Value})
            Assert.Equal({6.0F, 1.4F}, {CSng(r.Tvarsnitt.Typ), r.Tvarsnitt.h.num})
            Assert.Equal(45.0F, r.ConcreteMaterial.fck)
            Assert.Equal(enumDesignsituation.Accidental, r.ConcreteMaterial.Designsituation.Value)
            Assert.Equal({0.05F, 0.0002F, 1.5F}, {r.DimConcreteULS.Section.cBottom.num, r.DimConcreteSLS.wkmaxbottom, r.SLSCrackWidth.Fieff.num})
            ' GetMatt fills matt, which has room for 9 values, indexes 0 to 8.
            Dim typ As Integer, nexc As Single, matt(8) As Single
            r.Geometry.path.GetMatt(0, 3, enumEnvelope.min, typ, matt, nexc)
            Assert.Equal(-0.2F, nexc)
            With r.CurrentReinforcment
                Dim b = .AsBending.BendingList.Bar(0)
                Assert.Equal({3.0F, 1.0F, 9.0F}, {CSng(b.Antal), b.xBeg, b.xEnd})
                .AsShear.Data.Load(0)
                Assert.Equal({2.0F, 5.0F}, {.AsShear.Data.xBeg.num, .AsShear.Data.xEnd.num})
                Assert.Equal(enumShearDim.eBeta, .ShearDimList.Single().eAlternative)
            End With
            Assert.Equal(1234.0F, r.ULSBending.Force.GetForce(0, 2).MEdmax)
            Assert.Equal(25.0F, r.ULSShear.Force.GetForce(0, 2).VpEd)
            ' A freshly read model reports no change until one of its fields is set.
            Assert.False(r.DimConcreteSLS.Modifierad_SetIndataParam())
            r.DimConcreteSLS.wkmaxtop = 0.0004F
            Assert.True(r.DimConcreteSLS.Modifierad_SetIndataParam())
            r.ConcreteMaterial.Designsituation.Value = enumDesignsituation.Persistanttransientsituations

            ' A read result file is saved beside the input file, with the reductions.
            c = ReadTwoLines()
            c.ForceReduction.list(1).eMoment = enumForceRowReduction.SupportEdge
            c.ForceReduction.list(1).UpplagsBredd.num = 0.5F
            Assert.True(basSynolorApp.synolorApp.SaveAsInputfile(syn))
            ' SaveBrigadeFile(True) writes the result to the .xml beside the input file and points
            ' the model at it.
            c.SaveBrigadeFile(True)
            Assert.Equal(xml, c.ReadBrigadeFile.FileName)
            basSynolorApp.synolorApp = New clscaeApp()
            Dim c2 As clsConcreteDesigner = basSynolorApp.synolorApp.Construction
            ' Reading the input file loads the result file beside it and the saved reduction for
            ' section 2.
            Assert.True(basSynolorApp.synolorApp.ReadInputfile(syn))
            Assert.Equal(xml, c2.ReadBrigadeFile.FileName)
            Assert.Equal(-35.0F, c2.Fatigue.VarShear.GetForce(1, 2).VEdmin)
            Dim row = c2.ForceReduction.list.Single(Function(rr) rr.Section = 2)
            Assert.Equal(enumForceRowReduction.SupportEdge, row.eMoment)
            Assert.Equal(0.5F, row.UpplagsBredd.num)

            ' No sibling: manual mode.
            File.Delete(xml)
            Assert.True(basSynolorApp.synolorApp.ReadInputfile(syn))
            Assert.Null(c2.ReadBrigadeFile.Input)
            Assert.Equal(1, clsLines.Count)
            Assert.Empty(c2.Geometry.Shapes.List)
        Finally
            ' File.Delete does not fail on a missing file, so both deletes also run when the test
            ' stopped early.
            File.Delete(syn)
            File.Delete(xml)
        End Try
    End Sub

    <Fact>
    Public Sub Information_ShowsTheFilesAndTheSizeOfTheModel()
        ReadTwoLines()
        Using dlg As New dlgInformation()
            dlg.Show()
            Application.DoEvents()
            Dim t = Function(namn As String) dlg.Controls.Find(namn, True)(0).Text
            ' "-" stands for no input file.
            Assert.Equal({"-", DataFile("twolines.xml")}, {t("lblInputFil"), t("lblBrigadeFil")})
            ' The length in metres with two decimals, then 5 sections and 2 lines from the read
            ' file.
            Assert.Equal({"20.00 m", "5", "2"}, {t("lblLangd"), t("lblAntalSnitt"), t("lblAntalLinjer")})
        End Using
    End Sub

    <Fact>
    Public Sub Dxf_IsWrittenWhereItsMessageSays()
        Dim c = ReadTwoLines()
        ' Two seconds back to allow for coarse file timestamps.
        Dim fore As Date = Date.Now.AddSeconds(-2)
        Using mc As New FrameworkTests.MessageCloser()
            c.ShowDxf()
            ' No program for .dxf files on this machine. The sketch of the 20 m beam, with its length's text.
            Dim m = Text.RegularExpressions.Regex.Match(mc.Texts.Single(), "^The sketch was written to (.+\.dxf) \(no program for DXF files was found\)\.$")
            Assert.True(m.Success, mc.Texts.Single())
            Dim f As String = m.Groups(1).Value
            Assert.True(File.GetLastWriteTime(f) > fore)
            Dim rader = File.ReadAllLines(f)
            Assert.Contains("ENTITIES", rader)
            ' The 20 m length appears in the file as 20000.
            Assert.Contains("20000", rader)
            ' A DXF file ends with an EOF line.
            Assert.Equal("EOF", rader.Last().Trim())
        End Using
    End Sub
End Class
