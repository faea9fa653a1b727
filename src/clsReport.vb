''' <summary>
''' Writes the concrete design report for a bridge beam into synolorApp.Doc, taking English or
''' Swedish text from clsfrm.CurrentLanguage. UtResConDes is the entry point. It stores the section
''' count in CurrentNoOfSections and prints the material data. It then calls UtIndConDes for the
''' geometry, force and parameter tables, and after a page break prints reinforcement and, where a
''' line list is non-empty and its calculation is Valid, the shear, crack and fatigue results.
''' UtIndConDes reads CurrentNoOfSections, so it depends on UtResConDes setting it first; before
''' that the field is zero and its section loops run no times. Each table is a BeginTable/EndTable
''' pair around AddWrite rows, with heading rows written when PrintHeading returns True.
''' </summary>
Public Class clsReport

    ''' <summary>
    ''' Section count shared by both report methods. Every section loop runs from 0 to this value
    ''' minus one, and the rows number sections from 1 (sect + 1).
    ''' </summary>
    Private CurrentNoOfSections As Int32
    Public Antalsnitt As New clsHelTal

    ''' <summary>
    ''' Decides whether a section index is reported. It returns True for every value and never reads
    ''' its argument, so the shear table in UtIndConDes lists all sections from 0 to
    ''' CurrentNoOfSections - 1.
    ''' </summary>
    Public Function omUtSnitt(ByVal iSnitt) As Boolean
        omUtSnitt = True
    End Function

    ''' <summary>
    ''' Writes the whole design report in a fixed order: heading and material, then the tables from
    ''' UtIndConDes, a page break, and the reinforcement and result blocks. DimConcreteULS and
    ''' DimConcreteSLS are only read here; their stored reinforcement, concrete and section data
    ''' feed the material and layer reports.
    ''' </summary>
    Public Sub UtResConDes(ByVal lines As clsLines, _
                           ByVal NoOfSections As Int32, _
                           ByVal ConcreteMaterial As clsConcreteMaterial, _
                           ByRef DimConcreteULS As clsSectionConcreteULS, _
                           ByRef DimConcreteSLS As clsSectionConcreteSLS)

        ' This must be set before UtIndConDes is called below. That method, and every ReportLayer,
        ' Result and Report call in this method, takes this count.
        CurrentNoOfSections = NoOfSections

        'Brobana/Bridge Beam
        Dim sbMain As String() = {"ConcreteDesign Bridge Ec2", _
                                  "Reinforcement", _
                                  "Fatigue"}
        Dim sbMainSv As String() = {"Brobana", _
                                   "Armering", _
                                   "Utmattning"}
        ' IIf evaluates both arrays and returns Object, which is assigned back to a String array.
        ' The Swedish array must keep the same entry order, so that sMain(0) and sMain(1) name the
        ' same heading in both languages.
        Dim sMain As String() = IIf(clsfrm.CurrentLanguage = enumLanguage.Sv, sbMainSv, sbMain)


        synolorApp.Doc.AddRub(sMain(0))

        ' Passes DimConcreteULS.AsTop, AsBottom and Stirrup to the material report, so the ULS
        ' section must already hold those values when this runs.
        ConcreteMaterial.UtMaterial(DimConcreteULS.AsTop, DimConcreteULS.AsBottom, DimConcreteULS.Stirrup)

        ConcreteMaterial.ReportConcreteSLS()


        ' The geometry, force and crack parameter tables come before the page break.
        ' DimConcreteSLS supplies the crack width and crack control factor values printed there.
        UtIndConDes(lines, DimConcreteSLS)


        synolorApp.Doc.MakeNewPage()

        'Ut armeringsareor, ULS moment

        'Ut Reinforcement/ArmeringUlsVid böjning
        synolorApp.Doc.AddRub(sMain(1))
        ' Calculated ULS bending layers are reported unconditionally, even when ULSBending is
        ' empty. The crack width layers on the next line need SLS bending lines but have no Valid
        ' check.
        synolorApp.Construction.ULSBending.AsCalc.ReportLayer(lines.ULSBending, CurrentNoOfSections, DimConcreteULS.Section)
        'Ut Reinforcement/Reinforcement for control crack stress
        If lines.SLSBending.Count > 0 Then synolorApp.Construction.SLSCrackWidth.AsCalc.ReportLayer(lines.SLSBending, CurrentNoOfSections, DimConcreteULS.Section)

        ' Actual bending reinforcement is reported over the ULS bending lines, with the same
        ' section count and DimConcreteULS.Section as the calculated layers.
        synolorApp.Construction.CurrentReinforcment.AsBending.Actual.Report(lines.ULSBending, CurrentNoOfSections, DimConcreteULS.Section)

        ' Each of the four result blocks needs both a non-empty line list and a Valid calculation.
        ' And does not short-circuit, so Valid is read even when the list is empty.
        If lines.ULSShear.Count > 0 And synolorApp.Construction.ULSShear.Valid Then synolorApp.Construction.ULSShear.Result(lines.ULSShear, CurrentNoOfSections)

        If lines.SLSBending.Count > 0 And synolorApp.Construction.SLSCrackControl.Valid Then synolorApp.Construction.SLSCrackControl.Report(lines.SLSBending, CurrentNoOfSections)

        If lines.SLSBending.Count > 0 And synolorApp.Construction.SLSCrackWidth.Valid Then synolorApp.Construction.SLSCrackWidth.Report(lines.SLSBending, CurrentNoOfSections)

        ' Fatigue results also take DimConcreteULS.Concrete.fcdfat and the stirrup data.
        ' UtIndConDes has already called Fatigue.Report for the same lines under the same
        ' condition.
        If lines.Fatigue.Count > 0 And synolorApp.Construction.Fatigue.Valid Then synolorApp.Construction.Fatigue.Result(lines.Fatigue, CurrentNoOfSections, DimConcreteULS.Concrete.fcdfat, DimConcreteULS.Stirrup)

    End Sub

    ''' <summary>
    ''' Prints the introduction tables in order: geometry per line and section, ULS bending forces,
    ''' shear forces, crack width parameters, crack control forces, crack width forces and fatigue.
    ''' </summary>
    Public Sub UtIndConDes(ByRef Lines As clsLines, ByRef DimConcreteSLS As clsSectionConcreteSLS)


        ' matt(8) has nine elements, 0 to 8; the table prints indices 1 to 8.
        Dim matt(8) As Single, sect As Int32, Typ As Int32, No As Int32, Line As Int32

        ' GetMatt fills left and Load fills right. In the geometry table, right fills the bottom h
        ' column and left the nexc column.
        Dim xkrd As Single, left As Single, top As Single, right As Single, bottom As Single

        Dim sbRectangularSection As String = "Rectangular cross section.............@"
        Dim sbTSection As String = "T cross section...............................................@"
        Dim sbLSection As String = "L cross section...............................................@"
        Dim sbTrapezSection As String = "sofa cross section............................................@"
        Dim sbOctagonSection As String = "Octagon cross section.........................................@"
        Dim sbISection As String = "I cross section...............................................@"
        Dim sbSlabStripSection As String = "Slab strip cross section......................................@"
        Dim sbTroughSection As String = "Trough cross section..........................................@"
        Dim sbCrossSection As String = "Cross section.................................................@"
        Dim sbIdeltaSection As String = "I cross section delta bf......................................@"

        Dim sbRowExplanation1 As String = "                     Top....................... Bottom................"
        Dim sbRowExplanation2 As String = "Line Section ....... bw     h     bf   t    ts    h      bf   t    ts   nexc"
        Dim sbRowExplanation3 As String = " no   no   xkrd typ   mm    mm    mm   mm   mm    mm     mm   mm   mm    mm"

        'Svensk
        Dim sbRectangularSectionSv As String = "Rektangulärt tvärsnitt..........@"
        Dim sbTSectionSv As String = "T-tvärsnitt.............................................@"
        Dim sbLSectionSv As String = "Kantbalk................................................@"
        Dim sbTrapezSectionSv As String = "Soff balk...............................................@"
        Dim sbOctagonSectionSv As String = "Åttakantig..............................................@"
        Dim sbISectionSv As String = "I-tvärsnitt.............................................@"
        Dim sbSlabStripSectionSv As String = "Plattstrimla............................................@"
        Dim sbTroughSectionSv As String = "Tråg sektion............................................@"
        Dim sbCrossSectionSv As String = "Plattbalk...............................................@"
        Dim sbIdeltaSectionSv As String = "I-tvärsnitt med delta bf................................@"

        Dim sbRowExplanation1Sv As String = "                     Ök........................ Uk........................."

        Const sbRowExplanation2Sv As String = "Linj Sektion ......   bw    h     bf   t    ts    h      bf    t   ts   nexc"
        Const sbRowExplanation3Sv As String = " nr   nr   xkrd typ   mm    mm    mm   mm   mm    mm     mm   mm   mm    mm"

        Dim sect_name As String()
        ' Entries 0 to 9 are the section type names, picked by Typ - 1, and entries 10 to 12 are
        ' the three table heading rows. The Swedish array below must keep the same order.
        Dim sbTypeName() As String = {sbRectangularSection, _
                                      sbTSection, _
                                      sbLSection, _
                                      sbTrapezSection, _
                                      sbOctagonSection, _
                                      sbISection, _
                                      sbSlabStripSection, _
                                      sbTroughSection, _
                                      sbCrossSection, _
                                      sbIdeltaSection, _
                                      sbRowExplanation1, _
                                      sbRowExplanation2, _
                                      sbRowExplanation3}

        Dim sbTypeNameSv() As String = {sbRectangularSectionSv, _
                                        sbTSectionSv, _
                                        sbLSectionSv, _
                                        sbTrapezSectionSv, _
                                        sbOctagonSectionSv, _
                                        sbISectionSv, _
                                        sbSlabStripSectionSv, _
                                        sbTroughSectionSv, _
                                        sbCrossSectionSv, _
                                        sbIdeltaSectionSv, _
                                        sbRowExplanation1Sv, _
                                        sbRowExplanation2Sv, _
                                        sbRowExplanation3Sv}

        sect_name = IIf(clsfrm.CurrentLanguage = enumLanguage.Sv, sbTypeNameSv, sbTypeName)

        synolorApp.Construction.Geometry.path.GetMatt(0, 0, enumEnvelope.max, Typ, matt, left)

        synolorApp.Doc.AddRows(2)
        synolorApp.Doc.AddText(sect_name(Typ - 1))
        ' The heading rows are written inside the loop, and only when PrintHeading(1) returns
        ' True.
        synolorApp.Doc.BeginTable(5)
        ' Line is the Int32 declared above, so Lines.All yields line numbers. clsLines.desc4 turns
        ' each one into the text of the first column.
        For Each Line In Lines.All
            For sect = 0 To CurrentNoOfSections - 1
                ' This row filter comes from synolorApp.Construction.Reportstd, not from this
                ' instance's omUtSnitt, which the shear loop uses.
                If synolorApp.Construction.Reportstd.omUtSnitt(sect) Then
                    synolorApp.Construction.Geometry.path.GetMatt(Line, sect, xkrd, enumEnvelope.min, _
                                             Typ, matt, left)
                    ' Load supplies top, right, bottom and No. Of these, only right is printed, in
                    ' the bottom h column.
                    synolorApp.Construction.Geometry.path.Load(Line, sect, top, right, bottom, bottom, No)

                    ' After the heading check, each row pairs fourteen format codes one-to-one
                    ' with fourteen values, and a code added without a value shifts every later
                    ' column. The values print as bw, h, bf, t, ts (top), then h, bf, t, ts
                    ' (bottom) and nexc. bw comes from matt(2) and the top h from matt(1), so the matt
                    ' order is not the column order. Metres become millimetres, e.g. 0.35 becomes
                    ' 350. Math.Round rounds exact halves to even, so 12.5 prints as 12.
                    If synolorApp.Doc.PrintHeading(1) Then
                        synolorApp.Doc.AddRows(1)
                        synolorApp.Doc.AddText(sect_name(10))
                        synolorApp.Doc.AddText(sect_name(11))
                        synolorApp.Doc.AddText(sect_name(12))
                    End If

                    ' * 1000 given in mm
                    synolorApp.Doc.AddWrite(New String() {"A", _
                                                      "I4", _
                                                      "F7.2", _
                                                      "I3", _
                                                      "I6", _
                                                      "I6", _
                                                      "I6", _
                                                      "I5", _
                                                      "I5", _
                                                      "I6", _
                                                      "I6", _
                                                      "I5", _
                                                      "I5", _
                                                      "I6"}, _
                                              New Object() {clsLines.desc4(Line), _
                                                            sect + 1, _
                                                            xkrd, _
                                                            Typ, _
                                                            Math.Round(1000.0 * matt(2)), _
                                                            Math.Round(1000.0 * matt(1)), _
                                                            Math.Round(1000.0 * matt(3)), _
                                                            Math.Round(1000.0 * matt(4)), _
                                                            Math.Round(1000.0 * matt(5)), _
                                                            Math.Round(1000.0 * right), _
                                                            Math.Round(1000.0 * matt(6)), _
                                                            Math.Round(1000.0 * matt(7)), _
                                                            Math.Round(1000.0 * matt(8)), _
                                                            Math.Round(left * 1000.0)})
                End If
            Next sect
        Next Line
        synolorApp.Doc.EndTable()
        'Introduction complete
        synolorApp.Construction.ULSBending.Force.Report(synolorApp.Construction.CurrentReinforcment.Lines.ULSBending, "ULS, Applied forces for bending design........................@")

        'Sections and applied forces
        'uls shear
        Dim sbShear As String() = {"ULS, Applied forces for shear design..........................@", _
                                "Line Section Shear..................................... ", _
                                " no    no      NEd      MEd      VEd    ", _
                                "                kN      kNm       kN   "}

        ' This must keep the four-entry layout of sbShear: caption, then three heading rows.
        Dim sbShearSv As String() = {"ULS, Tvärkrafter........................@", _
                                 "Linj Sektion Tvärkraft................................. ", _
                                 " nr    nr      NEd      MEd      VEd   ", _
                                 "                kN      kNm       kN   "}
        Dim sS As String() = IIf(clsfrm.CurrentLanguage = enumLanguage.Sv, sbShearSv, sbShear)

        Dim NEd As Single, MEd As Single, VEd As Single

        ' Shear forces print under the same condition that UtResConDes uses for the shear result.
        If Lines.ULSShear.Count > 0 And synolorApp.Construction.ULSShear.Valid Then

            synolorApp.Doc.AddRows(2)
            synolorApp.Doc.AddText(sS(0))
            synolorApp.Doc.BeginTable(5)
            For Each Line In Lines.ULSShear
                For sect = 0 To CurrentNoOfSections - 1
                    If omUtSnitt(sect) Then

                        ' Load fills NEd, MEd and VEd for this line and section. The heading rows
                        ' label them kN, kNm and kN.
                        synolorApp.Construction.ULSShear.Load(Line, sect, NEd, MEd, VEd, "LOKN")

                        If synolorApp.Doc.PrintHeading(1) Then
                            synolorApp.Doc.AddRows(1)
                            synolorApp.Doc.AddText(sS(1))
                            synolorApp.Doc.AddText(sS(2))
                            synolorApp.Doc.AddText(sS(3))
                        End If

                        ' Each row holds the line text, the section number counted from 1 (sect 0
                        ' prints 1) and the three forces.
                        synolorApp.Doc.AddWrite(New String() {"A", _
                                                          "I6", _
                                                          "2X", _
                                                          "F9.1", _
                                                          "F9.1", _
                                                          "F9.1"}, _
                                            New Object() {clsLines.desc4(Line), _
                                                          sect + 1, _
                                                          NEd, _
                                                          MEd, _
                                                          VEd})
                    End If
                Next sect
            Next Line
            synolorApp.Doc.EndTable()
        End If





        'SLS
        '  Spricks control

        Dim sbWkCmpc As String() = {"Parameters................................................@", _
                                    "Max crack witdh top................................ -.--  mm", _
                                    "Max crack width bottom............................. -.--  mm", _
                                    "Crack control factor top........................... -.--    ", _
                                    "Crack control factor bottom........................ -.--    "}

        Dim sbWkCmpcSv As String() = {"Parameterar...............................................@", _
                                      "Max sprickbredd ök................................. -.--  mm", _
                                      "Max sprickbredd uk................................. -.--  mm", _
                                      "Spricksäkrehetsfaktor ök........................... -.--    ", _
                                      "Spricksäkrehetsfaktor uk........................... -.--    "}

        Dim sWk As String() = IIf(clsfrm.CurrentLanguage = enumLanguage.Sv, sbWkCmpcSv, sbWkCmpc)


        ' The caption is always written. The four value rows appear only when there are SLS
        ' bending lines and crack width is Valid, so the caption can stand alone in its table.
        synolorApp.Doc.BeginTable(5)
        synolorApp.Doc.AddRows(2)
        synolorApp.Doc.AddText(sWk(0))
        If Lines.SLSBending.Count > 0 And synolorApp.Construction.SLSCrackWidth.Valid Then

            synolorApp.Doc.AddRows(1)
            ' Crack widths are multiplied by 1000 to match the mm in the label, e.g. 0.0002 prints
            ' as 0.20. The two crack control factors after them are printed unscaled.
            synolorApp.Doc.AddWrite(New String() {"A", "T53", "F4.2"}, New Object() {sWk(1), DimConcreteSLS.wkmaxtop * 1000})
            synolorApp.Doc.AddWrite(New String() {"A", "T53", "F4.2"}, New Object() {sWk(2), DimConcreteSLS.wkmaxbottom * 1000})
            synolorApp.Doc.AddWrite(New String() {"A", "T53", "F4.2"}, New Object() {sWk(3), DimConcreteSLS.Zetatop})
            synolorApp.Doc.AddWrite(New String() {"A", "T53", "F4.2"}, New Object() {sWk(4), DimConcreteSLS.Zetabottom})
        End If
        synolorApp.Doc.EndTable()

        '  Spricks control

        'Applied forces for crack control
        Dim sbSCrcAp As String() = {"SLS, Applied forces for crack control.........................@", _
                                    "Creep coefficient............................... --.--"}

        Dim sbSCrcApSv As String() = {"SLS, Snittkrafter för sprickkontroll.........................@", _
                                      "Kryptal......................................... --.--"}

        Dim sSCrcAp As String() = IIf(clsfrm.CurrentLanguage = enumLanguage.Sv, sbSCrcApSv, sbSCrcAp)

        ' Force.Report gets an empty caption because the caption and the creep coefficient row are
        ' written just above it, inside the same table.
        If Lines.SLSBending.Count > 0 And synolorApp.Construction.SLSCrackControl.Valid Then
            synolorApp.Doc.BeginTable(5)
            synolorApp.Doc.AddRows(2)
            synolorApp.Doc.AddText(sSCrcAp(0))
            synolorApp.Doc.AddRows(1)
            ' The creep coefficient comes from Fieff.num of the crack control calculation. The
            ' crack width block below reads its own Fieff.
            synolorApp.Doc.AddWrite(New String() {"A", "T50", "F5.2"}, New Object() {sSCrcAp(1), synolorApp.Construction.SLSCrackControl.Fieff.num})
            synolorApp.Construction.SLSCrackControl.Force.Report(Lines.SLSBending, "")
            synolorApp.Doc.EndTable()
        End If


        'Sections and applied forces
        '
        'SLS
        'Applied forces for crack width
        Dim sbSSpc As String() = {"SLS, Applied forces for calculation of crack width............@", _
                            "Creep coefficient............................... --.--"}

        Dim sbSSpcSv As String() = {"SLS, Snittkrafter sprickvidd........................................@", _
                              "Kryptal......................................... --.--"}

        Dim SSpc As String() = IIf(clsfrm.CurrentLanguage = enumLanguage.Sv, sbSSpcSv, sbSSpc)

        ' Same layout as the crack control block, but it uses the crack width calculation's creep
        ' coefficient, forces and Valid flag.
        If Lines.SLSBending.Count > 0 And synolorApp.Construction.SLSCrackWidth.Valid Then
            synolorApp.Doc.BeginTable(5)
            synolorApp.Doc.AddRows(2)
            synolorApp.Doc.AddText(SSpc(0))
            synolorApp.Doc.AddRows(1)
            synolorApp.Doc.AddWrite(New String() {"A", "T50", "F5.2"}, New Object() {SSpc(1), synolorApp.Construction.SLSCrackWidth.Fieff.num})
            synolorApp.Construction.SLSCrackWidth.Force.Report(Lines.SLSBending, "")
            synolorApp.Doc.EndTable()
        End If


        'Fatigue

        If Lines.Fatigue.Count > 0 And synolorApp.Construction.Fatigue.Valid Then

            'Create fatigue report for lines
            synolorApp.Construction.Fatigue.Report(Lines.Fatigue, CurrentNoOfSections)

        End If

    End Sub

#Region "Indata"
    ''' <summary>
    ''' Has no body. Modifierad_SetIndataParam calls it only when Modifierad returns True.
    ''' </summary>
    Public Sub SetIndataParam()


    End Sub

    Public Sub GetIndataParam()

    End Sub

    ''' <summary>
    ''' Always returns False, so the input is never reported as modified.
    ''' </summary>
    Public Function Modifierad() As Boolean
        Modifierad = False
    End Function


    Public Function Modifierad_SetIndataParam() As Boolean
        ' In a single-line If, both statements after Then run together. Because Modifierad returns
        ' False, this always takes the Else branch and returns False without calling
        ' SetIndataParam.
        If Modifierad() Then Call SetIndataParam() : Modifierad_SetIndataParam = True Else Modifierad_SetIndataParam = False
    End Function

#End Region

End Class
