Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18080/")> _
        Public ReadOnly Property cloudAPIUrl() As String
            Get
                Return CType(Me("cloudAPIUrl"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18080/")> _
        Public ReadOnly Property connectCheckUrl() As String
            Get
                Return CType(Me("connectCheckUrl"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18080/help")> _
        Public ReadOnly Property ePAPUrlInfo() As String
            Get
                Return CType(Me("ePAPUrlInfo"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public ReadOnly Property DownloadTimeout() As Integer
            Get
                Return CType(Me("DownloadTimeout"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public ReadOnly Property UploadTimeout() As Integer
            Get
                Return CType(Me("UploadTimeout"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("60")> _
        Public ReadOnly Property MaximumCheckTime() As Integer
            Get
                Return CType(Me("MaximumCheckTime"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("10000")> _
        Public ReadOnly Property CloudApiRequestTimeout() As Integer
            Get
                Return CType(Me("CloudApiRequestTimeout"), Integer)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.Jalnorex.Pap05.Tools.ePAPCloudConnectChecker.My.MySettings
            Get
                Return Global.Jalnorex.Pap05.Tools.ePAPCloudConnectChecker.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
