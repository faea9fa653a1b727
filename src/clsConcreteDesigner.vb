''' <summary>One beam or slab model; constructors run before synolorApp is set.</summary>
Public Class clsConcreteDesigner
    Public NoOfSections As New clsHelTal(2, 999, 11)
    Public Length As New clsFlyttal(0.1, 9999.0, "##0.00", 20.0)
    Public omSLSCrackControl As New clsCheckJN
    Public omSLSCrackWidth As New clsCheckJN
    Public omFatigue As New clsCheckJN(False)
    Public omGeometri As New clsCheckJN(False)
    ''' <summary>Edges in use: top bars, bottom bars, stirrups.</summary>
    Public omArmeringOk As New clsCheckJN
    Public omArmeringUk As New clsCheckJN
    Public omBygel As New clsCheckJN

    Public Geometry As New clsGeometry
    Public Tvarsnitt As New clsTvarsnitt
    Public ActualSection As New clsTvarsnitt
    Public DrawReinforcement As New clsDrawReinforcement
    Public CurrentReinforcment As New clsReinforcement

    Public ConcreteMaterial As New clsConcreteMaterial
    Public DimConcreteULS As New clsSectionConcreteULS
    Public DimConcreteSLS As New clsSectionConcreteSLS
    Public ULSBending As New clsULSBending
    Public ULSShear As New clsULSShear
    Public SLSCrackControl As New clsSLSCrackControl
    Public SLSCrackWidth As New clsSLSCrackWidth
    Public Fatigue As New clsFatigue

    Public ForceReduction As New clsForceReduction
    Public Reportstd As New clsReport
    Public Graphics As New clsGraphics
    Public ReadBrigadeFile As New clsReadBrigadeFile
    Public ArmeringsSkiss As New clsArmeringsSkiss
    Public Language As New clsLanguage

    ''' <summary>
    ''' Set only by CheckModifierad: True after a full calculation, False after an incomplete model
    ''' or an exception.
    ''' </summary>
    Private m_bValid As Boolean
    ''' <summary>
    ''' Forces the next CheckModifierad to recalculate. Set after reading a result file or the whole
    ''' input.
    ''' </summary>
    Private m_bDirty As Boolean
    ''' <summary>
    ''' Nothing shows the default hint; otherwise this holds a mode hint or the last error text.
    ''' </summary>
    Private m_szToolTip As String
    ''' <summary>
    ''' Starts at 1000 so the diagram has a scale before the first calculation.
    ''' </summary>
    Private m_fAsBendingMaxmm2 As Single = 1000

    Public Sub New()
        ' Diagrams divide by Lengd before the first recalculation.
        CurrentReinforcment.Lengd = Length.num
    End Sub

    ''' <summary>Result of the last recalculation.</summary>
    Public ReadOnly Property Valid As Boolean
        Get
            Return m_bValid
        End Get
    End Property

    Private Shared Function DefaultToolTip() As String
        If clsfrm.CurrentLanguage = enumLanguage.Sv Then Return "Högerklicka på ett järn, en byglzon eller balken"
        Return "Right-click a bar, a stirrup zone or the beam"
    End Function

    ''' <summary>Mouse hint or the last recalculation error.</summary>
    Public ReadOnly Property ToolTipMsg As String
        Get
            ' The default is built on every read, so it follows the current language.
            If m_szToolTip Is Nothing Then Return DefaultToolTip()
            Return m_szToolTip
        End Get
    End Property

    Public ReadOnly Property AsTop As clsRebar_bas
        Get
            Return DimConcreteULS.AsTop
        End Get
    End Property

    Public ReadOnly Property AsBottom As clsRebar_bas
        Get
            Return DimConcreteULS.AsBottom
        End Get
    End Property

    Public ReadOnly Property ShearBuffer As clsShearBuffer
        Get
            Return CurrentReinforcment.ShearBuffer
        End Get
    End Property

    ''' <summary>Greatest |As| (mm²) of the curves; bending diagram scale.</summary>
    Public ReadOnly Property AsBendingMaxmm2 As Single
        Get
            Return m_fAsBendingMaxmm2
        End Get
    End Property

    ''' <summary>
    ''' A new array is built on every read. ULSShear.Force is not in it, so each loop over
    ''' ForceHolders is followed by a separate call for it.
    ''' </summary>
    Private ReadOnly Property ForceHolders As clsSectionForce_bas()
        Get
            Return {ULSBending.Force, SLSCrackControl.Force, SLSCrackWidth.Force,
                    Fatigue.PermBending, Fatigue.VarBending, Fatigue.CyclicBending,
                    Fatigue.PermShear, Fatigue.VarShear, Fatigue.CyclicShear}
        End Get
    End Property

    ''' <summary>Cover (m) of an edge to the stirrup.</summary>
    Public Function CoverOf(kant As enumKant) As Single
        ' Covers are read from the ULS section. Any edge other than top and bottom, such as ebyg,
        ' gets the stirrup cover.
        With DimConcreteULS.Section
            Select Case kant
                Case enumKant.eok : Return .cTop.num
                Case enumKant.euk : Return .cBottom.num
                Case Else : Return .cStirrup.num
            End Select
        End With
    End Function

#Region "Recalculation"
    Private Function OwnModifierad() As Boolean
        ' Or, rather than OrElse, calls every Modifierad(), so no input's change state is left
        ' unread once an earlier one returns True.
        Return NoOfSections.Modifierad() Or Length.Modifierad() Or omSLSCrackControl.Modifierad() Or omSLSCrackWidth.Modifierad() Or
               omFatigue.Modifierad() Or omGeometri.Modifierad() Or omArmeringOk.Modifierad() Or omArmeringUk.Modifierad() Or omBygel.Modifierad()
    End Function

    ''' <summary>Stores changed input; recalculates on a change or bForce.</summary>
    Public Sub CheckModifierad(bForce As Boolean)
        ' A pending dirty state counts once and is cleared straight away, so it cannot trigger a
        ' second recalculation.
        Dim b As Boolean = bForce Or m_bDirty
        m_bDirty = False
        Dim own As Boolean = OwnModifierad()
        ' The own fields are written to InputParam before the decision to recalculate.
        If own Then SetOwnParam()
        ' Every Modifierad_SetIndataParam runs, because Or does not short-circuit, so each changed
        ' part is stored even when b is already True.
        b = b Or own Or Tvarsnitt.Modifierad_SetIndataParam() Or Geometry.path.Modifierad_SetIndataParam() Or
            CurrentReinforcment.Modifierad_SetIndataParam() Or ForceReduction.Modifierad_SetIndataParam()
        For Each h In ForceHolders
            b = b Or h.Modifierad_SetIndataParam()
        Next
        b = b Or ULSShear.Force.Modifierad_SetIndataParam()
        b = b Or ConcreteMaterial.Modifierad_SetIndataParam() Or DimConcreteULS.Modifierad_SetIndataParam() Or DimConcreteSLS.Modifierad_SetIndataParam() Or
            SLSCrackControl.Modifierad_SetIndataParam() Or
            SLSCrackWidth.Modifierad_SetIndataParam() Or Fatigue.Modifierad_SetIndataParam() Or
            Reportstd.Modifierad_SetIndataParam() Or Graphics.Modifierad_SetIndataParam()
        ' Nothing changed: results, tooltip and diagram mode are left as they are.
        If Not b Then Exit Sub
        Try
            ' Rebuild sizes the lines, geometry and force holders; only after that are the ULS
            ' bending forces checked.
            If Rebuild() AndAlso ULSBending.Force.Valid() Then
                ' Bending runs first. The diagram scale is computed last because it reads the As
                ' curves stored by the calculations above.
                ULSBending.Calc()
                ULSShear.Calc()
                SLSCrackWidth.Calc()
                SLSCrackControl.Calc()
                Fatigue.Calc()
                m_fAsBendingMaxmm2 = ComputeAsBendingMaxmm2()
                m_bValid = True
                m_szToolTip = Nothing
            Else
                ' Incomplete model: the hint asks for basic data and section forces.
                m_bValid = False
                m_szToolTip = If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Ofullständig modell: ange grunddata och snittkrafter", "Incomplete model: enter basic data and section forces")
            End If
        Catch ex As Exception
            ' Any exception from a calculation leaves the model invalid and shows its message as
            ' the tooltip.
            m_bValid = False
            m_szToolTip = ex.Message
        End Try
        ' Reached after every attempted recalculation, whether it succeeded or not.
        Graphics.Diagram = enumGraphics.ePaintMain_std
    End Sub

    Private Function Rebuild() As Boolean
        Dim N As Integer, L As Single
        ' A loaded result file decides the number of sections and the length; otherwise the own
        ' input fields do.
        Dim bXml As Boolean = ReadBrigadeFile.Input IsNot Nothing
        If bXml Then
            Dim inp = ReadBrigadeFile.Input
            If inp.Lines.Length = 0 Then Return False
            ' N is taken from the first line, and L is the largest section coordinate over all
            ' lines; e.g. sections at 0, 4.5 and 9.0 m give L = 9.0.
            N = inp.Lines(0).Sections.Length
            For Each ln In inp.Lines
                For Each sec In ln.Sections
                    L = Math.Max(L, sec.Scrd)
                Next
            Next
            NoOfSections.num = N : NoOfSections.Modifierad()
            Length.num = L : Length.Modifierad()
        Else
            N = NoOfSections.num
            L = Length.num
            ' Manual input has a single line.
            clsLines.Init({"Line 1"})
        End If
        ' At least two sections and a positive length are needed; e.g. an empty section list gives
        ' N = 0 and fails here.
        If N < 2 Or L <= 0 Then Return False

        Dim one As New List(Of Integer) From {0}
        Dim none As New List(Of Integer)
        ' SLS lines are filled when either SLS check is on, and fatigue lines only when fatigue is
        ' on; otherwise they get empty lists.
        Dim bSLS As Boolean = omSLSCrackControl.Value Or omSLSCrackWidth.Value
        If bXml Then
            CurrentReinforcment.Lines.Fill(ReadBrigadeFile.HasULSBending, ReadBrigadeFile.HasULSShear,
                                           If(bSLS, ReadBrigadeFile.HasSLS, none), If(omFatigue.Value, ReadBrigadeFile.HasFatigue, none))
        Else
            CurrentReinforcment.Lines.Fill(one, one, If(bSLS, one, none), If(omFatigue.Value, one, none))
        End If
        ' The path must know the current line before Build runs.
        Geometry.path.Line = CurrentReinforcment.Lines.current
        Geometry.path.Build(N, L, omGeometri.Value, Tvarsnitt, ReadBrigadeFile)

        ' Only manual input sizes the force tables here; with a result file the holders are left
        ' as they are.
        If Not bXml Then
            For Each h In ForceHolders
                h.SetAndGetIndataParam = True
                ' An invalid holder is reset to N sections, and a shorter one is extended to N. A
                ' holder with more than N sections is not shortened.
                If Not h.Valid() Then
                    h.initialize(N)
                ElseIf h.Count(0) < N Then
                    h.Add(N)
                End If
            Next
            With ULSShear.Force
                .SetAndGetIndataParam = True
                If Not .Valid() Then
                    .initialize(N)
                ElseIf .count(0) < N Then
                    .Add(N)
                End If
            End With
        End If
        ' Force reduction is matched to the freshly built path, and its index is updated.
        ForceReduction.Synchronize(Geometry.path)
        ForceReduction.UpdateIndex()
        ' Lengd and NoOfSections are set last; ComputeAsBendingMaxmm2 reads NoOfSections from
        ' here.
        CurrentReinforcment.Lengd = L
        CurrentReinforcment.NoOfSections = N
        Return True
    End Function

    Private Shared Sub MaxAbs(ByRef m As Single, Y As List(Of Single))
        For Each v In Y
            ' NaN and infinite values are skipped so one bad point cannot distort the scale. m
            ' only grows.
            If Not Single.IsNaN(v) AndAlso Not Single.IsInfinity(v) Then m = Math.Max(m, Math.Abs(v))
        Next
    End Sub

    ''' <summary>
    ''' Refreshes the scale without a full recalculation.
    ''' </summary>
    Friend Sub UpdateAsBendingMaxmm2()
        m_fAsBendingMaxmm2 = ComputeAsBendingMaxmm2()
    End Sub

    Private Function ComputeAsBendingMaxmm2() As Single
        Dim m As Single = 0
        Dim N As Integer = CurrentReinforcment.NoOfSections
        Dim lines As clsLines = CurrentReinforcment.Lines
        ' Both faces are scanned. Top values are positive and bottom values negative, so the
        ' absolute value is used to compare them.
        For Each e In {enumEnvelope.min, enumEnvelope.max}
            Dim X As New List(Of Single), Y As New List(Of Single)
            ' Y collects the required ULS As per line, the AlCurve points, the max over the ULS
            ' lines, the SLS As per line and the provided curves of the current line; only Y is
            ' used.
            For Each l In lines.ULSBending
                ULSBending.AsCalc.Asmm2(e, l, N, X, Y)
                ULSBending.AlCurve(e, l, X, Y)
            Next
            If lines.ULSBending.Count > 0 Then ULSBending.AsCalc.MaxAsmm2(e, lines.ULSBending, N, X, Y)
            For Each l In lines.SLSBending
                SLSCrackWidth.AsCalc.Asmm2(e, l, N, X, Y)
            Next
            CurrentReinforcment.AsBending.CurveAsmm2(lines.current, e, X, Y)
            CurrentReinforcment.AsBending.CurveAsomm2(lines.current, e, X, Y)
            MaxAbs(m, Y)
        Next
        ' With no positive value, e.g. before any result exists, the scale falls back to 1000 mm².
        If m <= 0 Then m = 1000
        Return m
    End Function
#End Region

#Region "Mouse"
    ''' <summary>Text for the object under the mouse; sets ToolTipMsg.</summary>
    Public Function MouseMove(xs As Single, ys As Single, drawObjects As List(Of clsDrawObject)) As String
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        ' Objects are tested from last to first, so the one added last wins where objects overlap.
        For i = drawObjects.Count - 1 To 0 Step -1
            Dim dr As clsDrawObject = drawObjects(i)
            ' The mouse position is taken relative to the object's origin, then mapped into the
            ' object's own coordinates when it is transformed.
            Dim x As Integer = CInt(xs - dr.lxstart)
            Dim z As Integer = CInt(ys - dr.lzstart)
            If dr.bTransform Then dr.TrnKrd.lTrnKrdGL(x, z)
            If dr.Klickad(x, z) Then
                If dr.bArmJarn Then
                    m_szToolTip = If(sv, "Högerklicka: ändra järnet", "Right-click: edit bar")
                    Return CurrentReinforcment.AsBending.BendingList.Desc(dr.Id)
                ElseIf dr.bBygel Then
                    m_szToolTip = If(sv, "Högerklicka: ändra byglarna", "Right-click: edit stirrups")
                    ' The stirrup zone under the mouse is loaded into the buffer's fields before
                    ' its text is read.
                    CurrentReinforcment.AsShear.Data.Load(dr.Id)
                    Return CurrentReinforcment.AsShear.Data(dr.Id)
                ElseIf dr.bGeometri Then
                    m_szToolTip = If(sv, "Högerklicka: visa tvärsnittet", "Right-click: show the cross-section")
                    ' A zero or negative scale would give no usable x, so no text is returned.
                    If Graphics.XYScaleMain <= 0 Then Return ""
                    ' Pixels divided by pixels per metre; e.g. x = 250 at scale 50 gives "x = 5.00
                    ' m".
                    Return "x = " & (x / Graphics.XYScaleMain).ToString("0.00") & " m"
                Else
                    ' Any other hit is treated as a fatigue marker. Its Id is shown as a 1-based
                    ' pair, e.g. Id 3 gives (4-5).
                    m_szToolTip = Nothing
                    Return If(sv, "Utmattning ej OK", "Fatigue not OK") & " (" & (dr.Id + 1) & "-" & (dr.Id + 2) & ")"
                End If
            End If
        Next
        ' Nothing hit: an error message stays visible while the model is invalid.
        If m_bValid Then m_szToolTip = Nothing
        Return ""
    End Function

    ''' <summary>Section nearest x (pixels) into ActualSection and its bars.</summary>
    Public Sub GenereraTvarsnittVisa(x As Integer)
        Dim scale As Single = Graphics.XYScaleMain
        ' Pixels are converted to metres and clamped to the beam length; a zero scale maps every
        ' click to 0.
        Dim xkrd As Single = If(scale > 0, x / scale, 0)
        xkrd = Math.Max(0, Math.Min(CurrentReinforcment.Lengd, xkrd))
        Dim line As Integer = CurrentReinforcment.Lines.current
        Dim best As Integer = 0
        ' Picks the nearest section by coordinate, and ties keep the lower index. Example: with
        ' sections at 0, 2 and 4 m, x = 2.9 picks the one at 2 m.
        For s = 1 To CurrentReinforcment.NoOfSections - 1
            If Math.Abs(Geometry.path.GetScrd(line, s) - xkrd) < Math.Abs(Geometry.path.GetScrd(line, best) - xkrd) Then best = s
        Next
        ActualSection.CopyFrom(Geometry.path.Record(line, best))
        ' DrawStirrups draws at the clicked x, not at the nearest section.
        CurrentReinforcment.AsShear.KlickadX = xkrd
        DrawReinforcement.Bars.Clear()
        Dim bBalk As Boolean = Geometry.path.omBalk
        ' Without stirrups, the bars are not moved in by a stirrup diameter.
        Dim fiw As Single = If(omBygel.Value, DimConcreteULS.Stirrup.fi, 0)
        Dim h As Single = ActualSection.h.num
        Dim bw As Single = ActualSection.bw.num
        For Each kant In {enumKant.eok, enumKant.euk}
            ' Bars per layer come from the section settings and can differ between top and bottom.
            Dim nLayer As Integer = If(kant = enumKant.eok, DimConcreteULS.Section.nPerLayerTop.num, DimConcreteULS.Section.nPerLayerBottom.num)
            Dim layers As New List(Of Integer)
            Dim fi As Single = 0
            With CurrentReinforcment.AsBending.BendingList
                For i = 0 To .Count - 1
                    Dim bar = .Bar(i)
                    ' Only bars of this face whose range covers x are used, with a 1 mm tolerance
                    ' at each end.
                    If bar.Kant <> kant OrElse xkrd < bar.xBeg - 0.001 OrElse xkrd > bar.xEnd + 0.001 Then Continue For
                    ' All bars of the face are drawn with the largest diameter found.
                    fi = Math.Max(fi, bar.Diam)
                    If bBalk Then
                        Dim n As Integer = bar.Antal
                        ' Beam: each group fills the open layer up to nLayer, then starts a new
                        ' one. Example: nLayer = 4 and two groups of 3 give layers of 4 and 2.
                        While n > 0
                            If layers.Count = 0 OrElse layers(layers.Count - 1) >= nLayer Then layers.Add(0)
                            Dim k As Integer = Math.Min(n, Math.Max(1, nLayer) - layers(layers.Count - 1))
                            If k <= 0 Then k = n
                            layers(layers.Count - 1) += k
                            n -= k
                        End While
                    ElseIf bar.Antal > 0 Then
                        ' Slab: the number of bars across the width comes from the spacing, with
                        ' at least one; e.g. bw = 1.2 and a spacing of 250 mm give Floor(4.8) = 4
                        ' bars, in one layer per group.
                        layers.Add(Math.Max(1, CInt(Math.Floor(bw / (bar.Antal / 1000.0F)))))
                    End If
                Next
            End With
            ' Layer pitch is one diameter plus a clear gap of one diameter or 20 mm, whichever is
            ' larger; fi = 0.016 gives 0.036.
            Dim gap As Single = fi + Math.Max(fi, 0.02F)
            Dim side As Single = CoverOf(enumKant.ebyg) + fiw + fi / 2
            ' Width between the outer bar centres, never negative.
            Dim avail As Single = Math.Max(0, bw - 2 * side)
            For j = 0 To layers.Count - 1
                ' Top layers step down from the top face, and bottom layers step up from the
                ' bottom face.
                Dim z As Single = If(kant = enumKant.eok, CoverOf(enumKant.eok) + fiw + fi / 2 + j * gap, h - CoverOf(enumKant.euk) - fiw - fi / 2 - j * gap)
                Dim n As Integer = layers(j)
                For k = 0 To n - 1
                    ' Bars are spread evenly across avail; a single bar sits on the centre line.
                    Dim xb As Single = If(n = 1, 0, -avail / 2 + k * avail / (n - 1))
                    DrawReinforcement.Bars.Add(New TypeBar With {.xkrd = xb, .zkrd = z, .fi = fi})
                Next
            Next
        Next
    End Sub
#End Region

#Region "Files"
    ''' <summary>Reads a result file (XML).</summary>
    Public Function ReadSectionForceFile(szFileName As String) As Boolean
        ' Set before reading, so the next CheckModifierad recalculates whether or not the read
        ' succeeds.
        m_bDirty = True
        Return ReadBrigadeFile.ReadSectionForceFile(Me, szFileName)
    End Function

    Public Sub SaveBrigadeFile(bSaveAs As Boolean)
        ReadBrigadeFile.SaveBrigadeFile(Me, bSaveAs)
    End Sub

    ''' <summary>Writes the sketch to a temp DXF file and opens it.</summary>
    Public Sub ShowDxf()
        ' Nothing is written for an invalid model.
        If Not Valid Then Exit Sub
        ' A fixed name in the temp folder, overwritten on each call.
        Dim szPath As String = Path.Combine(Path.GetTempPath(), "synolor.dxf")
        Try
            ArmeringsSkiss.FilePath = szPath
            ArmeringsSkiss.Draw()
            ArmeringsSkiss.writefile()
        Catch ex As Exception
            ' A failure while drawing or writing is shown, and nothing is opened.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        Try
            ' Opens the file through the shell with the program registered for it; if that fails,
            ' the path is shown instead.
            Process.Start(New ProcessStartInfo(szPath) With {.UseShellExecute = True})
        Catch
            MsgBox(If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Skissen är skriven till " & szPath & " (inget program för DXF-filer hittades).",
                      "The sketch was written to " & szPath & " (no program for DXF files was found)."), MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>Recalculates if pending, then writes the report.</summary>
    Public Sub WriteReport()
        ' Recalculates first so the report matches the current input.
        CheckModifierad(False)
        Reportstd.UtResConDes(CurrentReinforcment.Lines, CurrentReinforcment.NoOfSections, ConcreteMaterial, DimConcreteULS, DimConcreteSLS)
    End Sub
#End Region

#Region "Input file"
    Private Function Flags() As Tuple(Of enumInPar, Integer, clsCheckJN)()
        ' One table serves both SetOwnParam and GetOwnParam, so both use the same parameter and
        ' index for each flag. The three edge flags share one parameter and are told apart by the
        ' edge value.
        Return {Tuple.Create(enumInPar.eGrunddata_omSLSCrackControl, 0, omSLSCrackControl), Tuple.Create(enumInPar.eGrunddata_omSLSCrackWidth, 0, omSLSCrackWidth),
                Tuple.Create(enumInPar.eGrunddata_omFatigue, 0, omFatigue), Tuple.Create(enumInPar.eGrunddata_omGeometri, 0, omGeometri),
                Tuple.Create(enumInPar.eArmering_Kant_omAnvand, CInt(enumKant.eok), omArmeringOk), Tuple.Create(enumInPar.eArmering_Kant_omAnvand, CInt(enumKant.euk), omArmeringUk),
                Tuple.Create(enumInPar.eArmering_Kant_omAnvand, CInt(enumKant.ebyg), omBygel)}
    End Function

    Private Sub SetOwnParam()
        With synolorApp.InputParam
            .SetIndataParamInteger(enumInPar.eGrunddata_AntalSnitt, NoOfSections.num, 0, 0)
            .SetIndataParamSingle(enumInPar.eGrunddata_Lengd, Length.num, 0, 0)
            For Each f In Flags()
                .SetIndataParamText(f.Item1, f.Item3.ValueJN, f.Item2, 0)
            Next
        End With
    End Sub

    Private Sub GetOwnParam()
        With synolorApp.InputParam
            ' Only defined parameters overwrite a field; missing ones keep the current value.
            If .GetOmIndataDefinierat(enumInPar.eGrunddata_AntalSnitt, 0, 0) Then NoOfSections.num = .GetIndataParamInteger(enumInPar.eGrunddata_AntalSnitt, 0, 0)
            If .GetOmIndataDefinierat(enumInPar.eGrunddata_Lengd, 0, 0) Then Length.num = .GetIndataParamSingle(enumInPar.eGrunddata_Lengd, 0, 0)
            For Each f In Flags()
                If .GetOmIndataDefinierat(f.Item1, f.Item2, 0) Then f.Item3.ValueJN = .GetIndataParamText(f.Item1, f.Item2, 0)
            Next
        End With
    End Sub

    ''' <summary>Reads the model from InputParam and its result file.</summary>
    Public Sub GetIndataParam()
        ' Own parameters are read first, and ReadBrigadeFile reads last, after all other parts are
        ' loaded.
        GetOwnParam()
        Tvarsnitt.GetIndataParam()
        Geometry.path.GetIndataParam()
        CurrentReinforcment.GetIndataParam()
        ForceReduction.GetIndataParam()
        For Each h In ForceHolders
            h.GetIndataParam()
        Next
        ULSShear.Force.GetIndataParam()
        ConcreteMaterial.GetIndataParam()
        DimConcreteULS.GetIndataParam()
        DimConcreteSLS.GetIndataParam()
        SLSCrackControl.GetIndataParam()
        SLSCrackWidth.GetIndataParam()
        Fatigue.GetIndataParam()
        ReadBrigadeFile.GetIndataParam(Me)
        ' Forces a recalculation at the next CheckModifierad.
        m_bDirty = True
    End Sub

    ''' <summary>Writes the model to InputParam.</summary>
    Public Sub SetIndataParam()
        ' Same order as GetIndataParam, but without the result file.
        SetOwnParam()
        Tvarsnitt.SetIndataParam()
        Geometry.path.SetIndataParam()
        CurrentReinforcment.SetIndataParam()
        ForceReduction.SetIndataParam()
        For Each h In ForceHolders
            h.SetIndataParam()
        Next
        ULSShear.Force.SetIndataParam()
        ConcreteMaterial.SetIndataParam()
        DimConcreteULS.SetIndataParam()
        DimConcreteSLS.SetIndataParam()
        SLSCrackControl.SetIndataParam()
        SLSCrackWidth.SetIndataParam()
        Fatigue.SetIndataParam()
    End Sub
#End Region
End Class
