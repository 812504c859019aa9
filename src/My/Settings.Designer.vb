Namespace My

    ''' <summary>
    ''' The program's settings: the registration details that the Register Product form stores, the
    ''' product code (24 professional, 23 standard) and the vendor's licence page.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Setting_RegistrationKey() As String
            Get
                Return CType(Me("Setting_RegistrationKey"), String)
            End Get
            Set(ByVal value As String)
                Me("Setting_RegistrationKey") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Setting_RegisteredName() As String
            Get
                Return CType(Me("Setting_RegisteredName"), String)
            End Get
            Set(ByVal value As String)
                Me("Setting_RegisteredName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Setting_RegisteredUntil() As String
            Get
                Return CType(Me("Setting_RegisteredUntil"), String)
            End Get
            Set(ByVal value As String)
                Me("Setting_RegisteredUntil") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("24")> _
        Public Property Setting_ProductCode() As String
            Get
                Return CType(Me("Setting_ProductCode"), String)
            End Get
            Set(ByVal value As String)
                Me("Setting_ProductCode") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.vendor.example/")> _
        Public ReadOnly Property Setting_LicencePage() As String
            Get
                Return CType(Me("Setting_LicencePage"), String)
            End Get
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.BeldeNor.My.MySettings
            Get
                Return Global.BeldeNor.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
