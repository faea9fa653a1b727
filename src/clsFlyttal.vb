Imports System.Globalization

''' <summary>A value with limits and format; num in SI, txt shows num * 10^base.</summary>
Public Class clsFlyttal
    Private m_num As Single
    Private m_Modifierad As Boolean

    Public Property MinTal As Single = Single.MinValue
    Public Property MaxTal As Single = Single.MaxValue
    Public Property FormatTal As String = "0.00"
    ''' <summary>Decimal exponent of the display unit (3: mm).</summary>
    Public Property base As Integer = 0

    Public Sub New()
    End Sub

    Public Sub New(MinTal As Single, MaxTal As Single, FormatTal As String, Optional defaultValue As Single = 0)
        Me.MinTal = MinTal
        Me.MaxTal = MaxTal
        Me.FormatTal = FormatTal
        m_num = defaultValue
    End Sub

    Public Property num As Single
        Get
            Return m_num
        End Get
        Set(value As Single)
            If value <> m_num Then
                m_num = value
                m_Modifierad = True
            End If
        End Set
    End Property

    ''' <summary>The value in mm.</summary>
    Public ReadOnly Property nummm As Single
        Get
            Return m_num * 1000.0F
        End Get
    End Property

    Public Property txt As String
        Get
            Return (m_num * Math.Pow(10, base)).ToString(FormatTal, CultureInfo.InvariantCulture)
        End Get
        Set(value As String)
            Dim v As Double
            If Not ParseTal(value, v) Then v = 0
            num = CSng(v / Math.Pow(10, base))
        End Set
    End Property

    ''' <summary>The value as text in SI units.</summary>
    Public WriteOnly Property txtbase As String
        Set(value As String)
            Dim v As Double
            If Not ParseTal(value, v) Then v = 0
            num = CSng(v)
        End Set
    End Property

    ''' <summary>Read and clear.</summary>
    Public Function Modifierad() As Boolean
        Dim b As Boolean = m_Modifierad
        m_Modifierad = False
        Return b
    End Function

    ''' <summary>Accepts a number within the limits; else a message and bCancel.</summary>
    Public Function Validate(szText As String, ByRef bCancel As Boolean) As String
        Dim v As Double
        Dim f As Double = Math.Pow(10, base)
        If ParseTal(szText, v) AndAlso v / f >= MinTal AndAlso v / f <= MaxTal Then
            num = CSng(v / f)
            Return txt
        End If
        bCancel = True
        ShowLimits((MinTal * f).ToString(FormatTal, CultureInfo.InvariantCulture), (MaxTal * f).ToString(FormatTal, CultureInfo.InvariantCulture), szText)
        Return szText
    End Function

    ''' <summary>Invariant parse; a comma counts as a point.</summary>
    Friend Shared Function ParseTal(s As String, ByRef v As Double) As Boolean
        If s Is Nothing Then Return False
        Return Double.TryParse(s.Trim().Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, v) AndAlso Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v)
    End Function

    ''' <summary>The refusal shown last, until the program is idle again.</summary>
    Private Shared s_szVisad As String

    ''' <summary>One message per refusal: Mono validates a box twice when another text box is clicked.</summary>
    Friend Shared Sub ShowLimits(szMin As String, szMax As String, szText As String)
        Dim sz As String = szMin & vbLf & szMax & vbLf & szText
        If sz = s_szVisad Then Exit Sub
        If clsfrm.CurrentLanguage = enumLanguage.Sv Then
            MsgBox("Värdet måste ligga mellan " & szMin & " och " & szMax, MsgBoxStyle.Exclamation, Application.ProductName)
        Else
            MsgBox("The value must be between " & szMin & " and " & szMax, MsgBoxStyle.Exclamation, Application.ProductName)
        End If
        s_szVisad = sz
        AddHandler Application.Idle, AddressOf Idle
    End Sub

    Private Shared Sub Idle(sender As Object, e As EventArgs)
        RemoveHandler Application.Idle, AddressOf Idle
        s_szVisad = Nothing
    End Sub
End Class
