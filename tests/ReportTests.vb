''' <summary>
''' The report writer: AddWrite's Fortran-style formats and the table headings after a page break.
''' </summary>
Public Class ReportWriterTests

    Private Shared Function Rader(ByVal doc As clsDoc) As List(Of String)
        Return doc.Pages.SelectMany(Function(p) p).Select(Function(r) r.Text).ToList()
    End Function

    <Fact>
    Public Sub AddWrite_OverwritesPlaceholderAndFormatsNumbers()
        Dim doc As New clsDoc
        ' T53 puts F4.2 on the "-.--" placeholder of clsReport's crack-width row and keeps "  mm".
        Dim rad As String = "Max crack witdh top................................ -.--  mm"
        doc.AddWrite(New String() {"A", "T53", "F4.2"}, New Object() {rad, 0.3})
        ' I rounds, X skips, F too wide prints stars, loose values work as the ParamArray.
        doc.AddWrite({"A", "I4", "2X", "F6.1", "F3.1"}, "L1", 7.6, 12.345, 1234.5)
        ' Values running out stop at the next value code.
        doc.AddWrite({"A", "I3", "A"}, "x")
        Dim r As List(Of String) = Rader(doc)
        Assert.Equal("Max crack witdh top................................ 0.30  mm", r(0))
        Assert.Equal("L1   8    12.3***", r(1))
        Assert.Equal("x", r(2))
        Assert.Throws(Of ArgumentException)(Sub() doc.AddWrite({"Q"}, 1))
    End Sub

    <Fact>
    Public Sub PrintHeading_TrueOnFirstRowAndAfterPageBreakInTable()
        Dim doc As New clsDoc With {.LinesPerPage = 10}
        doc.AddText("Caption....@")
        doc.BeginTable(5)
        Dim headings As Integer = 0
        For i As Integer = 1 To 12
            If doc.PrintHeading(1) Then headings += 1 : doc.AddText("head")
            doc.AddWrite({"I3"}, i)
        Next
        doc.EndTable()
        Assert.Equal("Caption", doc.Pages(0)(0).Text)
        Assert.Equal(clsDoc.enumStil.Sub, doc.Pages(0)(0).Stil)
        Assert.True(doc.Pages.Count >= 2)
        Assert.Equal("head", doc.Pages(1)(0).Text)
        Assert.Equal(doc.Pages.Count, headings)
        Assert.False(doc.PrintHeading(1))
    End Sub

End Class

''' <summary>
''' The whole report of a model read from an XML result file, in English and in Swedish; its printing and print settings.
''' </summary>
Public Class ReportContentTests

    Private Shared Function Rapport() As String
        synolorApp.Doc.Clear()
        synolorApp.Construction.WriteReport()
        Return String.Join(vbLf, synolorApp.Doc.Pages.SelectMany(Function(p) p).Select(Function(r) r.Text))
    End Function

    <Fact>
    Public Sub Report_PrintsEveryTableAndOnePagePerChosenDiagram_InBothLanguages()
        Dim c As clsConcreteDesigner = ModelIOTests.ReadTwoLines(True)
        Assert.True(c.Valid, c.ToolTipMsg)
        ' As Results > Report: the printer's page list, then the preview, which writes the report; its document is printed.
        c.Graphics.Diagram = enumGraphics.ePrinter
        c.Graphics.InitDiagram()
        Dim pages As Integer = 0
        Using owner As New Form(), preview As New synolorPrintPreviewDialog(), t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   If Not preview.Visible Then Return
                                   t.Stop()
                                   Dim pc As New Printing.PreviewPrintController()
                                   preview.Document.PrintController = pc
                                   preview.Document.Print()
                                   pages = pc.GetPreviewPageInfo().Length
                                   preview.Close()
                               End Sub
            t.Start()
            preview.PreViewReport(owner, 10)
        End Using
        Assert.True(synolorApp.Doc.Pages.Count > 1)
        Assert.True(c.Graphics.PageNumbers.Count > 0)
        Assert.Equal(synolorApp.Doc.Pages.Count + c.Graphics.PageNumbers.Count, pages)

        Dim en As String = String.Join(vbLf, synolorApp.Doc.Pages.SelectMany(Function(p) p).Select(Function(r) r.Text))
        For Each rubrik As String In {"Materials", "SLS, concrete", "ULS, Applied forces for bending design", "ULS, Applied forces for shear design",
                                      "SLS, Applied forces for crack control", "ULS, Bending reinforcement", "Provided bending reinforcement",
                                      "ULS, Shear design", "SLS, Stress limitation", "SLS, Crack width", "Fatigue, reinforcement"}
            Assert.Contains(rubrik, en)
        Next
        ' The SLS force tables carry their own caption, not the ULS one.
        Assert.Equal(1, (en.Length - en.Replace("ULS, Applied forces for bending design", "").Length) \ "ULS, Applied forces for bending design".Length)
        Assert.Contains("C35/45", en)
        clsfrm.CurrentLanguage = enumLanguage.Sv
        Try
            Dim sv As String = Rapport()
            Assert.Contains("Armering", sv)
            Assert.DoesNotContain("Provided bending reinforcement", sv)
        Finally
            clsfrm.CurrentLanguage = enumLanguage.En
        End Try
    End Sub

    ''' <summary>Results > Print settings, as shown.</summary>
    Private Shared Function Utskriftsval() As dlgUtskriftsVal
        Dim dlg As New dlgUtskriftsVal()
        dlg.Show()
        Application.DoEvents()
        Return dlg
    End Function

    Private Shared Function Rutor(dlg As Form) As CheckBox()
        Return dlg.Controls.OfType(Of CheckBox)().ToArray()
    End Function

    <Fact>
    Public Sub PrintSettings_UntickedPagesLeaveTheNextReport_AndStayUntickedWhenReadAgain()
        basSynolorApp.synolorApp = New clscaeApp()
        Dim fore As Boolean() = Nothing
        Try
            Using dlg = Utskriftsval()
                fore = Rutor(dlg).Select(Function(b) b.Checked).ToArray()
                For Each b In Rutor(dlg)
                    b.Checked = b.Name <> "chkULS_MEd" And b.Name <> "chkFatigueSst"
                Next
                DirectCast(dlg.Controls.Find("OKButton", True)(0), Button).PerformClick()
            End Using
            ' No plan view without a result file: demand, specification, shear and stirrups are left.
            synolorApp.Construction.Graphics.InitDiagram()
            Assert.Equal(New List(Of Integer) From {1, 2, 3, 4}, synolorApp.Construction.Graphics.PageNumbers)
            basSynolorApp.synolorApp = New clscaeApp()
            Using dlg = Utskriftsval()
                Assert.Equal({"chkULS_MEd", "chkFatigueSst"}, Rutor(dlg).Where(Function(b) Not b.Checked).Select(Function(b) b.Name))
            End Using
        Finally
            ' The settings outlive the test: the boxes as they were.
            Using dlg = Utskriftsval()
                For i As Integer = 0 To If(fore, {}).Length - 1
                    Rutor(dlg)(i).Checked = fore(i)
                Next
                DirectCast(dlg.Controls.Find("OKButton", True)(0), Button).PerformClick()
            End Using
        End Try
    End Sub

End Class
