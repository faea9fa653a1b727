''' <summary>Provided bar groups (slab: Antal = spacing mm).</summary>
Public Class clsBendingList
    ''' <summary>
    ''' One stored bar group. Antal is a bar count on a beam and a spacing in mm on a slab;
    ''' BarsPerUnit and Desc tell the two apart.
    ''' </summary>
    Public Structure structBar
        Dim Antal As Integer
        Dim Diam, xBeg, xEnd As Single
        Dim Kant As enumKant
    End Structure

    Public Antal As New clsHelTal(1, 9999, 2)
    Public Diam As New clsFlyttal(0.004, 0.063, "0.000", 0.016)
    Public xBeg As New clsFlyttal(-9999, 9999, "0.00")
    Public xEnd As New clsFlyttal(-9999, 9999, "0.00", 1)
    Public Kant As enumKant = enumKant.euk

    ''' <summary>
    ''' Rows are indexed by position, so Delete shifts every later id down by one.
    ''' </summary>
    Private m_Bars As New List(Of structBar)
    ''' <summary>
    ''' Set by every change to the list; cleared only by Modifierad and GetIndataParam.
    ''' </summary>
    Private m_bModified As Boolean

    Public ReadOnly Property Count As Integer
        Get
            Return m_Bars.Count
        End Get
    End Property

    Public Function Bar(id As Integer) As structBar
        Return m_Bars(id)
    End Function

    ''' <summary>Copies row id into the fields.</summary>
    Public Sub Load(id As Integer)
        ' An id out of range leaves the fields unchanged.
        If id < 0 OrElse id >= m_Bars.Count Then Exit Sub
        Dim b As structBar = m_Bars(id)
        Antal.num = b.Antal : Diam.num = b.Diam : xBeg.num = b.xBeg : xEnd.num = b.xEnd : Kant = b.Kant
        Antal.Modifierad() : Diam.Modifierad() : xBeg.Modifierad() : xEnd.Modifierad()
    End Sub

    ''' <summary>Writes the fields to row id (Count appends).</summary>
    Public Sub Save(id As Integer)
        ' id may equal Count, which appends a row; any id beyond that is ignored.
        If id < 0 OrElse id > m_Bars.Count Then Exit Sub
        ' xBeg and xEnd are put in order, so a range entered as 5.00 to 2.00 is stored as 2.00 to
        ' 5.00.
        Dim b As New structBar With {.Antal = Antal.num, .Diam = Diam.num, .xBeg = Math.Min(xBeg.num, xEnd.num), .xEnd = Math.Max(xBeg.num, xEnd.num), .Kant = Kant}
        If id = m_Bars.Count Then
            m_Bars.Add(b)
            m_bModified = True
        ElseIf Not m_Bars(id).Equals(b) Then
            m_Bars(id) = b
            m_bModified = True
        End If
    End Sub

    Public Sub Add(b As structBar)
        m_Bars.Add(b)
        m_bModified = True
    End Sub

    Public Sub Delete(id As Integer)
        If id < 0 OrElse id >= m_Bars.Count Then Exit Sub
        m_Bars.RemoveAt(id)
        m_bModified = True
    End Sub

    Public Sub Clear()
        ' Clearing an already empty list does not count as a change.
        If m_Bars.Count > 0 Then m_bModified = True
        m_Bars.Clear()
    End Sub

    ''' <summary>Bars per metre on a slab strip, else the count.</summary>
    Public Shared Function BarsPerUnit(b As structBar, bBalk As Boolean) As Single
        If bBalk Then Return b.Antal
        ' A zero or negative spacing gives no bars instead of a division by zero.
        If b.Antal <= 0 Then Return 0
        ' Example: a spacing of 200 mm gives 5 bars per metre.
        Return 1000.0F / b.Antal
    End Function

    ''' <summary>Area of row b in m² (slab: per metre).</summary>
    Public Shared Function Area(b As structBar, bBalk As Boolean) As Single
        ' Example: a slab row of Φ16 at 200 mm gives 5 × π × 0.016² / 4 ≈ 0.001005 m²/m; a beam
        ' row of 3 Φ16 gives ≈ 0.000603 m².
        Return BarsPerUnit(b, bBalk) * CSng(Math.PI) * b.Diam * b.Diam / 4
    End Function

    ''' <summary>Label of row id: "3 Φ16 L=5000 (0.00-5.00 m) top".</summary>
    Public Function Desc(id As Integer) As String
        If id < 0 OrElse id >= m_Bars.Count Then Return ""
        Dim b As structBar = m_Bars(id)
        Dim sv As Boolean = clsfrm.CurrentLanguage = enumLanguage.Sv
        Dim fi As String = Convert.ToChar(934) & (b.Diam * 1000).ToString("0")
        ' Beams show the count then the diameter; slabs show the diameter then the spacing.
        Dim s As String = If(synolorApp.Construction.Geometry.path.omBalk, b.Antal.ToString("0") & " " & fi, fi & " s" & b.Antal.ToString("0"))
        ' The length in mm is derived from the range in m.
        s &= " L=" & ((b.xEnd - b.xBeg) * 1000).ToString("0") & " (" & b.xBeg.ToString("0.00") & "-" & b.xEnd.ToString("0.00") & " m) "
        If b.Kant = enumKant.eok Then Return s & If(sv, "ök", "top")
        Return s & If(sv, "uk", "bottom")
    End Function

    ''' <summary>Steel weight in kg (7850 kg/m³).</summary>
    Public ReadOnly Property Weight As Single
        Get
            Dim bBalk As Boolean = synolorApp.Construction.Geometry.path.omBalk
            Dim w As Single = 0
            For Each b In m_Bars
                ' m² × m × kg/m³ gives kg; e.g. 3 Φ16 over 5 m gives ≈ 0.000603 × 5 × 7850 ≈ 23.7
                ' kg. On a slab the area is per metre, so the result is per metre of width.
                w += Area(b, bBalk) * (b.xEnd - b.xBeg) * 7850.0F
            Next
            Return w
        End Get
    End Property

    Public Function Modifierad() As Boolean
        ' Read-and-reset: a second call returns False until the list changes again.
        Dim b As Boolean = m_bModified
        m_bModified = False
        Return b
    End Function

    Public Sub SetIndataParam()
        With synolorApp.InputParam
            ' The row count is stored first, and GetIndataParam reads it to know how many rows to
            ' fetch; each row is stored under its index i.
            .SetIndataParamInteger(enumInPar.eArmering_Inlagd_Bojning_rad_Antal, m_Bars.Count, 0, 0)
            For i = 0 To m_Bars.Count - 1
                .SetIndataParamInteger(enumInPar.eArmering_Inlagd_Bojning_rad_kol_Antal, m_Bars(i).Antal, 0, i)
                .SetIndataParamSingle(enumInPar.eArmering_Inlagd_Bojning_rad_kol_Diam, m_Bars(i).Diam, 0, i)
                .SetIndataParamSingle(enumInPar.eArmering_Inlagd_Bojning_rad_kol_xBeg, m_Bars(i).xBeg, 0, i)
                .SetIndataParamSingle(enumInPar.eArmering_Inlagd_Bojning_rad_kol_xEnd, m_Bars(i).xEnd, 0, i)
                .SetIndataParamInteger(enumInPar.eArmering_Inlagd_Bojning_rad_kol_Kant, CInt(m_Bars(i).Kant), 0, i)
            Next
        End With
    End Sub

    Public Sub GetIndataParam()
        ' Replaces the list rather than merging into it.
        m_Bars.Clear()
        With synolorApp.InputParam
            For i = 0 To .GetIndataParamInteger(enumInPar.eArmering_Inlagd_Bojning_rad_Antal, 0, 0) - 1
                Dim b As New structBar
                b.Antal = .GetIndataParamInteger(enumInPar.eArmering_Inlagd_Bojning_rad_kol_Antal, 0, i)
                b.Diam = .GetIndataParamSingle(enumInPar.eArmering_Inlagd_Bojning_rad_kol_Diam, 0, i)
                b.xBeg = .GetIndataParamSingle(enumInPar.eArmering_Inlagd_Bojning_rad_kol_xBeg, 0, i)
                b.xEnd = .GetIndataParamSingle(enumInPar.eArmering_Inlagd_Bojning_rad_kol_xEnd, 0, i)
                b.Kant = CType(.GetIndataParamInteger(enumInPar.eArmering_Inlagd_Bojning_rad_kol_Kant, 0, i), enumKant)
                m_Bars.Add(b)
            Next
        End With
        ' Rows just loaded are not counted as a user change.
        m_bModified = False
    End Sub
End Class
