''' <summary>
''' Keeps a numbered list of zones in a dictionary keyed by a zero-based id, alongside public edit
''' fields that describe one zone at a time. Load copies a stored zone into those fields and Save
''' copies them back, both through DataAccess, which stores the zone bounds relative to the
''' reference xRef and returns them absolute. Delning, Teta, AntalByglar and Description derive
''' values from the current fields, converting between area and spacing and between an angle and its
''' cotangent. The list is exchanged with synolorApp.InputParam as indexed rows, can be filled from
''' a CSV file, and is searched by section position in GetAsShearTeta and GetAsShearDiamBeta. Save
''' and Delete set mModifierad and omEdited, which Modifierad reads and resets.
''' </summary>
Public Class clsAsShearBuffer

    ''' <summary>
    ''' One stored zone. xbeg and xend are relative to xRef, as DataAccess writes them on SAVE, and
    ''' teta is the raw TetaGrader value, never the cotangent form that Teta may return.
    ''' </summary>
    Protected Structure AsShearBufferValue
        Dim Littera As String
        Dim eRef As Int32
        Dim xRef As Single
        Dim xbeg As Single
        Dim xend As Single
        Dim area As Single
        Dim diam As Single
        Dim alpha As Single
        Dim teta As Single
        Dim AntalSkar As Single
    End Structure

    ''' <summary>
    ''' A one-field structure compares by value, so a freshly built AsShearKey with the same Id
    ''' finds the stored entry; every lookup here builds a new key and relies on that.
    ''' </summary>
    Protected Structure AsShearKey
        Dim Id As Int32
    End Structure

    Protected Structure ShearBufferValue
        Dim d As Single
        Dim Vrdc As Single
        Dim alpha As Single
        Dim Asw As Single
    End Structure

    ''' <summary>
    ''' Column positions used with readCSV: eeRef is 0 and the others number on from 1 to 7 in
    ''' declaration order.
    ''' </summary>
    Private Enum enumAsSkjuvningReadCsv
        eeRef = 0
        exBeg
        exend
        eArea
        ediam
        eBeta
        eTeta
        eAntalSkar
    End Enum

    Public Littera As String
    Public Ref As New clsRef

    Public xBeg As New clsFlyttal(-9.99, 999.99, "##0.00")
    Public xEnd As New clsFlyttal(-9.99, 999.99, "##0.00")
    Public Area As New clsFlyttal()

    Public Diameter As New clsFlyttal(0.001, 0.099, "###.0", 0.016)
    Public Alpha As New clsFlyttal(10.0, 90.0, "###.0", 90.0)
    Public omGeDelning As New clsCheckJN()
    Public omGeCotTeta As New clsCheckJN()
    ''' <summary>
    ''' Private, so it is read and written through Teta, which can present it as a cotangent; its
    ''' range is 21 to 45 and its default 34.
    ''' </summary>
    Private TetaGrader As New clsFlyttal(21.0, 45.0, "#0.0", 34.0)
    Public AntalSkar As New clsFlyttal(1, 20, "0.0", 2)
    Public omEdited As New clsCheckJN()
    Private mModifierad As Boolean = False
    Private AsShearBuffer As Dictionary(Of AsShearKey, AsShearBufferValue)
    Public Sub New()
        AsShearBuffer = New Dictionary(Of AsShearKey, AsShearBufferValue)
        ' Area gets its range, format and base here instead of through constructor arguments as
        ' the other fields do.
        Area.MaxTal = 0.999999
        Area.MinTal = 0
        Area.FormatTal = "###0"
        Area.base = 6
        ' Starting False means SetIndataParam writes nothing and Modifierad returns False until a
        ' Save, a Delete or a GetIndataParam that finds rows.
        omEdited.Value = False
    End Sub

    Public Function count()
        Return AsShearBuffer.Count
    End Function

    Public Sub clear()
        ' Clearing does not touch mModifierad or omEdited.
        AsShearBuffer.Clear()
    End Sub

    ''' <summary>
    ''' Removes zone iid; the zones after it move down one id, so the ids stay 0 to count - 1.
    ''' </summary>
    Public Sub Delete(ByVal iid As Integer)
        Dim n As Integer = AsShearBuffer.Count
        ' With four zones and iid 1, ids 2 and 3 are copied to 1 and 2, and the now duplicated id
        ' 3 is removed.
        For j As Integer = iid + 1 To n - 1
            AsShearBuffer(New AsShearKey With {.Id = j - 1}) = AsShearBuffer(New AsShearKey With {.Id = j})
        Next
        AsShearBuffer.Remove(New AsShearKey With {.Id = n - 1})
        mModifierad = True
        omEdited.Value = True
    End Sub

    ''' <summary>
    ''' This is a read-and-reset: it returns True once after a Save or a Delete while omEdited is
    ''' set, then False until the next one.
    ''' </summary>
    Public Function Modifierad() As Boolean
        If omEdited.Value And (mModifierad = True) Then
            mModifierad = False
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' One group of legs has the area pi·d²/4 times AntalSkar, and 1000 is divided by how many
    ''' groups Area holds. With d 0.016 and 2 legs a group is about 0.000402, so Area 0.00201 holds
    ''' 5 groups and gives 1000 / 5 = 200.
    ''' </summary>
    Public Property Delning() As Int16
        Get
            ' An Area below 0.000001 counts as none and gives spacing 0, which keeps the division
            ' away from zero.
            If (Area.num < 0.000001) Then
                Return 0
            Else
                Return CInt(1000 / (Area.num / (Math.Pow(Diameter.num, 2.0) * Math.PI / 4 * AntalSkar.num)))
            End If
        End Get
        Set(value As Int16)
            ' Setting 0 clears Area; any other value inverts the getter, so 200 with the same bar
            ' gives 5 × 0.000402 ≈ 0.00201.
            If (value = 0) Then
                Area.num = 0.0
            Else
                Area.num = 1000 / value * (Math.Pow(Diameter.num, 2.0) * Math.PI / 4 * AntalSkar.num)
            End If
        End Set
    End Property
    Public Property Teta() As Single
        Get
            ' With omGeCotTeta set the stored angle is shown through cot, rounded to two decimals;
            ' otherwise it passes through unchanged.
            If (omGeCotTeta.Value) Then
                Return Math.Round(cot(TetaGrader.num), 2)
            Else
                Return TetaGrader.num
            End If
        End Get
        Set(value As Single)
            ' The setter follows the same mode: in cotangent mode the value goes through acot and
            ' 180 minus that result is stored, rounded to two decimals.
            If (omGeCotTeta.Value) Then
                TetaGrader.num = Math.Round((180.0F - acot(value)), 2)
            Else
                TetaGrader.num = value
            End If
        End Set
    End Property

    Public ReadOnly Property TetaMinTal() As Single
        Get
            ' Limits follow Teta's mode: a fixed 1.5 to 2.5 for the cotangent form, the TetaGrader
            ' range otherwise.
            If (omGeCotTeta.Value) Then
                Return 1.5F
            Else
                Return TetaGrader.MinTal
            End If
        End Get
    End Property
    Public ReadOnly Property TetaMaxTal() As Single
        Get
            If (omGeCotTeta.Value) Then
                Return 2.5F
            Else
                Return TetaGrader.MaxTal
            End If
        End Get
    End Property
    Public ReadOnly Property TetaFormatTal() As String
        Get
            Return TetaGrader.FormatTal
        End Get
    End Property
    ''' <summary>
    ''' The zone length times 1000 divided by Delning, rounded by CInt; xBeg 0, xEnd 2 and spacing
    ''' 200 give 10.
    ''' </summary>
    Public ReadOnly Property AntalByglar() As Int16
        Get
            If (Area.num < 0.000001) Then
                Return 0
            Else
                Return CInt(1000.0F * (xEnd.num - xBeg.num) / Delning)
            End If
        End Get
    End Property

    Default Public ReadOnly Property Description(ByVal id As Integer) As String
        Get
            Dim sd As String
            ' Built from the current edit fields: a leading symbol, the diameter times 1000
            ' without decimals, then the leg count and the spacing joined by "s". Diameter 0.016,
            ' 2 legs and spacing 200 give the symbol then "16 2s200"; a leg count of 1.5 is
            ' written "1.5".
            sd = Convert.ToChar(934) & (Diameter.num * 1000).ToString("0")
            If AntalSkar.num = Math.Round(AntalSkar.num, 0) Then
                sd &= " " & AntalSkar.num.ToString("0") & "s" & Delning.ToString("0")
            Else
                sd &= " " & AntalSkar.num.ToString("0.0") & "s" & Delning.ToString("0")
            End If
            Return sd
        End Get
    End Property

    Public Sub Save(ByVal iid As Int16)
        ' The flags are set before the write. The fields go to DataAccess ByRef, so the relative
        ' bounds it computes for storage are written back into xBeg.num and xEnd.num.
        mModifierad = True
        omEdited.Value = True
        DataAccess(iid, Ref.eRef, Ref.xRef, xBeg.num, xEnd.num, Area.num, Diameter.num, Alpha.num, TetaGrader.num, AntalSkar.num, Littera, "SAVE")
    End Sub
    Public Sub Load(ByVal iid As Int16)
        DataAccess(iid, Ref.eRef, Ref.xRef, xBeg.num, xEnd.num, Area.num, Diameter.num, Alpha.num, TetaGrader.num, AntalSkar.num, Littera, "LOAD")
    End Sub


    ''' <summary>
    ''' "LOAD" fills the arguments from the stored zone, xRef included, and adds that xRef to both
    ''' bounds; "SAVE" subtracts xRef before storing; any other command returns False. With xRef 10
    ''' and xBeg 12, SAVE stores 2 and a later LOAD gives 12.
    ''' </summary>
    Public Function DataAccess(ByRef Id As Int32, ByRef eRef As Int32, ByRef xRef As Single, ByRef fxbeg As Single,
                               ByRef fxend As Single, ByRef farea As Single, ByRef fdiam As Single,
                               ByRef falpha As Single, ByRef fteta As Single, ByRef fAntalSkar As Single,
                               ByRef szLittera As String, ByRef szComnd As String)
        Dim as_key As New AsShearKey()
        as_key.Id = Id
        If szComnd = "LOAD" Then
            Load(as_key, eRef, xRef, fxbeg, fxend, farea, fdiam, falpha, fteta, fAntalSkar, szLittera)
            fxbeg = fxbeg + xRef
            fxend = fxend + xRef
            Return True
        ElseIf szComnd = "SAVE" Then
            mModifierad = True
            fxbeg = fxbeg - xRef
            fxend = fxend - xRef
            Return Save(as_key, eRef, xRef, fxbeg, fxend, farea, fdiam, falpha, fteta, fAntalSkar, szLittera)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Leaves every ByRef argument as it was and returns False when the id is not stored.
    ''' </summary>
    Private Function Load(ByVal key As AsShearKey, ByRef eRef As Int32, ByRef xRef As Single,
                          ByRef fxbeg As Single, ByRef fxend As Single, ByRef farea As Single,
                          ByRef fdiam As Single, ByRef falpha As Single, ByRef fteta As Single,
                          ByRef fAntalSkar As Single, ByRef szLittera As String)
        If AsShearBuffer.ContainsKey(key) Then
            Dim val As AsShearBufferValue
            val = AsShearBuffer(key)
            eRef = val.eRef
            xRef = val.xRef
            fxbeg = val.xbeg
            fxend = val.xend
            farea = val.area
            fdiam = val.diam
            falpha = val.alpha
            fteta = val.teta
            fAntalSkar = val.AntalSkar
            szLittera = val.Littera
            Return True
        Else
            Return False
        End If
    End Function
    Private Function Save(ByVal key As AsShearKey, ByRef eRef As Int32, ByRef xRef As Single, ByRef fxbeg As Single,
                          ByRef fxend As Single, ByRef farea As Single, ByRef fdiam As Single,
                          ByRef falpha As Single, ByRef fteta As Single, ByRef fAntalSkar As Single,
                          ByRef szLittera As String)
        Dim val As AsShearBufferValue
        val.eRef = eRef
        val.xRef = xRef
        val.xbeg = fxbeg
        val.xend = fxend
        val.area = farea
        val.diam = fdiam
        val.alpha = falpha
        val.teta = fteta
        val.AntalSkar = fAntalSkar
        val.Littera = szLittera

        ' Adds a new id or overwrites the zone already stored under it.
        If AsShearBuffer.ContainsKey(key) Then
            AsShearBuffer(key) = val
        Else
            AsShearBuffer.Add(key, val)
        End If
        Return True
    End Function

    Public Sub SetIndataParam(ByVal id As Integer)
        ' Rows are written only once omEdited is set, so an untouched list leaves the stored input
        ' parameters as they were.
        If omEdited.Value Then
            Dim indx As Integer
            indx = 0
            ' indx follows the dictionary's enumeration order, not the key Id, and becomes the row
            ' index; GetIndataParam gives each row back an id equal to that index.
            For Each pair As KeyValuePair(Of AsShearKey, AsShearBufferValue) In AsShearBuffer
                Dim val As AsShearBufferValue
                val = pair.Value
                synolorApp.InputParam.SetIndataParamText(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Littera, val.Littera, id, indx)
                synolorApp.InputParam.SetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_eRef, val.eRef, id, indx)
                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xRef, val.xRef, id, indx)
                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xBeg, val.xbeg, id, indx)
                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xEnd, val.xend, id, indx)
                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Area, val.area, id, indx)
                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_diam, val.diam, id, indx)
                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Beta, val.alpha, id, indx)
                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Teta, val.teta, id, indx)
                synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Skar, val.AntalSkar, id, indx)
                indx += 1
            Next
            ' The row count is stored under index 0 and is the loop bound GetIndataParam reads.
            synolorApp.InputParam.SetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_Antal, AsShearBuffer.Count, id, 0)
        End If
    End Sub

    Public Sub GetIndataParam(ByVal id As Integer)
        Dim as_key As New AsShearKey()
        AsShearBuffer.Clear()
        Dim val As AsShearBufferValue
        ' A count of 0 gives the range 0 To -1, so no rows load and the list stays empty.
        For indx As Integer = 0 To (synolorApp.InputParam.GetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_Antal, id, 0) - 1)
            val.Littera = synolorApp.InputParam.GetIndataParamText(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Littera, id, indx)
            ' eRef is written as an integer but read back as a single and rounded by CInt.
            val.eRef = CInt(synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_eRef, id, indx))
            val.xRef = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xRef, id, indx)
            val.xbeg = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xBeg, id, indx)
            val.xend = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xEnd, id, indx)
            val.area = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Area, id, indx)
            val.diam = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_diam, id, indx)
            val.alpha = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Beta, id, indx)
            val.teta = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Teta, id, indx)
            val.AntalSkar = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Skar, id, indx)
            ' as_key and val are structures, so Add stores copies and reusing them for the next
            ' row leaves earlier entries unchanged.
            as_key.Id = indx
            AsShearBuffer.Add(as_key, val)
        Next
        ' omEdited follows whether any rows came in, so a reloaded non-empty list is written back
        ' by SetIndataParam.
        omEdited.Value = (synolorApp.InputParam.GetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_Antal, id, 0) > 0)
    End Sub
    Public Function GetAsShearTeta(ByRef fxkrd As Single, ByRef fAsw As Single, ByRef fteta As Single) As Boolean
        Dim ftol As Single = 0.001
        ' fAsw restarts at 0, and fteta keeps the caller's value when no zone matches.
        fAsw = 0.0
        Dim fAswEnd As Single = 0.0
        GetAsShearTeta = False
        For Each pair As KeyValuePair(Of AsShearKey, AsShearBufferValue) In AsShearBuffer
            Dim val As AsShearBufferValue
            val = pair.Value
            ' Every zone covering the section within 0.001 at either end counts. Zones that run
            ' past the section sum, so overlapping zones sum; of the zones that start or end at
            ' it, only the largest area is added, so two zones that meet there are not summed.
            ' Teta comes from the last matching zone in enumeration order. The bounds tested are
            ' the stored ones, relative to each zone's xRef.
            If (fxkrd > val.xbeg - ftol) And (fxkrd < val.xend + ftol) Then
                If (fxkrd < val.xbeg + ftol) Or (fxkrd > val.xend - ftol) Then
                    fAswEnd = Math.Max(fAswEnd, val.area)
                Else
                    fAsw = fAsw + val.area
                End If
                fteta = val.teta
                GetAsShearTeta = True
            End If
        Next
        ' Zones 0 to 2 with area 0.001 and 2 to 5 with 0.002: a section at 1 gives 0.001 and one
        ' at 2 gives 0.002, since both only touch it; a third zone 0 to 5 with 0.003 adds 0.003 at
        ' either position.
        fAsw = fAsw + fAswEnd
        Return GetAsShearTeta
    End Function
    ''' <summary>
    ''' Same position test as GetAsShearTeta, but it stops at the first match in enumeration order,
    ''' so with overlapping zones its teta can differ from the one GetAsShearTeta gives; the outputs
    ''' keep the caller's values when nothing matches.
    ''' </summary>
    Public Function GetAsShearDiamBeta(ByRef fxkrd As Single, ByRef fdiam As Single, ByRef fbeta As Single, ByRef fteta As Single, ByRef fAntalSkar As Single) As Boolean
        Dim ftol As Single = 0.001
        For Each pair As KeyValuePair(Of AsShearKey, AsShearBufferValue) In AsShearBuffer
            Dim val As AsShearBufferValue
            val = pair.Value
            If (fxkrd > val.xbeg - ftol) And (fxkrd < val.xend + ftol) Then
                fdiam = val.diam
                fbeta = val.alpha
                fteta = val.teta
                fAntalSkar = val.AntalSkar
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Each data row is parsed into the edit fields and stored with Save under ids 0, 1, 2 and so
    ''' on. The list is not cleared first, so stored ids past the last row remain; Ref and Littera
    ''' are not read from the file, so every row gets the current ones.
    ''' </summary>
    Public Sub GetValuesFromCsvFile(ByVal szFilePath As String)

        Dim Read As New clsFileXMLBuffert()
        Dim readCSV As New clsReadCsvValues
        Dim indx As Integer
        Dim szRow As String = ""
        readCSV.Cols = 6
        readCSV.Col = enumAsSkjuvningReadCsv.exBeg
        readCSV.ColName = "xStart"
        readCSV.Col = enumAsSkjuvningReadCsv.exend
        readCSV.ColName = "xSlut"
        readCSV.Col = enumAsSkjuvningReadCsv.eArea
        readCSV.ColName = "Area"
        readCSV.Col = enumAsSkjuvningReadCsv.ediam
        readCSV.ColName = "Diam"
        readCSV.Col = enumAsSkjuvningReadCsv.eBeta
        readCSV.ColName = "Beta"
        readCSV.Col = enumAsSkjuvningReadCsv.eTeta
        readCSV.ColName = "Teta"
        readCSV.Col = enumAsSkjuvningReadCsv.eAntalSkar
        readCSV.ColName = "AntalSkar"

        Read.FilePath = szFilePath

        Read.ReadFile()
        Read.Reset()
        indx = -1
        Do While Read.GetRow(szRow)
            szRow = RTrim(szRow)
            ' The first row is the header for readCSV.Init; indx -1 marks that it has not been
            ' read yet.
            If indx = -1 Then
                readCSV.Init(szRow)
                indx = 0
            Else
                readCSV.ValuesFromCsvString(szRow)
                xBeg.txt = readCSV.GetColValue(enumAsSkjuvningReadCsv.exBeg)
                xEnd.txt = readCSV.GetColValue(enumAsSkjuvningReadCsv.exend)
                ' Area is set through txtbase while the other fields use txt.
                Area.txtbase = readCSV.GetColValue(enumAsSkjuvningReadCsv.eArea)
                Diameter.txt = readCSV.GetColValue(enumAsSkjuvningReadCsv.ediam)
                Alpha.txt = readCSV.GetColValue(enumAsSkjuvningReadCsv.eBeta)
                TetaGrader.txt = readCSV.GetColValue(enumAsSkjuvningReadCsv.eTeta)
                AntalSkar.txt = readCSV.GetColValue(enumAsSkjuvningReadCsv.eAntalSkar)
                Save(CShort(indx))
                indx += 1
            End If

        Loop

    End Sub
End Class
