Public Class clsSectionForce_bas
    ''' <summary>
    ''' Edit fields for the current section. Save reads their num values and Load(iSection) writes
    ''' them, at the undivided (×1000) size. The constructor limits each to ±max_kraft.
    ''' </summary>
    Public NEdmin As clsFlyttal = New clsFlyttal
    Public MEdmin As clsFlyttal = New clsFlyttal
    Public VEdmin As clsFlyttal = New clsFlyttal
    Public NEdmax As clsFlyttal = New clsFlyttal
    Public MEdmax As clsFlyttal = New clsFlyttal
    Public VEdmax As clsFlyttal = New clsFlyttal
    Public Property Line As Integer
    Public Property Section As Integer
    Public Property Type As enumSectionForceType = enumSectionForceType.ULSBending
    Public Property Vernr As Integer
    Protected Property AntalModifierad As Boolean
    ''' <summary>
    ''' Gates only SetIndataParam; GetIndataParam reads input parameters regardless of this flag.
    ''' </summary>
    Public Property SetAndGetIndataParam As Boolean
    ''' <summary>
    ''' Shared by all instances. When True, AddMax also keeps every raw row for MdCurveAll.
    ''' GetSettings and SetSettings tie it to My.Settings.
    ''' </summary>
    Public Shared Property StoreEnvelopes As Boolean = False
    ''' <summary>
    ''' Reset to zero only by init.
    ''' </summary>
    Private m_iOldVerNrMin As Short
    Private m_iOldVerNrMax As Short
    ''' <summary>
    ''' Six input parameter ids filled by InitRead: NEd, MEd and VEd for the min values, then the
    ''' same three for the max values. SetIndataParam and GetIndataParam address them by position 0
    ''' to 5.
    ''' </summary>
    Private enumInParList As List(Of enumInPar) = New List(Of enumInPar)
    ''' <summary>
    ''' Stored values are the edit-field values divided by 1000 (see Convert2MN), except the rows in
    ''' SectionForceListAll, which AddMax keeps undivided.
    ''' </summary>
    Public Structure structSectionForce_NMV
        Dim NEdmin As Single
        Dim MEdmin As Single
        Dim VEdmin As Single
        Dim NEdmax As Single
        Dim MEdmax As Single
        Dim VEdmax As Single
    End Structure
    Public Structure structkeySectionForce
        Public Line As Integer
        Public Section As Integer
    End Structure
    ''' <summary>
    ''' Key for one raw result row of AddMax's ForceList, identified by its position in that list.
    ''' </summary>
    Public Structure structkeySectionForceAll
        Public Line As Integer
        Public Section As Integer
        Public row As Integer
    End Structure
    ''' <summary>
    ''' Scratch values reused by many methods; every Load, Save, AddMax or MEd call overwrites them,
    ''' and initialize and Add pass the key left here on to SetCount.
    ''' </summary>
    Protected SectionForce As structSectionForce_NMV
    Protected keySectionForce As structkeySectionForce
    Protected keySectionForceall As structkeySectionForceAll
    Private SectionForceList As Dictionary(Of structkeySectionForce, structSectionForce_NMV) = New Dictionary(Of structkeySectionForce, structSectionForce_NMV)
    Private SectionForceListAll As Dictionary(Of structkeySectionForceAll, structSectionForce_NMV) = New Dictionary(Of structkeySectionForceAll, structSectionForce_NMV)
    ''' <summary>
    ''' Maps a line number to the Section of the latest key passed to SetCount for that line, which
    ''' is not necessarily the highest section; Count adds one to it.
    ''' </summary>
    Private CountList As Dictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)

    Public Sub New(e As enumSectionForceType)
        Me.Type = e

        Me.NEdmin.MinTal = -max_kraft
        Me.NEdmin.MaxTal = max_kraft
        Me.NEdmin.FormatTal = "######0.0"
        Me.MEdmin.MinTal = -max_kraft
        Me.MEdmin.MaxTal = max_kraft
        Me.MEdmin.FormatTal = "######0.0"
        Me.VEdmin.MinTal = -max_kraft
        Me.VEdmin.MaxTal = max_kraft
        Me.VEdmin.FormatTal = "######0.0"
        Me.NEdmax.MinTal = -max_kraft
        Me.NEdmax.MaxTal = max_kraft
        Me.NEdmax.FormatTal = "######0.0"
        Me.MEdmax.MinTal = -max_kraft
        Me.MEdmax.MaxTal = max_kraft
        Me.MEdmax.FormatTal = "######0.0"
        Me.VEdmax.MinTal = -max_kraft
        Me.VEdmax.MaxTal = max_kraft
        Me.VEdmax.FormatTal = "######0.0"
        Me.AntalModifierad = True
        ' The result is discarded; because Modifierad is Overridable, a derived override runs here
        ' before the derived constructor body.
        Me.Modifierad()
        ' InitRead must run after Type is set, since it picks the parameter ids by Type.
        Me.InitRead()
    End Sub
    ''' <summary>
    ''' Resets only the edit fields and version numbers; the stored dictionaries are left untouched.
    ''' </summary>
    Public Sub init()
        Me.NEdmin.num = 0.0F
        Me.MEdmin.num = 0.0F
        Me.VEdmin.num = 0.0F
        Me.NEdmax.num = 0.0F
        Me.MEdmax.num = 0.0F
        Me.VEdmax.num = 0.0F
        Me.m_iOldVerNrMin = 0
        Me.m_iOldVerNrMax = 0
    End Sub
    Private Sub InitRead()
        ' Types without a case here, such as the Class* types that Desc names, leave the list
        ' empty, while SetIndataParam and GetIndataParam index positions 0 to 5.
        Select Case Type
            Case enumSectionForceType.ULSBending
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Ned_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Med_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Ved_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Ned_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Med_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_ULS_Idx_Ved_Uk)
            Case enumSectionForceType.SLSCrackControl
                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_NEd_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_Med_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_VEd_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_NEd_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_MEd_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_K_Idx_VEd_Uk)
            Case enumSectionForceType.SLSCrackWidth
                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_NEd_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_MEd_Ok)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_VEd_ok)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_NEd_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_MEd_Uk)
                enumInParList.Add(enumInPar.eSnittkraft_SLS_QP_Idx_VEd_Uk)
            Case enumSectionForceType.FatPermBend
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_VEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermBend_Idx_VEd_UK)
            Case enumSectionForceType.FatPermShear
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_VEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_PermShear_Idx_VEd_UK)
            Case enumSectionForceType.FatVarBend
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_VEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarBend_Idx_VEd_UK)
            Case enumSectionForceType.FatVarShear
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_VEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_VarShear_Idx_VEd_UK)
            Case enumSectionForceType.FatCyclicBend
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_VEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicBend_Idx_VEd_UK)
            Case enumSectionForceType.FatCyclicShear
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_NEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_MEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_VEd_OK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_NEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_MEd_UK)
                enumInParList.Add(enumInPar.eSnittkraft_Fat_CyclicShear_Idx_VEd_UK)
        End Select
    End Sub

    Public Sub initialize(NoOfSections As Integer)
        SectionForceList.Clear()
        CountList.Clear()
        For i = 0 To NoOfSections - 1
            ' Only MEdmax is set; the other five values are zero.
            Me.SectionForce = New structSectionForce_NMV With {.MEdmax = 0.1F}
            Me.keySectionForce.Line = 0
            Me.keySectionForce.Section = i
            SectionForceList.Add(Me.keySectionForce, Me.SectionForce)
        Next
        ' keySectionForce now holds the last section added, NoOfSections - 1, so Count(0) becomes
        ' NoOfSections. With NoOfSections of zero the loop does not run, and the key left by an
        ' earlier call is recorded instead.
        SetCount(keySectionForce)
    End Sub
    Public Sub Add(NoOfSections As Integer)
        For i = Me.Count(0) To NoOfSections - 1
            Me.SectionForce = New structSectionForce_NMV With {.MEdmax = 0.1F}
            Me.keySectionForce.Line = 0
            Me.keySectionForce.Section = i
            SectionForceList.Add(Me.keySectionForce, Me.SectionForce)
        Next
        ' Count(0) still returns the old value here, so the test is true exactly when the loop
        ' added sections; SetCount then records NoOfSections - 1.
        If NoOfSections > Me.Count(0) Then SetCount(keySectionForce)
    End Sub
    Public Function Desc() As String
        Select Case Me.Type
            Case enumSectionForceType.ULSBending : Return "ULS Bending"
            Case enumSectionForceType.SLSCrackControl : Return "SLS Crack Control"
            Case enumSectionForceType.SLSCrackWidth : Return "SLS Crack Width"
            Case enumSectionForceType.ClassABend : Return "ClassABend"
            Case enumSectionForceType.ClassDABend : Return "ClassDABend"
            Case enumSectionForceType.ClassBBend : Return "ClassBBend"
            Case enumSectionForceType.ClassDBBend : Return "ClassDBBend"
            Case enumSectionForceType.FatPermBend : Return "Fatigue Permanent Bending"
            Case enumSectionForceType.FatPermShear : Return "Fatigue Permanent Shear"
            Case enumSectionForceType.FatVarBend : Return "Fatigue variable Bending"
            Case enumSectionForceType.FatVarShear : Return "Fatigue variable Shear"
            Case enumSectionForceType.FatCyclicBend : Return "Fatigue cyclic Bendning"
            Case enumSectionForceType.FatCyclicShear : Return "Fatigue cyclic Shear"
            Case Else : Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Or does not short-circuit, so all six fields are queried on every call.
    ''' </summary>
    Public Overridable Function Modifierad() As Boolean
        Return MEdmin.Modifierad() Or
               NEdmin.Modifierad() Or
               VEdmin.Modifierad() Or
               MEdmax.Modifierad() Or
               NEdmax.Modifierad() Or
               VEdmax.Modifierad()
    End Function
    ''' <summary>
    ''' Pushes values to the input parameters only when some edit field reports a change;
    ''' SetIndataParam's own flag still applies.
    ''' </summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        Dim b As Boolean = Modifierad()
        If b Then
            SetIndataParam()
        End If
        Return b
    End Function
    Public Overridable Sub SetIndataParam()
        If SetAndGetIndataParam Then
            Dim iSection = 0
            ' Sections are numbered by enumeration position, not by the key, so entries of every
            ' line go into one running sequence. The ×1000 undoes the stored division.
            For Each s In SectionForceList
                synolorApp.InputParam.SetIndataParamSingle(enumInParList(0), s.Value.NEdmin * 1000, iSection, 0)
                synolorApp.InputParam.SetIndataParamSingle(enumInParList(1), s.Value.MEdmin * 1000, iSection, 0)
                synolorApp.InputParam.SetIndataParamSingle(enumInParList(2), s.Value.VEdmin * 1000, iSection, 0)
                synolorApp.InputParam.SetIndataParamSingle(enumInParList(3), s.Value.NEdmax * 1000, iSection, 0)
                synolorApp.InputParam.SetIndataParamSingle(enumInParList(4), s.Value.MEdmax * 1000, iSection, 0)
                synolorApp.InputParam.SetIndataParamSingle(enumInParList(5), s.Value.VEdmax * 1000, iSection, 0)
                iSection += 1
            Next
        End If
    End Sub
    Public Overridable Sub GetIndataParam()
        Dim iSection = 0
        Dim bGet = False
        SectionForceList.Clear()
        CountList.Clear()
        Do While (synolorApp.InputParam.GetOmIndataDefinierat(enumInParList(0), iSection, 0))
            Me.SectionForce.NEdmin = synolorApp.InputParam.GetIndataParamSingle(enumInParList(0), iSection, 0) / 1000
            Me.SectionForce.MEdmin = synolorApp.InputParam.GetIndataParamSingle(enumInParList(1), iSection, 0) / 1000
            Me.SectionForce.VEdmin = synolorApp.InputParam.GetIndataParamSingle(enumInParList(2), iSection, 0) / 1000
            Me.SectionForce.NEdmax = synolorApp.InputParam.GetIndataParamSingle(enumInParList(3), iSection, 0) / 1000
            Me.SectionForce.MEdmax = synolorApp.InputParam.GetIndataParamSingle(enumInParList(4), iSection, 0) / 1000
            Me.SectionForce.VEdmax = synolorApp.InputParam.GetIndataParamSingle(enumInParList(5), iSection, 0) / 1000
            Me.keySectionForce.Line = 0
            Me.keySectionForce.Section = iSection
            SectionForceList.Add(Me.keySectionForce, Me.SectionForce)
            iSection += 1
            bGet = True
        Loop
        ' If nothing was read, CountList stays empty, so Valid returns False and Count returns 0.
        If bGet = True Then
            SetCount(keySectionForce)
        End If
    End Sub
    Public Sub Clear()
        SectionForceList.Clear()
        SectionForceListAll.Clear()
        CountList.Clear()
    End Sub
    ''' <summary>
    ''' Reduces ForceList to one stored envelope for (Line, Section). The max triple comes from the
    ''' row with the largest MEdmax and the min triple from the row with the smallest MEdmin, so NEd
    ''' and VEd follow the governing moment rather than their own extremes.
    ''' </summary>
    Public Sub AddMax(ByRef Line As Integer, ByRef Section As Integer, ByRef ForceList As List(Of structSectionForce_NMV))
        Dim key As structkeySectionForce = New structkeySectionForce
        key.Line = Line
        key.Section = Section
        Dim bStart = True
        For Each force In ForceList
            If bStart Then
                Me.SectionForce.NEdmax = force.NEdmax
                Me.SectionForce.MEdmax = force.MEdmax
                Me.SectionForce.VEdmax = force.VEdmax
                Me.SectionForce.NEdmin = force.NEdmin
                Me.SectionForce.MEdmin = force.MEdmin
                Me.SectionForce.VEdmin = force.VEdmin
            Else
                ' The strict comparison keeps the earlier row on ties. Example: MEdmax rows 5, 8,
                ' 8 pick row 1, and MEdmin rows -2, -6, -1 also pick row 1.
                If force.MEdmax > Me.SectionForce.MEdmax Then
                    Me.SectionForce.NEdmax = force.NEdmax
                    Me.SectionForce.MEdmax = force.MEdmax
                    Me.SectionForce.VEdmax = force.VEdmax
                End If
                If force.MEdmin < Me.SectionForce.MEdmin Then
                    Me.SectionForce.NEdmin = force.NEdmin
                    Me.SectionForce.MEdmin = force.MEdmin
                    Me.SectionForce.VEdmin = force.VEdmin
                End If
            End If
            bStart = False
        Next
        ' With an empty ForceList nothing is copied, so whatever SectionForce held before is
        ' divided and stored.
        Convert2MN()
        ' Add throws ArgumentException if this key already exists.
        SectionForceList.Add(key, Me.SectionForce)
        ' The line's count follows this section, so sections must arrive in ascending order for
        ' Count to cover all of them.
        SetCount(key)

        ' Rows are kept undivided under (Line, Section, row index); a repeated key throws as
        ' above.
        If StoreEnvelopes = True Then
            With keySectionForceall
                .Line = Line
                .Section = Section
                Dim row As Integer = 0
                For Each force In ForceList
                    keySectionForceall.row = row
                    SectionForceListAll.Add(keySectionForceall, force)
                    row += 1
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' A missing key gives an all-zero result, since TryGetValue leaves the default structure.
    ''' Example: a stored MEdmax of 0.0123456 becomes 12.3456 after ×1000 and is returned as 12.35
    ''' after rounding to two decimals (Math.Round rounds half to even by default).
    ''' </summary>
    Public Function GetForce(ByRef Line As Integer, ByRef Section As Integer) As structSectionForce_NMV
        Dim key As structkeySectionForce = New structkeySectionForce
        key.Line = Line
        key.Section = Section
        Dim force As structSectionForce_NMV = New structSectionForce_NMV
        SectionForceList.TryGetValue(key, force)
        force.NEdmin = CSng(Math.Round(force.NEdmin * 1000, 2))
        force.MEdmin = CSng(Math.Round(force.MEdmin * 1000, 2))
        force.VEdmin = CSng(Math.Round(force.VEdmin * 1000, 2))
        force.NEdmax = CSng(Math.Round(force.NEdmax * 1000, 2))
        force.MEdmax = CSng(Math.Round(force.MEdmax * 1000, 2))
        force.VEdmax = CSng(Math.Round(force.VEdmax * 1000, 2))
        Return force
    End Function
    ''' <summary>
    ''' Stores the six edit values, divided by 1000, under (Me.Line, Me.Section), or under iSection
    ''' when any value other than -1 is passed.
    ''' </summary>
    Public Sub Save(Optional iSection As Integer = -1)
        Me.SectionForce.NEdmin = Me.NEdmin.num
        Me.SectionForce.MEdmin = Me.MEdmin.num
        Me.SectionForce.VEdmin = Me.VEdmin.num
        Me.SectionForce.NEdmax = Me.NEdmax.num
        Me.SectionForce.MEdmax = Me.MEdmax.num
        Me.SectionForce.VEdmax = Me.VEdmax.num
        Convert2MN()
        Me.keySectionForce.Line = Me.Line
        If iSection = -1 Then
            Me.keySectionForce.Section = Me.Section
        Else
            Me.keySectionForce.Section = iSection
        End If
        ' An existing entry is overwritten and the count is left alone. A new entry sets the
        ' line's count to this section, so saving a new section 2 after section 5 makes Count
        ' return 3.
        If SectionForceList.ContainsKey(keySectionForce) Then
            SectionForceList(keySectionForce) = SectionForce
        Else
            SectionForceList.Add(Me.keySectionForce, Me.SectionForce)
            SetCount(keySectionForce)
        End If
    End Sub
    Private Sub SetCount(ByVal keySectionForce As structkeySectionForce)
        If CountList.ContainsKey(keySectionForce.Line) Then
            CountList(keySectionForce.Line) = keySectionForce.Section
        Else
            CountList.Add(keySectionForce.Line, keySectionForce.Section)
        End If
    End Sub
    ''' <summary>
    ''' Returns 0 only when no line at all is counted; a line missing from a non-empty CountList
    ''' throws KeyNotFoundException.
    ''' </summary>
    Public Function Count(ByVal line As Integer) As Integer
        If CountList.Count = 0 Then
            Return 0
        Else
            Return CountList.Item(line) + 1
        End If
    End Function
    ''' <summary>
    ''' Returns the largest recorded section over all lines plus one; with CountList empty it
    ''' returns 1, unlike Count.
    ''' </summary>
    Public Function MaxCount() As Integer
        Dim cntDic As Integer
        For Each kvp As KeyValuePair(Of Integer, Integer) In CountList
            cntDic = Math.Max(kvp.Value, cntDic)
        Next
        cntDic += 1
        Return cntDic
    End Function
    Public Function Valid() As Boolean
        Return CountList.Count > 0
    End Function
    ''' <summary>
    ''' Fills the edit fields from section iSection of Me.Line. A missing key throws here, since
    ''' there is no Try.
    ''' </summary>
    Public Sub Load(ByVal iSection As Integer)
        Me.keySectionForce.Line = Me.Line
        Me.keySectionForce.Section = iSection
        Me.SectionForce = Me.SectionForceList.Item(keySectionForce)
        ' Item returns a copy of the structure, so Convert2kN scales only SectionForce and the
        ' stored entry keeps its divided value.
        Convert2kN()
        Me.NEdmin.num = Me.SectionForce.NEdmin
        Me.MEdmin.num = Me.SectionForce.MEdmin
        Me.VEdmin.num = Me.SectionForce.VEdmin
        Me.NEdmax.num = Me.SectionForce.NEdmax
        Me.MEdmax.num = Me.SectionForce.MEdmax
        Me.VEdmax.num = Me.SectionForce.VEdmax
    End Sub
    ''' <summary>
    ''' Returns the stored values for (iLine, iSection). Only szEnhet "kN" or "LOKN" multiplies them
    ''' by 1000; otherwise they come back at the stored scale.
    ''' </summary>
    Public Sub Load(ByVal iLine As Integer, ByVal iSection As Integer,
                    ByRef NEdmin As Single, ByRef MEdmin As Single, ByRef VEdmin As Single,
                    ByRef NEdmax As Single, ByRef MEdmax As Single, ByRef VEdmax As Single,
                    Optional szEnhet As String = Nothing)
        Me.keySectionForce.Line = iLine
        Me.keySectionForce.Section = iSection
        Try
            Me.SectionForce = Me.SectionForceList.Item(Me.keySectionForce)
            If szEnhet = "kN" Or szEnhet = "LOKN" Then
                Convert2kN()
            End If
            NEdmin = Me.SectionForce.NEdmin
            MEdmin = Me.SectionForce.MEdmin
            VEdmin = Me.SectionForce.VEdmin
            NEdmax = Me.SectionForce.NEdmax
            MEdmax = Me.SectionForce.MEdmax
            VEdmax = Me.SectionForce.VEdmax
        Catch ex As Exception
            MsgBox("SectionForce" & CStr(iLine) & " / " & CStr(iSection))
        End Try
    End Sub
    ''' <summary>
    ''' Envelope of one section across several lines, at the stored scale: the smallest MEdmin when
    ''' e is min, otherwise the largest MEdmax. An empty Lines returns the start value ±999999, and
    ''' a missing key throws.
    ''' </summary>
    Public Function MEd(ByVal Lines As List(Of Integer), ByVal iSection As Integer, ByRef e As enumEnvelope) As Single
        Dim MEdmax As Single = -999999
        Dim MEdmin As Single = 999999
        For Each Line As Integer In Lines
            Me.keySectionForce.Line = Line
            Me.keySectionForce.Section = iSection
            Me.SectionForce = Me.SectionForceList.Item(Me.keySectionForce)
            If e = enumEnvelope.min Then
                MEdmin = Math.Min(Me.SectionForce.MEdmin, MEdmin)
            Else
                MEdmax = Math.Max(Me.SectionForce.MEdmax, MEdmax)
            End If
        Next
        If e = enumEnvelope.min Then
            Return MEdmin
        Else
            Return MEdmax
        End If

    End Function

    ''' <summary>
    ''' Same as the six-value Load without shear, but only "kN" converts here; "LOKN" does not.
    ''' </summary>
    Public Sub Load(ByVal iLine As Integer, ByVal iSection As Integer,
                    ByRef NEdmin As Single, ByRef MEdmin As Single,
                    ByRef NEdmax As Single, ByRef MEdmax As Single, Optional szEnhet As String = Nothing)
        Me.keySectionForce.Line = iLine
        Me.keySectionForce.Section = iSection
        Try
            Me.SectionForce = Me.SectionForceList.Item(Me.keySectionForce)
            If szEnhet = "kN" Then
                Convert2kN()
            End If
            NEdmin = Me.SectionForce.NEdmin
            MEdmin = Me.SectionForce.MEdmin
            NEdmax = Me.SectionForce.NEdmax
            MEdmax = Me.SectionForce.MEdmax
        Catch ex As Exception
            MsgBox("SectionForce" & CStr(iLine) & "/" & CStr(iSection))
        End Try
    End Sub

    Public Sub GetValuesFromCsvFile(ByVal szFilePath As String)

    End Sub
    ''' <summary>
    ''' Both conversion methods act only on the scratch SectionForce, never on the dictionaries.
    ''' </summary>
    Private Sub Convert2kN()
        With Me.SectionForce
            .NEdmin *= 1000
            .MEdmin *= 1000
            .VEdmin *= 1000
            .NEdmax *= 1000
            .MEdmax *= 1000
            .VEdmax *= 1000
        End With
    End Sub
    Private Sub Convert2MN()
        With Me.SectionForce
            .NEdmin /= 1000
            .MEdmin /= 1000
            .VEdmin /= 1000
            .NEdmax /= 1000
            .MEdmax /= 1000
            .VEdmax /= 1000
        End With
    End Sub

    ''' <summary>
    ''' Loads values at the stored scale. When clsForceReduction.IndexMEdRed has an entry for
    ''' iSection (keyed by section only, whatever the line), MEdmin and MEdmax are replaced by a
    ''' reduced moment; NEd and VEd stay as loaded.
    ''' </summary>
    Public Sub GetDimMd(ByRef iLine As Integer, ByRef iSection As Integer, ByRef NEdmin As Single, ByRef MEdmin As Single, ByRef VEdmin As Single, ByRef NEdmax As Single, ByRef MEdmax As Single, ByRef VEdmax As Single)
        Dim MEdmin1 As Single
        Dim MEdmax1 As Single
        Dim fxkrd As Single
        Dim MEdminred As Single
        Dim MEdmaxred As Single
        Dim fxkrdred As Single
        Dim fxkrdEdge As Single
        Load(iLine, iSection, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax)
        If clsForceReduction.IndexMEdRed.ContainsKey(iSection) Then
            Dim forceReduction As clsForceRowReduction = clsForceReduction.IndexMEdRed.Item(iSection)
            Select Case forceReduction.eMoment
                Case enumForceRowReduction.rb8
                    ' Raises MEdmin and lowers MEdmax by |V| times the width divided by 4.
                    ' Example: MEdmax 0.5, VEdmax -0.2 and width 0.4 give 0.5 - 0.2 · 0.1 = 0.48.
                    MEdmin += Math.Abs(VEdmin) * forceReduction.UpplagsBredd.num / 4
                    MEdmax -= Math.Abs(VEdmax) * forceReduction.UpplagsBredd.num / 4
                Case enumForceRowReduction.SupportEdge
                    ' Reads moments and path coordinates at RedSection and the next section, then
                    ' offsets an edge coordinate by half the width. It measures back from the
                    ' second point when Left is set and forward from the first point otherwise.
                    ' Example: coordinates 10 and 11 with width 0.6 give an edge of 10.7 when
                    ' Left, 10.3 otherwise.
                    GetDimMdxkrd(iLine, forceReduction.RedSection, MEdmin1, MEdmax1, fxkrd)
                    GetDimMdxkrd(iLine, forceReduction.RedSection + 1, MEdminred, MEdmaxred, fxkrdred)
                    If (forceReduction.Left) Then
                        fxkrdEdge = fxkrdred - forceReduction.UpplagsBredd.num / 2
                    Else
                        fxkrdEdge = fxkrd + forceReduction.UpplagsBredd.num / 2
                    End If
                    ' For each envelope, YIntp receives both (coordinate, moment) points and the
                    ' edge coordinate.
                    MEdmin = YIntp(fxkrd, MEdmin1, fxkrdred, MEdminred, fxkrdEdge)
                    MEdmax = YIntp(fxkrd, MEdmax1, fxkrdred, MEdmaxred, fxkrdEdge)
                Case enumForceRowReduction.FE_ElementEdge
                    ' Takes the moments of RedSection directly instead of the loaded ones.
                    GetDimMdxkrd(iLine, forceReduction.RedSection, MEdmin, MEdmax, fxkrdEdge)

            End Select
        End If
    End Sub
    ''' <summary>
    ''' Loads only the two moments at the stored scale, with k absorbing the four other outputs, and
    ''' fetches the section's path coordinate from the geometry.
    ''' </summary>
    Public Sub GetDimMdxkrd(ByRef iLine As Integer, ByRef iSection As Integer, ByRef MEdmin As Single, ByRef MEdmax As Single, ByRef fxkrd As Single)
        Dim k As Single
        Load(iLine, iSection, k, MEdmin, k, k, MEdmax, k)
        fxkrd = synolorApp.Construction.Geometry.path.GetScrd(iLine, iSection)
    End Sub
    ''' <summary>
    ''' Writes a table of loaded forces ×1000 for each listed line and for the sections that
    ''' clsULSBending.SectionCount reports, skipping sections that omUtSnitt rejects. The first
    ''' three value columns are the min set and the last three the max set.
    ''' </summary>
    Public Sub Report(ByRef lines As List(Of Integer), Optional ByVal szRub As String = "ULS, Applied forces for bending design........................@")
        Dim NEd As Single
        Dim MEd As Single
        Dim VEd As Single
        Dim NEd_ As Single
        Dim MEd_ As Single
        Dim VEd_ As Single
        Dim headEn As String() = {"           Min curve.................. Max curve...............",
                    "Line Section   NEd      MEd      VEd     NEd       MEd      VEd",
                    " no    no       kN      kNm       kN      kN       kNm       kN"}
        Dim headSv As String() = {"           Minkurva.................. Maxkurva.................",
                    "Linje Snitt    NEd      MEd      VEd     NEd       MEd      VEd",
                    " nr    nr       kN      kNm       kN      kN       kNm       kN"}
        Dim head As String()
        If clsfrm.CurrentLanguage = enumLanguage.Sv Then
            head = headSv
        Else
            head = headEn
        End If
        If szRub <> Nothing Then
            synolorApp.Doc.AddRows(2) : synolorApp.Doc.AddText(szRub)
        End If
        synolorApp.Doc.BeginTable(5)
        For Each iLine As Integer In lines
            For iSection = 0 To clsULSBending.SectionCount(Me, iLine) - 1
                If synolorApp.Construction.Reportstd.omUtSnitt(iSection) Then
                    Me.Load(iLine, iSection, NEd, MEd, VEd, NEd_, MEd_, VEd_, "kN")
                    ' Heading rows 1 and 2 are printed whenever PrintHeading(1) returns True; row
                    ' 0 is not written by this method.
                    If synolorApp.Doc.PrintHeading(1) Then
                        synolorApp.Doc.AddRows(1) : synolorApp.Doc.AddText(head(1)) : synolorApp.Doc.AddText(head(2))
                    End If
                    ' Section numbers are printed one-based.
                    synolorApp.Doc.AddWrite({"A", "I6", "1X", "F9.1", "F9.1", "F9.1", "F9.1", "F9.1", "F9.1"}, clsLines.desc4(iLine), iSection + 1, NEd, MEd, VEd, NEd_, MEd_, VEd_)
                End If
            Next
        Next
        synolorApp.Doc.EndTable()
    End Sub
    ''' <summary>
    ''' Appends to the caller's lists without clearing them: one coordinate and one reduced moment
    ''' (×1000) per section of the line.
    ''' </summary>
    Public Sub MdCurve(ByVal e As enumEnvelope, ByRef line As Integer, ByRef scrd As List(Of Single), ByRef MEd As List(Of Single))
        Dim NEdmin As Single
        Dim MEdmin As Single
        Dim VEdmin As Single
        Dim NEdmax As Single
        Dim MEdmax As Single
        Dim VEdmax As Single
        For iSection = 0 To clsULSBending.SectionCount(Me, line) - 1
            GetDimMd(line, iSection, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax)
            scrd.Add(synolorApp.Construction.Geometry.path.GetScrd(line, iSection))
            If e = enumEnvelope.min Then
                MEd.Add(MEdmin * 1000)
            Else
                MEd.Add(MEdmax * 1000)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reads envelope row number row of one line from SectionForceListAll. These are the raw rows
    ''' AddMax kept, so no ×1000 is applied. Returns False when StoreEnvelopes is off or section 0
    ''' has no such row.
    ''' </summary>
    Public Function MdCurveAll(ByVal e As enumEnvelope, ByRef line As Integer, ByVal row As Integer, ByRef scrd As List(Of Single), ByRef MEd As List(Of Single)) As Boolean
        If StoreEnvelopes = True Then
            Dim force As structSectionForce_NMV
            With keySectionForceall
                .Line = line
                .Section = 0
                .row = row
                If SectionForceListAll.ContainsKey(keySectionForceall) = True Then
                    For iSection = 0 To Count(line) - 1
                        keySectionForceall.Section = iSection
                        ' Sections after 0 that lack this row add zeros, because TryGetValue
                        ' resets force.
                        SectionForceListAll.TryGetValue(keySectionForceall, force)
                        scrd.Add(synolorApp.Construction.Geometry.path.GetScrd(line, iSection))
                        If e = enumEnvelope.min Then
                            MEd.Add(force.MEdmin)
                        Else
                            MEd.Add(force.MEdmax)
                        End If
                    Next
                    Return True
                Else
                    Return False
                End If
            End With
        End If
        Return False
    End Function
    ''' <summary>
    ''' GetDimMd changes only moments, so the normal forces here are the loaded values ×1000.
    ''' </summary>
    Public Sub NdCurve(ByVal e As enumEnvelope, ByRef line As Integer, ByRef scrd As List(Of Single), ByRef NEd As List(Of Single))
        Dim NEdmin As Single
        Dim MEdmin As Single
        Dim VEdmin As Single
        Dim NEdmax As Single
        Dim MEdmax As Single
        Dim VEdmax As Single
        For iSection = 0 To clsULSBending.SectionCount(Me, line) - 1
            GetDimMd(line, iSection, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax)
            scrd.Add(synolorApp.Construction.Geometry.path.GetScrd(line, iSection))
            If e = enumEnvelope.min Then
                NEd.Add(NEdmin * 1000)
            Else
                NEd.Add(NEdmax * 1000)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds one shared range for moments and normal forces together, using reduced moments:
    ''' minMax(0) is the smallest MEdmin or NEdmin and minMax(1) the largest MEdmax or NEdmax over
    ''' all lines and sections. The array needs at least two slots, and with no sections the
    ''' sentinel values are scaled by 1000 as well.
    ''' </summary>
    Public Sub MaxMin(ByRef minMax As Single())
        minMax(0) = 999999999
        minMax(1) = -999999999
        Dim NEdmin As Single
        Dim MEdmin As Single
        Dim VEdmin As Single
        Dim NEdmax As Single
        Dim MEdmax As Single
        Dim VEdmax As Single
        For iLine = 0 To clsLines.Count - 1
            For iSection = 0 To clsULSBending.SectionCount(Me, iLine) - 1
                Me.GetDimMd(iLine, iSection, NEdmin, MEdmin, VEdmin, NEdmax, MEdmax, VEdmax)
                minMax(0) = Math.Min(MEdmin, minMax(0))
                minMax(1) = Math.Max(MEdmax, minMax(1))
                minMax(0) = Math.Min(NEdmin, minMax(0))
                minMax(1) = Math.Max(NEdmax, minMax(1))
            Next
        Next
        minMax(0) *= 1000
        minMax(1) *= 1000
    End Sub
    ''' <summary>
    ''' Returns the live dictionary, not a copy. Its entries are at the divided scale, and changes
    ''' made through it do not update CountList.
    ''' </summary>
    Public Function GetSectionForceList() As Dictionary(Of structkeySectionForce, structSectionForce_NMV)
        Return SectionForceList
    End Function
    ''' <summary>
    ''' Loads the shared flag from user settings; SetSettings writes it back and saves.
    ''' </summary>
    Private Sub GetSettings()
        StoreEnvelopes = My.Settings.StoreEnvelopes
    End Sub
    Private Sub SetSettings()
        My.Settings.StoreEnvelopes = StoreEnvelopes
        My.Settings.Save()
    End Sub
End Class
