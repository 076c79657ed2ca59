Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ' The dongle port last used for a scan.
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property port() As String
            Get
                Return CType(Me("port"), String)
            End Get
            Set(value As String)
                Me("port") = value
            End Set
        End Property

        ' The firmware file last chosen.
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property img_file() As String
            Get
                Return CType(Me("img_file"), String)
            End Get
            Set(value As String)
                Me("img_file") = value
            End Set
        End Property

        ' The address that the SSDP search for LAN gateways is sent to.
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("239.255.255.250")> _
        Public ReadOnly Property ssdp_addr() As String
            Get
                Return CType(Me("ssdp_addr"), String)
            End Get
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.calriTix.My.MySettings
            Get
                Return Global.calriTix.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
