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
''' The whole report of a model read from an XML result file, in English and in Swedish.
''' </summary>
Public Class ReportContentTests

    Private Shared Function Rapport() As String
        synolorApp.Doc.Clear()
        synolorApp.Construction.WriteReport()
        Return String.Join(vbLf, synolorApp.Doc.Pages.SelectMany(Function(p) p).Select(Function(r) r.Text))
    End Function

    <Fact>
    Public Sub Report_HoldsEveryTable_InBothLanguages()
        basSynolorApp.synolorApp = New clscaeApp()
        Dim c As clsConcreteDesigner = synolorApp.Construction
        c.omFatigue.Value = True
        Assert.True(c.ReadSectionForceFile(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", "data", "twolines.xml")))
        c.CheckModifierad(True)
        Assert.True(c.Valid, c.ToolTipMsg)
        Dim en As String = Rapport()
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

End Class
