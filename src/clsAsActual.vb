''' <summary>Provided bending reinforcement against demand.</summary>
Public Class clsAsActual
    ''' <summary>OK when provided ≥ required − 0.5 mm².</summary>
    Public Sub Report(lines As List(Of Integer), NoOfSections As Integer, Section As Object)
        Dim c As clsConcreteDesigner = synolorApp.Construction
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        Dim doc = synolorApp.Doc
        doc.AddRows(2)
        doc.AddText(If(sv, "Inlagd böjarmering.....................................@", "Provided bending reinforcement.........................@"))
        ' With no bars the report ends after the heading, before any table is begun.
        If c.CurrentReinforcment.AsBending.BendingList.Count = 0 Then
            doc.AddText(If(sv, "Ingen böjarmering inlagd", "No bending reinforcement arranged"))
            Exit Sub
        End If
        Dim bAverage As Boolean = c.CurrentReinforcment.ifBendingAverage.Value
        Dim line As Integer = c.CurrentReinforcment.Lines.current
        Dim req(1) As List(Of Single), reqX(1) As List(Of Single), slsY(1) As List(Of Single), slsX(1) As List(Of Single)
        ' Demand curves per envelope side: ULS from AlCurve for the given lines and SLS from the
        ' crack-width calculation, averaged or maximum according to ifBendingAverage; either list
        ' stays empty when its line list is empty.
        For Each e In {enumEnvelope.min, enumEnvelope.max}
            reqX(e) = New List(Of Single) : req(e) = New List(Of Single)
            slsX(e) = New List(Of Single) : slsY(e) = New List(Of Single)
            If lines.Count > 0 Then c.ULSBending.AlCurve(e, lines, reqX(e), req(e), bAverage)
            Dim sls As List(Of Integer) = c.CurrentReinforcment.Lines.SLSBending
            If sls.Count > 0 Then
                If bAverage Then
                    c.SLSCrackWidth.AsCalc.MedelAsmm2(e, sls, NoOfSections, slsX(e), slsY(e))
                Else
                    c.SLSCrackWidth.AsCalc.MaxAsmm2(e, sls, NoOfSections, slsX(e), slsY(e))
                End If
            End If
        Next
        doc.BeginTable(5)
        For i = 0 To NoOfSections - 1
            ' Unflagged sections are skipped but printed numbers keep the section index, so gaps
            ' appear as missing numbers.
            If Not c.Reportstd.omUtSnitt(i) Then Continue For
            Dim x As Single = c.Geometry.path.GetScrd(line, i)
            Dim r(1), p(1) As Single, ok(1) As String
            For Each e In {enumEnvelope.min, enumEnvelope.max}
                ' Required area is the larger of ULS and SLS demand at x; Interpolate gives
                ' absolute values and 0 beyond a curve's ends.
                r(e) = Math.Max(clsAsBending.Interpolate(reqX(e), req(e), x), clsAsBending.Interpolate(slsX(e), slsY(e), x))
                p(e) = Math.Abs(c.CurrentReinforcment.AsBending.AsAtmm2(line, e, x))
                ' The 0.5 mm² slack keeps rounding from failing a match: required 1005.3 with
                ' 1004.9 provided prints OK.
                ok(e) = If(p(e) >= r(e) - 0.5F, "OK ", "NOK")
            Next
            If doc.PrintHeading(1) Then
                doc.AddRows(1)
                doc.AddText(If(sv, "Snr       x  Ök erf  inlagd      Uk erf  inlagd", "Sect      x Top req    prov     Bot req    prov"))
                doc.AddText(" no       m     mm2     mm2         mm2     mm2")
            End If
            doc.AddWrite(New String() {"I4", "F7.2", "I8", "I8", "1X", "A", "I8", "I8", "1X", "A"},
                         New Object() {i + 1, x, r(0), p(0), ok(0), r(1), p(1), ok(1)})
        Next
        doc.EndTable()
    End Sub
End Class
