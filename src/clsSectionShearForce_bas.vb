''' <summary>
''' Stores design section forces (NEd, MEd, VEd, VpEd) per line and section. It moves them between
''' four editable fields, a dictionary keyed by line and section, and the program's input-parameter
''' store. The dictionary keeps values at one thousandth of the scale used by the edit fields and
''' the input parameters, so Save, AddMax and GetIndataParam divide by 1000 and Load, GetForce and
''' SetIndataParam multiply back. CountList records, per line, the section index last added; count,
''' Add, MaxCount, vdmin and vdmax read it to know how many sections exist. The SectionForce and
''' keyForce fields are scratch values shared by nearly every method.
''' </summary>
Public Class clsSectionShearForce_bas
    ''' <summary>
    ''' Local class variables
    ''' </summary>
    Public NEd As clsFlyttal
    Public MEd As clsFlyttal
    Public VEd As clsFlyttal
    Public VpEd As clsFlyttal
    Public NEdmin As clsFlyttal
    Public MEdmin As clsFlyttal
    Public VEdmin As clsFlyttal
    Public VpEdmin As clsFlyttal
    Public NEdmax As clsFlyttal
    Public MEdmax As clsFlyttal
    Public VEdmax As clsFlyttal
    Public VpEdmax As clsFlyttal
    Public Property Line As Integer
    Public Property Section As Integer
    Public Property Type As enumSectionShearForceType
    Public Property Vernr As Integer
    Protected Property AntalModifierad As Boolean
    Public Property SetAndGetIndataParam As Boolean
    Dim m_iOldVerNrMin As Int16
    Dim m_iOldVerNrMax As Int16

    Public Structure structSectionForce_NMVV
        Public NEdmin As Single
        Public MEdmin As Single
        Public VEdmin As Single
        Public VpEdmin As Single
        Public NEdmax As Single
        Public MEdmax As Single
        Public VEdmax As Single
        Public VpEdmax As Single
    End Structure

    Public Structure structSectionShearForce
        Public NEd As Single
        Public MEd As Single
        Public VEd As Single
        Public VpEd As Single
    End Structure

    ''' <summary>
    ''' Datatypes
    ''' </summary>
    Protected Structure structkeyForce
        Dim Line As Int32
        Dim Section As Int32
    End Structure

    ''' <summary>
    ''' local variables
    ''' </summary>
    Protected SectionForce As structSectionShearForce
    ''' <summary>
    ''' Shared scratch key. After a loop it holds the last key built, and that is what SetCount
    ''' records. Dictionary entries are structure copies, so later changes to SectionForce or
    ''' keyForce do not alter stored entries.
    ''' </summary>
    Protected keyForce As structkeyForce
    ''' <summary>
    ''' Keyed by (Line, Section). Values are held at one thousandth of the edit-field and
    ''' input-parameter scale.
    ''' </summary>
    Protected SectionForceList As Generic.Dictionary(Of structkeyForce, structSectionShearForce)
    ''' <summary>
    ''' Per line, the section index given to the latest SetCount call, not necessarily the largest
    ''' one; count adds one to it.
    ''' </summary>
    Protected CountList As Generic.Dictionary(Of Int32, Int32)


    ''' <summary>
    ''' Every edit field gets the same symmetric range of plus or minus max_kraft and a one-decimal
    ''' format. Both collections start empty, so Valid returns False until sections are stored.
    ''' </summary>
    Public Sub New()
        Me.NEd = New clsFlyttal(-max_kraft, max_kraft, "######0.0")
        Me.MEd = New clsFlyttal(-max_kraft, max_kraft, "######0.0")
        Me.VEd = New clsFlyttal(-max_kraft, max_kraft, "######0.0")
        Me.VpEd = New clsFlyttal(-max_kraft, max_kraft, "######0.0")

        Me.NEdmin = New clsFlyttal(-max_kraft, max_kraft, "######0.0")
        Me.MEdmin = New clsFlyttal(-max_kraft, max_kraft, "######0.0")
        Me.VEdmin = New clsFlyttal(-max_kraft, max_kraft, "######0.0")
        Me.VpEdmin = New clsFlyttal(-max_kraft, max_kraft, "######0.0")

        Me.NEdmax = New clsFlyttal(-max_kraft, max_kraft, "######0.0")
        Me.MEdmax = New clsFlyttal(-max_kraft, max_kraft, "######0.0")
        Me.VEdmax = New clsFlyttal(-max_kraft, max_kraft, "######0.0")
        Me.VpEdmax = New clsFlyttal(-max_kraft, max_kraft, "######0.0")

        Me.Type = enumSectionShearForceType.ULSShear

        SectionForceList = New Generic.Dictionary(Of structkeyForce, structSectionShearForce)
        CountList = New Generic.Dictionary(Of Integer, Integer)

        Me.AntalModifierad = True
        Me.Modifierad()
    End Sub

    ''' <summary>
    ''' Resets only the four edit fields and the two old version numbers; stored sections and counts
    ''' are kept.
    ''' </summary>
    Public Sub init()
        NEd.num = 0
        MEd.num = 0
        VEd.num = 0
        VpEd.num = 0

        Me.m_iOldVerNrMin = 0
        Me.m_iOldVerNrMax = 0

    End Sub
    Public Sub initialize(NoOfSections As Int32)
        Dim i As Int32
        SectionForceList.Clear()
        CountList.Clear()

        For i = 0 To NoOfSections - 1

            SectionForce = New structSectionShearForce With {.VEd = 0.1}
            keyForce.Line = 0
            keyForce.Section = i
            SectionForceList.Add(keyForce, SectionForce)
        Next
        SetCount(keyForce)

    End Sub
    Public Sub Add(NoOfSections As Int32)
        Dim i As Int32
        For i = count(0) To NoOfSections - 1
            SectionForce = New structSectionShearForce With {.VEd = 0.1}
            keyForce.Line = 0
            keyForce.Section = i
            SectionForceList.Add(keyForce, SectionForce)
        Next
        If NoOfSections > count(0) Then SetCount(keyForce)
    End Sub

    ''' <summary>
    ''' NEd, MEd, VEd and VpEd are checked; the min/max fields do not count as changes.
    ''' </summary>
    Public Overridable Function Modifierad() As Boolean
        Modifierad = MEd.Modifierad Or NEd.Modifierad Or VEd.Modifierad Or VpEd.Modifierad
    End Function

    ''' <summary>
    ''' Writes to the input parameters only when one of the four edit fields reports a change, and
    ''' returns that same flag.
    ''' </summary>
    Public Function Modifierad_SetIndataParam() As Boolean
        Modifierad_SetIndataParam = Me.Modifierad
        If Modifierad_SetIndataParam Then
            Me.SetIndataParam()
        End If
    End Function

    ''' <summary>
    ''' Writes at input-parameter scale (stored value * 1000). The parameter index is the
    ''' enumeration position, not the key's Section, and Line is not written, so entries of all
    ''' lines go out as one run of indices.
    ''' </summary>
    Public Overridable Sub SetIndataParam()
        Dim Section As Int32 = 0
        ' SetSectionForces sets this flag to False, so nothing is written until a caller sets it
        ' again.
        If SetAndGetIndataParam Then

            For Each Element As KeyValuePair(Of structkeyForce, structSectionShearForce) In SectionForceList

                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eSnittkraft_ULS_Idx_NEd, Element.Value.NEd * 1000, Section, 0)
                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eSnittkraft_ULS_Idx_MEd, Element.Value.MEd * 1000, Section, 0)
                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eSnittkraft_ULS_Idx_VEd, Element.Value.VEd * 1000, Section, 0)
                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eSnittkraft_ULS_Idx_VpEd, Element.Value.VpEd * 1000, Section, 0)
                Section = Section + 1

            Next

        End If

    End Sub
    Public Overridable Sub GetIndataParam()
        Dim Section As Int32 = 0
        Dim bDefined As Boolean = False

        SectionForceList.Clear()
        CountList.Clear()

        Do While synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eSnittkraft_ULS_Idx_NEd, Section, 0)

            SectionForce.NEd = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eSnittkraft_ULS_Idx_NEd, Section, 0) / 1000
            SectionForce.MEd = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eSnittkraft_ULS_Idx_MEd, Section, 0) / 1000
            SectionForce.VEd = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eSnittkraft_ULS_Idx_VEd, Section, 0) / 1000
            SectionForce.VpEd = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eSnittkraft_ULS_Idx_VpEd, Section, 0) / 1000
            keyForce.Line = 0
            keyForce.Section = Section

            SectionForceList.Add(keyForce, SectionForce)
            Section = Section + 1

            bDefined = True
        Loop

        ' With no defined parameters, CountList stays empty and Valid returns False.
        If bDefined Then
            SetCount(keyForce)
        End If

    End Sub
    ''' <summary>
    ''' Each incoming entry becomes a one-candidate list for AddMax. The multiplication by 1000 here
    ''' and the division in AddMax cancel, so stored values equal the incoming ones. VpEdmin and
    ''' VpEdmax are never set on force, so VpEd is stored as 0. Keys already stored make the Add in
    ''' AddMax throw, so Clear has to come before a repeated call.
    ''' </summary>
    Public Overridable Sub SetSectionForces(ByRef SecForceList As Generic.Dictionary(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV))

        Dim MaxList As New Generic.List(Of structSectionForce_NMVV)
        Dim force As New structSectionForce_NMVV
        Dim Line As Int32
        Dim Section As Int32

        'Set false when updating the basic indata of the class
        Me.SetAndGetIndataParam = False

        For Each SecForce As KeyValuePair(Of clsSectionForce_bas.structkeySectionForce, clsSectionForce_bas.structSectionForce_NMV) In SecForceList

            force.NEdmin = SecForce.Value.NEdmin * 1000
            force.MEdmin = SecForce.Value.MEdmin * 1000
            force.VEdmin = SecForce.Value.VEdmin * 1000
            force.NEdmax = SecForce.Value.NEdmax * 1000
            force.MEdmax = SecForce.Value.MEdmax * 1000
            force.VEdmax = SecForce.Value.VEdmax * 1000

            MaxList.Clear()
            MaxList.Add(force)

            Line = SecForce.Key.Line
            Section = SecForce.Key.Section

            AddMax(Line, Section, MaxList)

        Next

    End Sub
    Public Sub Clear()

        Me.SectionForceList.Clear()
        Me.CountList.Clear()

    End Sub
    ''' <summary>
    ''' Chooses from the candidates the whole max set or min set whose VEd has the largest
    ''' magnitude, stores it under (Line, Section) and records that section in CountList. An
    ''' existing key makes Dictionary.Add throw.
    ''' </summary>
    Public Sub AddMax(ByRef Line As Int32, ByRef Section As Int32, ByRef ForceList As Generic.List(Of structSectionForce_NMVV))

        Dim bFirst As Boolean

        With keyForce
            .Line = Line
            .Section = Section
        End With

        bFirst = True

        For Each candidate As structSectionForce_NMVV In ForceList

            If bFirst Then

                ' The first candidate decides only between its own max and min sets, and a tie
                ' takes the min set. Example: VEdmax 120 and VEdmin -150 select the min set,
                ' giving VEd -150, stored as -0.15 after Convert2MN.
                If Math.Abs(candidate.VEdmax) > Math.Abs(candidate.VEdmin) Then

                    Me.SectionForce.NEd = candidate.NEdmax
                    Me.SectionForce.MEd = candidate.MEdmax
                    Me.SectionForce.VEd = candidate.VEdmax
                    Me.SectionForce.VpEd = candidate.VpEdmax

                Else

                    Me.SectionForce.NEd = candidate.NEdmin
                    Me.SectionForce.MEd = candidate.MEdmin
                    Me.SectionForce.VEd = candidate.VEdmin
                    Me.SectionForce.VpEd = candidate.VpEdmin

                End If

            Else

                ' Later candidates replace the choice only when strictly larger in magnitude. The
                ' min check compares against the result of the max check just above.
                If Math.Abs(candidate.VEdmax) > Math.Abs(Me.SectionForce.VEd) Then

                    Me.SectionForce.NEd = candidate.NEdmax
                    Me.SectionForce.MEd = candidate.MEdmax
                    Me.SectionForce.VEd = candidate.VEdmax
                    Me.SectionForce.VpEd = candidate.VpEdmax

                End If

                If Math.Abs(candidate.VEdmin) > Math.Abs(Me.SectionForce.VEd) Then

                    Me.SectionForce.NEd = candidate.NEdmin
                    Me.SectionForce.MEd = candidate.MEdmin
                    Me.SectionForce.VEd = candidate.VEdmin
                    Me.SectionForce.VpEd = candidate.VpEdmin

                End If
            End If
            bFirst = False

        Next
        Convert2MN()
        SectionForceList.Add(keyForce, SectionForce)
        SetCount(keyForce)

    End Sub
    ''' <summary>
    ''' A missing key leaves Force at its default, so all four values come back as 0. Otherwise
    ''' stored values are multiplied by 1000 and rounded to two decimals, for example 0.123456
    ''' becomes 123.46.
    ''' </summary>
    Public Function GetForce(ByRef Line As Int32, ByRef Section As Int32) As structSectionShearForce

        Dim Key As New structkeyForce
        Dim Force As New structSectionShearForce

        Key.Line = Line
        Key.Section = Section

        SectionForceList.TryGetValue(Key, Force)

        Force.NEd = Math.Round(Force.NEd * 1000, 2)
        Force.MEd = Math.Round(Force.MEd * 1000, 2)
        Force.VEd = Math.Round(Force.VEd * 1000, 2)
        Force.VpEd = Math.Round(Force.VpEd * 1000, 2)

        Return Force

    End Function
    ''' <summary>
    ''' Divides the edit-field values by 1000 and stores them under the current Line property and
    ''' iSection. Replacing an existing key leaves CountList alone. A new key sets the line's count
    ''' from iSection, so a new section 7 makes count return 8.
    ''' </summary>
    Public Sub Save(ByVal iSection As Int32)
        SectionForce.NEd = NEd.num
        SectionForce.MEd = MEd.num
        SectionForce.VEd = VEd.num
        SectionForce.VpEd = VpEd.num

        Convert2MN()

        keyForce.Line = Line
        keyForce.Section = iSection

        If SectionForceList.ContainsKey(keyForce) Then
            SectionForceList(keyForce) = SectionForce
        Else
            SectionForceList.Add(keyForce, SectionForce)
            SetCount(keyForce)
        End If

    End Sub
    ''' <summary>
    ''' Reads the entry for the current Line property; a missing key makes Item throw
    ''' KeyNotFoundException. The multiplication by 1000 undoes Save's division, so Save then Load
    ''' gives back the edit values.
    ''' </summary>
    Public Sub Load(ByVal iSection As Int32)
        keyForce.Line = Line
        keyForce.Section = iSection

        SectionForce = SectionForceList.Item(keyForce)
        Convert2kN()

        NEd.num = SectionForce.NEd
        MEd.num = SectionForce.MEd
        VEd.num = SectionForce.VEd
        VpEd.num = SectionForce.VpEd

    End Sub

    Public Sub Load(ByVal iLine As Int32, ByVal iSection As Int32, ByRef NEd As Single, ByRef MEd As Single, ByRef VEd As Single, ByRef VpEd As Single, Optional ByVal szEnhet As String = Nothing)
        keyForce.Line = iLine
        keyForce.Section = iSection

        Try
            SectionForce = SectionForceList.Item(keyForce)
            If szEnhet = "kN" Or szEnhet = "LOKN" Then
                Convert2kN()
            End If
            NEd = SectionForce.NEd
            MEd = SectionForce.MEd
            VEd = SectionForce.VEd
            VpEd = SectionForce.VpEd
        Catch ex As Exception
            MsgBox(CStr(iLine) & CStr(iSection))
            Exit Sub
        End Try

    End Sub
    Public Sub GetValuesFromCsvFile(ByVal szFilePath As String)

    End Sub
    ''' <summary>
    ''' Works in place on the SectionForce scratch field, never on a dictionary entry.
    ''' </summary>
    Private Sub Convert2kN()
        With Me.SectionForce
            .NEd = .NEd * 1000
            .MEd = .MEd * 1000
            .VEd = .VEd * 1000
            .VpEd = .VpEd * 1000
        End With

    End Sub
    Private Sub Convert2MN()

        With Me.SectionForce
            .NEd = .NEd / 1000
            .MEd = .MEd / 1000
            .VEd = .VEd / 1000
            .VpEd = .VpEd / 1000
        End With

    End Sub
    ''' <summary>
    ''' Overwrites instead of keeping the maximum. Example: a line recorded as 7 that then gets
    ''' section 3 through AddMax records 3, and count returns 4.
    ''' </summary>
    Private Sub SetCount(ByVal keyForce As structkeyForce)

        If CountList.ContainsKey(keyForce.Line) Then
            CountList.Item(keyForce.Line) = keyForce.Section
        Else
            CountList.Add(keyForce.Line, keyForce.Section)
        End If

    End Sub

    ''' <summary>
    ''' Throws KeyNotFoundException for a line with no entry in CountList.
    ''' </summary>
    Public Function count(ByVal line As Int32) As Int32
        Return CountList(line) + 1
    End Function

    ''' <summary>
    ''' Largest recorded section over all lines plus one. Because Sections starts at 0, an empty
    ''' CountList gives 1.
    ''' </summary>
    Public Function MaxCount() As Int32

        Dim Sections As Int32

        For Each kvp As KeyValuePair(Of Int32, Int32) In CountList
            Sections = Math.Max(kvp.Value, Sections)
        Next

        Sections = Sections + 1

        Return Sections

    End Function

    Public Function Valid() As Boolean
        Valid = CountList.Count > 0
    End Function

    Public Function vdmin() As Single

        Dim sVdmin As Single = 99999.0
        Dim v1, v2, v3, v4 As Single


        For iLine = 0 To clsLines.Count - 1
            For iSection As Int32 = 0 To Math.Min(count(iLine), synolorApp.Construction.CurrentReinforcment.NoOfSections) - 1
                Load(iLine, iSection, v1, v2, v3, v4)
                sVdmin = Math.Min(sVdmin, v3)
            Next
        Next

        Return sVdmin

    End Function

    ''' <summary>
    ''' Mirror of vdmin using the largest VEd; with no sections visited, -99999 is returned.
    ''' </summary>
    Public Function vdmax() As Single

        Dim sVdmax As Single = -99999.0
        Dim v1, v2, v3, v4 As Single


        For iLine = 0 To clsLines.Count - 1
            For iSection As Int32 = 0 To Math.Min(count(iLine), synolorApp.Construction.CurrentReinforcment.NoOfSections) - 1
                Load(iLine, iSection, v1, v2, v3, v4)
                sVdmax = Math.Max(sVdmax, v3)
            Next
        Next

        Return sVdmax

    End Function

End Class
