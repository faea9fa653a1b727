Namespace My

    ''' <summary>
    ''' User settings: the display choices of the diagrams (user scope, saved per user) and the manual's address.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property BendingAmount_min() As Boolean
            Get
                Return CType(Me("BendingAmount_min"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BendingAmount_min") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property BendingAmount_max() As Boolean
            Get
                Return CType(Me("BendingAmount_max"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BendingAmount_max") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ShearAmount() As Boolean
            Get
                Return CType(Me("ShearAmount"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShearAmount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Graph_ULS_MEd() As Boolean
            Get
                Return CType(Me("Graph_ULS_MEd"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Graph_ULS_MEd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Graph_ULS_NEd() As Boolean
            Get
                Return CType(Me("Graph_ULS_NEd"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Graph_ULS_NEd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Graph_SLS_MEd() As Boolean
            Get
                Return CType(Me("Graph_SLS_MEd"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Graph_SLS_MEd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Graph_SLS_NED() As Boolean
            Get
                Return CType(Me("Graph_SLS_NED"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Graph_SLS_NED") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property BendingDemand() As Boolean
            Get
                Return CType(Me("BendingDemand"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BendingDemand") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property BendingSpecification() As Boolean
            Get
                Return CType(Me("BendingSpecification"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BendingSpecification") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property BendingCurves() As Boolean
            Get
                Return CType(Me("BendingCurves"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BendingCurves") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ULSBendingActingCurves() As Boolean
            Get
                Return CType(Me("ULSBendingActingCurves"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ULSBendingActingCurves") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property SLSBendingCurves() As Boolean
            Get
                Return CType(Me("SLSBendingCurves"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SLSBendingCurves") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property BendingCoverCurve() As Boolean
            Get
                Return CType(Me("BendingCoverCurve"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BendingCoverCurve") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ShowAso() As Boolean
            Get
                Return CType(Me("ShowAso"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowAso") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ULSShear() As Boolean
            Get
                Return CType(Me("ULSShear"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ULSShear") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ULSShearCurves() As Boolean
            Get
                Return CType(Me("ULSShearCurves"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ULSShearCurves") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ULSShearDemand() As Boolean
            Get
                Return CType(Me("ULSShearDemand"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ULSShearDemand") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ShearCoverCurve() As Boolean
            Get
                Return CType(Me("ShearCoverCurve"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShearCoverCurve") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property FatigueSst() As Boolean
            Get
                Return CType(Me("FatigueSst"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FatigueSst") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property StoreEnvelopes() As Boolean
            Get
                Return CType(Me("StoreEnvelopes"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("StoreEnvelopes") = value
            End Set
        End Property

        ''' <summary>
        ''' Web address of the user manual (Help > Manual).
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("https://www.synolor.se/manual/")>
        Public ReadOnly Property ManualUrl() As String
            Get
                Return CType(Me("ManualUrl"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.synolor.My.MySettings
            Get
                Return Global.synolor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
