Imports System.Configuration

Namespace My

    ''' <summary>User settings: the diagrams' display choices and the manual's address.</summary>
    Partial Friend NotInheritable Class MySettings
        Inherits ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the instance so reads and writes from several threads go through a
        ''' locked wrapper; the single instance is made when the class is first used and shared by
        ''' every caller.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        ''' <summary>
        ''' Callers reach the same instance through My.Settings below; values changed on it stay in
        ''' memory until the settings are saved.
        ''' </summary>
        Public Shared ReadOnly Property [Default] As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Each Boolean setting follows one pattern: the indexer key must match the property name,
        ''' or the lookup throws SettingsPropertyNotFoundException. UserScopedSetting makes the
        ''' value writable per user, and DefaultSettingValue "True" keeps the option on until the
        ''' user turns it off.
        ''' </summary>
        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property BendingAmount_min As Boolean
            Get
                ' A user who has never changed the option gets True from the default attribute;
                ' after setting False and saving, the stored False comes back instead.
                Return CBool(Me("BendingAmount_min"))
            End Get
            Set(value As Boolean)
                ' Setting through the indexer raises the base class's SettingChanging event, which
                ' can cancel the change, and then PropertyChanged once the value is stored.
                Me("BendingAmount_min") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property BendingAmount_max As Boolean
            Get
                Return CBool(Me("BendingAmount_max"))
            End Get
            Set(value As Boolean)
                Me("BendingAmount_max") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property ShearAmount As Boolean
            Get
                Return CBool(Me("ShearAmount"))
            End Get
            Set(value As Boolean)
                Me("ShearAmount") = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing here ties one setting to another, so any combination of these switches can be
        ''' stored and read back independently.
        ''' </summary>
        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property Graph_ULS_MEd As Boolean
            Get
                Return CBool(Me("Graph_ULS_MEd"))
            End Get
            Set(value As Boolean)
                Me("Graph_ULS_MEd") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property Graph_ULS_NEd As Boolean
            Get
                Return CBool(Me("Graph_ULS_NEd"))
            End Get
            Set(value As Boolean)
                Me("Graph_ULS_NEd") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property Graph_SLS_MEd As Boolean
            Get
                Return CBool(Me("Graph_SLS_MEd"))
            End Get
            Set(value As Boolean)
                Me("Graph_SLS_MEd") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property Graph_SLS_NED As Boolean
            Get
                Return CBool(Me("Graph_SLS_NED"))
            End Get
            Set(value As Boolean)
                Me("Graph_SLS_NED") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property BendingDemand As Boolean
            Get
                Return CBool(Me("BendingDemand"))
            End Get
            Set(value As Boolean)
                Me("BendingDemand") = value
            End Set
        End Property

        ''' <summary>
        ''' Like the others, the getter converts the stored object with CBool; the stored value
        ''' already has the property's Boolean type, so no parsing of text happens at read time.
        ''' </summary>
        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property BendingSpecification As Boolean
            Get
                Return CBool(Me("BendingSpecification"))
            End Get
            Set(value As Boolean)
                Me("BendingSpecification") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property BendingCurves As Boolean
            Get
                Return CBool(Me("BendingCurves"))
            End Get
            Set(value As Boolean)
                Me("BendingCurves") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property ULSBendingActingCurves As Boolean
            Get
                Return CBool(Me("ULSBendingActingCurves"))
            End Get
            Set(value As Boolean)
                Me("ULSBendingActingCurves") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property SLSBendingCurves As Boolean
            Get
                Return CBool(Me("SLSBendingCurves"))
            End Get
            Set(value As Boolean)
                Me("SLSBendingCurves") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property BendingCoverCurve As Boolean
            Get
                Return CBool(Me("BendingCoverCurve"))
            End Get
            Set(value As Boolean)
                Me("BendingCoverCurve") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property ShowAso As Boolean
            Get
                Return CBool(Me("ShowAso"))
            End Get
            Set(value As Boolean)
                Me("ShowAso") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property ULSShear As Boolean
            Get
                Return CBool(Me("ULSShear"))
            End Get
            Set(value As Boolean)
                Me("ULSShear") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property ULSShearCurves As Boolean
            Get
                Return CBool(Me("ULSShearCurves"))
            End Get
            Set(value As Boolean)
                Me("ULSShearCurves") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property ULSShearDemand As Boolean
            Get
                Return CBool(Me("ULSShearDemand"))
            End Get
            Set(value As Boolean)
                Me("ULSShearDemand") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property ShearCoverCurve As Boolean
            Get
                Return CBool(Me("ShearCoverCurve"))
            End Get
            Set(value As Boolean)
                Me("ShearCoverCurve") = value
            End Set
        End Property

        <UserScopedSetting, DefaultSettingValue("True")>
        Public Property FatigueSst As Boolean
            Get
                Return CBool(Me("FatigueSst"))
            End Get
            Set(value As Boolean)
                Me("FatigueSst") = value
            End Set
        End Property

        ''' <summary>
        ''' StoreEnvelopes is the only Boolean here whose default is "False", so it stays off for a
        ''' new user until switched on.
        ''' </summary>
        <UserScopedSetting, DefaultSettingValue("False")>
        Public Property StoreEnvelopes As Boolean
            Get
                Return CBool(Me("StoreEnvelopes"))
            End Get
            Set(value As Boolean)
                Me("StoreEnvelopes") = value
            End Set
        End Property

        ''' <summary>Web address of the user manual.</summary>
        <ApplicationScopedSetting, DefaultSettingValue("https://www.synolor.se/manual/")>
        Public ReadOnly Property ManualUrl As String
            Get
                ' Application scoped and read-only: the value comes from the application
                ' configuration, or from the DefaultSettingValue attribute when the configuration
                ' has none, and Save never writes it back.
                Return CStr(Me("ManualUrl"))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' HideModuleName lets callers write My.Settings instead of qualifying with the module name.
    ''' </summary>
    <HideModuleName>
    Friend Module MySettingsProperty
        ''' <summary>
        ''' Returns the same synchronized instance as MySettings.Default, so both routes read and
        ''' write the same values.
        ''' </summary>
        Friend ReadOnly Property Settings As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
