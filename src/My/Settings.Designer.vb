Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LastComUsed() As String
            Get
                Return CType(Me("LastComUsed"), String)
            End Get
            Set(ByVal value As String)
                Me("LastComUsed") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LastBaudRate() As String
            Get
                Return CType(Me("LastBaudRate"), String)
            End Get
            Set(ByVal value As String)
                Me("LastBaudRate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LastParity() As String
            Get
                Return CType(Me("LastParity"), String)
            End Get
            Set(ByVal value As String)
                Me("LastParity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LastDataBits() As String
            Get
                Return CType(Me("LastDataBits"), String)
            End Get
            Set(ByVal value As String)
                Me("LastDataBits") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.CysaTix.My.MySettings
            Get
                Return Global.CysaTix.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
