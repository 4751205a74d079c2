Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Greenfield() As Boolean
            Get
                Return CType(Me("Greenfield"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Greenfield") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Alcorn() As Boolean
            Get
                Return CType(Me("Alcorn"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Alcorn") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Guardian() As Boolean
            Get
                Return CType(Me("Guardian"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Guardian") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property valero() As Boolean
            Get
                Return CType(Me("valero"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("valero") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property companyName() As String
            Get
                Return CType(Me("companyName"), String)
            End Get
            Set(ByVal value As String)
                Me("companyName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property system() As String
            Get
                Return CType(Me("system"), String)
            End Get
            Set(ByVal value As String)
                Me("system") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property datalib() As String
            Get
                Return CType(Me("datalib"), String)
            End Get
            Set(ByVal value As String)
                Me("datalib") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property userid() As String
            Get
                Return CType(Me("userid"), String)
            End Get
            Set(ByVal value As String)
                Me("userid") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property password() As String
            Get
                Return CType(Me("password"), String)
            End Get
            Set(ByVal value As String)
                Me("password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property terminalFiles() As String
            Get
                Return CType(Me("terminalFiles"), String)
            End Get
            Set(ByVal value As String)
                Me("terminalFiles") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property alcornPath() As String
            Get
                Return CType(Me("alcornPath"), String)
            End Get
            Set(ByVal value As String)
                Me("alcornPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property greenfieldPath() As String
            Get
                Return CType(Me("greenfieldPath"), String)
            End Get
            Set(ByVal value As String)
                Me("greenfieldPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property guardianPath() As String
            Get
                Return CType(Me("guardianPath"), String)
            End Get
            Set(ByVal value As String)
                Me("guardianPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property valeroPath() As String
            Get
                Return CType(Me("valeroPath"), String)
            End Get
            Set(ByVal value As String)
                Me("valeroPath") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public ReadOnly Property vendor() As String
            Get
                Return CType(Me("vendor"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.ScaleTerminal.My.MySettings
            Get
                Return Global.ScaleTerminal.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
