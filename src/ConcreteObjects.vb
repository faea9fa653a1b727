' Holds small value objects for form state: a selectable list of strings with per-item enable
' flags, a checked/unchecked value with a "J"/"N" text form, and lookups from enumFarg to colour
' names, pens and brushes. Both value classes keep a modified flag. It is set only when a setter
' actually changes the value and cleared when Modifierad is read, so a caller polls Modifierad
' once per change. The list class uses two numberings: raw array positions and positions among
' enabled items. m_Index translates the second into the first and is rebuilt by AntalItems, which
' Enable, Antal and the Index setter call. The colour class is stateless and hands out framework
' stock objects.
Option Strict Off
Option Explicit On 
Public Class clsAlternativLista
    ''' <summary>
    ''' Maps a position among enabled items to a raw array position; AntalItems rewrites its leading
    ''' entries, and entries past the enabled count keep stale values.
    ''' </summary>
    Private m_Index() As Integer
    Private m_Item() As String
    Private m_Enable() As Boolean
    ''' <summary>
    ''' Number of raw slots in use; new items go at this position and every scan over items stops
    ''' before it.
    ''' </summary>
    Private m_sAntalItems As Integer '0 baserad listindex
    ''' <summary>
    ''' Raw array position of the selected item, not a position among enabled items.
    ''' </summary>
    Private m_sIndexAllItems As Integer
    Private m_Modifierad As Boolean
    Sub New()
        m_sIndexAllItems = 0
        m_sAntalItems = 0
        m_Modifierad = False
    End Sub
    ''' <summary>
    ''' Arrays get one slot more than the input count because ReDim takes an upper bound; Std is
    ''' stored directly as the selection, so it is not range-checked and does not set the modified
    ''' flag.
    ''' </summary>
    Sub New(ByRef szAlternativ() As String, Optional ByVal Std As Integer = 0)
        Me.MaxAntal = szAlternativ.Count
        m_sAntalItems = 0
        For i As Integer = 0 To szAlternativ.Count - 1
            m_Item(m_sAntalItems) = szAlternativ(i)
            m_Enable(m_sAntalItems) = True
            m_Index(m_sAntalItems) = m_sAntalItems
            m_sAntalItems += 1
        Next
        m_sIndexAllItems = Std
        m_Modifierad = False
    End Sub
    ''' <summary>
    ''' Calling AntalItems right after the flag change keeps m_Index in step with the enabled set.
    ''' </summary>
    Sub Enable(ByVal i As Short, Optional ByVal b As Boolean = True)
        m_Enable(i) = b
        AntalItems()
    End Sub
    Public Property Index() As Integer
        Get
            Index = m_sIndexAllItems
        End Get
        Set(ByVal Value As Integer)
            ' Value counts enabled items only and is turned into a raw position before selecting:
            ' with four items and item 1 disabled, m_Index holds 0, 2, 3, so Value 1 selects raw
            ' item 2, and the getter then reads back 2.
            If Value >= 0 And Value < AntalItems() Then SetIndex(m_Index(Value))
        End Set
    End Property
    ReadOnly Property Antal() As Integer
        Get
            ' Rebuilds m_Index as a side effect each time it is read.
            Antal = AntalItems()
        End Get
    End Property
    WriteOnly Property MaxAntal() As Integer
        Set(ByVal Value As Integer)
            ' ReDim without Preserve discards all existing items and flags; the selection index is
            ' left as it was.
            ReDim m_Item(Value)
            ReDim m_Enable(Value)
            ReDim m_Index(Value)
            m_sAntalItems = 0
        End Set
    End Property
    Default Public Property Item(ByVal i As Integer) As String
        Get
            ' Positions go through m_Index, so they count enabled items as of the last AntalItems
            ' rebuild.
            Item = m_Item(m_Index(i))
        End Get
        Set(ByVal Value As String)
            m_Item(m_Index(i)) = Value
        End Set
    End Property
    Function Items() As String()
        ' Returns the backing array itself, including disabled items and unused slots past the
        ' count.
        Return m_Item
    End Function
    Public Property text() As String
        Get
            text = m_Item(Me.m_sIndexAllItems)
        End Get
        Set(ByVal szText As String)
            ' Selects by text via Find; an unmatched text leaves the selection unchanged.
            SetItem(szText)
        End Set
    End Property
    Public Property num() As Integer
        Get
            ' The stored string is converted to Integer implicitly under Option Strict Off, so a
            ' non-numeric selected item throws here.
            num = m_Item(m_sIndexAllItems)
        End Get
        Set(ByVal Value As Integer)
            ' Zero selects raw position 0 without looking at item text. Otherwise every used item,
            ' enabled or not, is parsed with CInt and the loop does not stop early, so the last
            ' matching item wins and a non-numeric item in the scan throws.
            If Value = 0 Then
                Me.SetIndex(0)
            Else
                For i As Integer = 0 To m_sAntalItems - 1
                    If Value = CInt(m_Item(i)) Then SetIndex(i)
                Next
            End If
        End Set
    End Property
    Public Property fnum() As Single
        Get
            fnum = m_Item(m_sIndexAllItems)
        End Get
        Set(ByVal Value As Single)
            ' Same scheme as num with Single parsing; a match needs exact floating-point equality
            ' with the parsed item.
            If Value = 0 Then
                SetIndex(0)
            Else
                For i As Integer = 0 To m_sAntalItems - 1
                    If Value = CSng(m_Item(i)) Then SetIndex(i)
                Next
            End If
        End Set
    End Property
    WriteOnly Property SetText() As String
        Set(ByVal sz As String)
            ' Overwrites the selected item's text in place without touching the modified flag.
            m_Item(m_sIndexAllItems) = sz
        End Set
    End Property
    ''' <summary>
    ''' Writes at a raw position and extends the count to cover it; slots skipped over below i keep
    ''' whatever ReDim or earlier writes left there.
    ''' </summary>
    Sub LetItem(ByVal i As Integer, ByVal sz As String)
        m_Item(i) = sz
        m_Enable(i) = True
        m_Index(i) = i
        If i >= m_sAntalItems Then m_sAntalItems = i + 1
    End Sub
    Function GetItem(ByVal i As Integer) As String
        GetItem = m_Item(i)
    End Function
    Private Sub SetItem(ByVal szText As String)
        Dim intIndex As Integer
        intIndex = Find(szText)
        If intIndex <> -1 Then SetIndex(intIndex)
    End Sub
    Function Find(ByVal sz As String) As Integer
        Dim i As Integer
        Dim iLen As Integer

        ' Only the trimmed length is used, while the prefix compare uses the untrimmed text: "ab
        ' " matches item "ab" (length 2, Left gives "ab"), but " ab" does not (Left gives " a").
        ' Returns the first match's raw position or -1.
        iLen = Len(Trim(sz))
        For i = 0 To m_sAntalItems - 1
            If iLen = Len(m_Item(i)) Then
                If Left(sz, iLen) = Left(m_Item(i), iLen) Then
                    Return i
                End If
            End If
        Next
        Return -1
    End Function

    Public Property IndexAllItems() As Integer
        Get
            IndexAllItems = m_sIndexAllItems
        End Get
        Set(ByVal Value As Integer)
            ' Takes a raw position, unlike the Index setter, and ignores values outside the used
            ' slots.
            If Value >= 0 And Value < m_sAntalItems Then SetIndex(Value)
        End Set
    End Property
    WriteOnly Property AddItem() As String
        Set(ByVal sz As String)
            ' Appends after the last used slot; the arrays must already be sized by MaxAntal or
            ' the array constructor, and an append past their upper bound throws.
            m_Item(m_sAntalItems) = sz
            m_Enable(m_sAntalItems) = True
            m_Index(m_sAntalItems) = m_sAntalItems
            m_sAntalItems += 1
        End Set
    End Property
    Private Sub SetIndex(ByVal i As Integer)
        ' Flags a change only when the selection actually moves, so re-selecting the current item
        ' is not reported.
        If Not i = m_sIndexAllItems Then
            m_sIndexAllItems = i
            m_Modifierad = True
        End If
    End Sub
    Function Modifierad() As Boolean
        ' Read-and-clear: a second call returns False until another change.
        Modifierad = m_Modifierad
        m_Modifierad = False
    End Function
    Private Function AntalItems() As Integer
        AntalItems = 0
        ' Compacts enabled raw positions into the front of m_Index and counts them; the function
        ' name doubles as the running count.
        For i As Integer = 0 To m_sAntalItems - 1
            If m_Enable(i) Then
                m_Index(AntalItems) = i
                AntalItems += 1
            End If
        Next
    End Function
End Class

Public Class clsCheckJN
    Private m_Checked As Boolean
    Private m_Modifierad As Boolean
    Sub New(ByVal bChecked As Boolean)
        m_Checked = bChecked
        m_Modifierad = False
    End Sub
    ''' <summary>
    ''' The parameterless form starts checked.
    ''' </summary>
    Sub New()
        m_Checked = True
        m_Modifierad = False
    End Sub
    Public Property Value() As Boolean
        Get
            Value = m_Checked
        End Get
        Set(ByVal Value As Boolean)
            SetChecked(Value)
        End Set
    End Property
    Public ReadOnly Property lValue() As Short
        Get
            ' Numeric form: 1 when checked, 0 otherwise.
            If m_Checked Then
                lValue = 1
            Else
                lValue = 0
            End If
        End Get
    End Property
    Public Property ValueJN() As String
        Get
            If m_Checked Then
                ValueJN = "J"
            Else
                ValueJN = "N"
            End If
        End Get
        Set(ByVal sz As String)
            ' Only "J" checks the box; any other text, empty included, clears it.
            SetChecked(sz = "J")
        End Set
    End Property
    ''' <summary>
    ''' Gives the same result as the ValueJN getter but cannot be assigned.
    ''' </summary>
    Public ReadOnly Property cValueJN() As String
        Get
            If m_Checked Then
                cValueJN = "J"
            Else
                cValueJN = "N"
            End If
        End Get
    End Property
    Private Sub SetChecked(ByVal b As Boolean)
        If Not b = m_Checked Then
            m_Checked = b
            m_Modifierad = True
        End If
    End Sub
    Function Modifierad() As Boolean
        Dim b As Boolean
        ' Read-and-clear, as in clsAlternativLista.
        b = m_Modifierad
        m_Modifierad = False
        Return b
    End Function
End Class

Public Class clsColour
    ''' <summary>
    ''' Unlisted members fall through to "Black"; eLera shares "Gray" with eGrey, and the eUtnGrd
    ''' members reuse plain colour names, from Purple for eUtnGrd140 down to Blue for eUtnGrd70.
    ''' </summary>
    Public Shared Function GetColourName(ByVal Fargnr As enumFarg) As String
        Select Case (Fargnr)
            Case enumFarg.eBlack : Return "Black"
            Case enumFarg.eGrey : Return "Gray"
            Case enumFarg.eLGrey : Return "LGray"
            Case enumFarg.eLera : Return "Gray"
            Case enumFarg.eBeige : Return "Beige"
            Case enumFarg.eBlue : Return "Blue"
            Case enumFarg.eBrown : Return "Brown"
            Case enumFarg.eGreen : Return "Green"
            Case enumFarg.eCyan : Return "Cyan"
            Case enumFarg.eRed : Return "Red"
            Case enumFarg.eMagenta : Return "Magenta"
            Case enumFarg.eOrangeRed : Return "OrangeRed"
            Case enumFarg.eDeepPink : Return "DeepPink"
            Case enumFarg.eYellow : Return "Yellow"
            Case enumFarg.eSand : Return "LightGoldenrodYellow"
            Case enumFarg.eWhite : Return "White"
            Case enumFarg.eUtnGrd140 : Return "Purple"
            Case enumFarg.eUtnGrd120 : Return "Magenta"
            Case enumFarg.eUtnGrd110 : Return "Red"
            Case enumFarg.eUtnGrd100 : Return "OrangeRed"
            Case enumFarg.eUtnGrd95 : Return "Yellow"
            Case enumFarg.eUtnGrd90 : Return "GreenYellow"
            Case enumFarg.eUtnGrd80 : Return "LimeGreen"
            Case enumFarg.eUtnGrd70 : Return "Blue"
            Case enumFarg.eTransparent : Return "Transparent"
            Case Else : Return "Black"
        End Select
    End Function
    ''' <summary>
    ''' Returns framework stock pens, which are shared and must not be disposed by callers; unlisted
    ''' members, the e10 to e110 steps among them, get Black.
    ''' </summary>
    Public Shared Function GetFarg(ByVal Fargnr As enumFarg) As Pen
        Select Case (Fargnr)
            Case enumFarg.eBlack : GetFarg = Pens.Black
            Case enumFarg.eBeige : GetFarg = Pens.Beige
            Case enumFarg.eBlue : GetFarg = Pens.Blue
            Case enumFarg.eBrown : GetFarg = Pens.Brown
            Case enumFarg.eGrey : GetFarg = Pens.Gray
            Case enumFarg.eLGrey : GetFarg = Pens.LightGray
            Case enumFarg.eGreen : GetFarg = Pens.Green
            Case enumFarg.eLera : GetFarg = Pens.Gray
            Case enumFarg.eCyan : GetFarg = Pens.Cyan
            Case enumFarg.eRed : GetFarg = Pens.Red
            Case enumFarg.eMagenta : GetFarg = Pens.Magenta
            Case enumFarg.eOrangeRed : GetFarg = Pens.OrangeRed
            Case enumFarg.eDeepPink : GetFarg = Pens.DeepPink
            Case enumFarg.eYellow : GetFarg = Pens.Yellow
            Case enumFarg.eSand : GetFarg = Pens.LightGoldenrodYellow
            Case enumFarg.eWhite : GetFarg = Pens.White
            Case enumFarg.eUtnGrd140 : GetFarg = Pens.Purple
            Case enumFarg.eUtnGrd120 : GetFarg = Pens.Magenta
            Case enumFarg.eUtnGrd110 : GetFarg = Pens.Red
            Case enumFarg.eUtnGrd100 : GetFarg = Pens.OrangeRed
            Case enumFarg.eUtnGrd95 : GetFarg = Pens.Yellow
            Case enumFarg.eUtnGrd90 : GetFarg = Pens.GreenYellow
            Case enumFarg.eUtnGrd80 : GetFarg = Pens.LimeGreen
            Case enumFarg.eUtnGrd70 : GetFarg = Pens.Blue
            Case enumFarg.eTransparent : GetFarg = Pens.Transparent
            Case Else : GetFarg = Pens.Black
        End Select
    End Function
    ''' <summary>
    ''' Only this lookup handles the e10 to e110 members, which run Red, Pink, Yellow, LightGreen,
    ''' Green, LightBlue, then Blue for e50 and below; unlisted members, eBeige among them, fall
    ''' through to Beige.
    ''' </summary>
    Public Shared Function GetBrush(ByVal Fargnr As enumFarg) As Brush
        Select Case (Fargnr)
            Case enumFarg.eBlack : GetBrush = Brushes.Black
            Case enumFarg.eGrey : GetBrush = Brushes.Gray
            Case enumFarg.eLGrey : GetBrush = Brushes.LightGray
            Case enumFarg.eLera : GetBrush = Brushes.Gray
            Case enumFarg.eBlue : GetBrush = Brushes.Blue
            Case enumFarg.eBrown : GetBrush = Brushes.Brown
            Case enumFarg.eGreen : GetBrush = Brushes.Green
            Case enumFarg.eCyan : GetBrush = Brushes.Cyan
            Case enumFarg.eRed : GetBrush = Brushes.Red
            Case enumFarg.eMagenta : GetBrush = Brushes.Magenta
            Case enumFarg.eYellow : GetBrush = Brushes.Yellow
            Case enumFarg.eOrangeRed : GetBrush = Brushes.OrangeRed
            Case enumFarg.eDeepPink : GetBrush = Brushes.DeepPink
            Case enumFarg.eSand : GetBrush = Brushes.Yellow
            Case enumFarg.eWhite : GetBrush = Brushes.White
            Case enumFarg.eUtnGrd140 : GetBrush = Brushes.Purple
            Case enumFarg.eUtnGrd120 : GetBrush = Brushes.Magenta
            Case enumFarg.eUtnGrd110 : GetBrush = Brushes.Red
            Case enumFarg.eUtnGrd100 : GetBrush = Brushes.OrangeRed
            Case enumFarg.eUtnGrd95 : GetBrush = Brushes.Yellow
            Case enumFarg.eUtnGrd90 : GetBrush = Brushes.GreenYellow
            Case enumFarg.eUtnGrd80 : GetBrush = Brushes.LimeGreen
            Case enumFarg.eUtnGrd70 : GetBrush = Brushes.Blue
            Case enumFarg.e110 : GetBrush = Brushes.Red
            Case enumFarg.e100 : GetBrush = Brushes.Pink
            Case enumFarg.e90 : GetBrush = Brushes.Yellow
            Case enumFarg.e80 : GetBrush = Brushes.LightGreen
            Case enumFarg.e70 : GetBrush = Brushes.Green
            Case enumFarg.e60 : GetBrush = Brushes.LightBlue
            Case enumFarg.e50 : GetBrush = Brushes.Blue
            Case enumFarg.e40 : GetBrush = Brushes.Blue
            Case enumFarg.e30 : GetBrush = Brushes.Blue
            Case enumFarg.e20 : GetBrush = Brushes.Blue
            Case enumFarg.e10 : GetBrush = Brushes.Blue
            Case enumFarg.eTransparent : GetBrush = Brushes.Transparent
            Case Else : GetBrush = Brushes.Beige
        End Select
    End Function
End Class
