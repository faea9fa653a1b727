Imports System.Globalization

''' <summary>An integer value with limits.</summary>
Public Class clsHelTal
    ''' <summary>
    ''' Changed only through the num setter, which sets m_Modifierad; the constructor writes the
    ''' default directly, so the default does not count as a change.
    ''' </summary>
    Private m_num As Integer
    Private m_Modifierad As Boolean

    Public Property MinTal As Integer = Integer.MinValue
    Public Property MaxTal As Integer = Integer.MaxValue

    Public Sub New()
    End Sub

    Public Sub New(MinTal As Integer, MaxTal As Integer, defaultValue As Integer)
        Me.MinTal = MinTal
        Me.MaxTal = MaxTal
        m_num = defaultValue
    End Sub

    Public Property num As Integer
        Get
            Return m_num
        End Get
        Set(value As Integer)
            ' Assigning the same value leaves the flag as it was.
            If value <> m_num Then
                m_num = value
                m_Modifierad = True
            End If
        End Set
    End Property

    Public ReadOnly Property txt As String
        Get
            Return m_num.ToString(CultureInfo.InvariantCulture)
        End Get
    End Property

    ''' <summary>Read and clear.</summary>
    Public Function Modifierad() As Boolean
        Dim b As Boolean = m_Modifierad
        m_Modifierad = False
        Return b
    End Function

    ''' <summary>Accepts a whole number within the limits; else a message and bCancel.</summary>
    Public Function Validate(szText As String, ByRef bCancel As Boolean) As String
        Dim v As Integer
        ' Leading and trailing spaces and a sign are accepted, e.g. " 007 " stores 7 and returns
        ' "7"; a number outside the limits is rejected like text that is no number.
        If ParseHel(szText, v) AndAlso v >= MinTal AndAlso v <= MaxTal Then
            num = v
            Return txt
        End If
        ' bCancel is only ever set to True here, so the caller must start it as False; the
        ' rejected text is returned unchanged.
        bCancel = True
        clsFlyttal.ShowLimits(MinTal.ToString(CultureInfo.InvariantCulture), MaxTal.ToString(CultureInfo.InvariantCulture), szText)
        Return szText
    End Function

    Private Shared Function ParseHel(s As String, ByRef v As Integer) As Boolean
        If s Is Nothing Then Return False
        Return Integer.TryParse(s.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, v)
    End Function
End Class
