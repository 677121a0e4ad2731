' The application and user settings read through My.Settings (the project's Settings.settings).
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Mono writes a user setting that still has its default value as an empty value: each
        ''' one read is set to itself first, so the file keeps what the next start reads.
        ''' </summary>
        Public Overrides Sub Save()
            For Each v As Global.System.Configuration.SettingsPropertyValue In PropertyValues
                v.PropertyValue = v.PropertyValue
            Next
            MyBase.Save()
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("localhost")>
        Public Property DBHost() As String
            Get
                Return CType(Me("DBHost"), String)
            End Get
            Set(ByVal value As String)
                Me("DBHost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property PreviousHosts() As String
            Get
                Return CType(Me("PreviousHosts"), String)
            End Get
            Set(ByVal value As String)
                Me("PreviousHosts") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property CodiceLingua() As String
            Get
                Return CType(Me("CodiceLingua"), String)
            End Get
            Set(ByVal value As String)
                Me("CodiceLingua") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public ReadOnly Property ConfType() As String
            Get
                Return CType(Me("ConfType"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1.0.0")>
        Public ReadOnly Property DBVersion() As String
            Get
                Return CType(Me("DBVersion"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public ReadOnly Property ActionLog() As String
            Get
                Return CType(Me("ActionLog"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("%ProgramFiles%\EchoBus\EchoBusConfigurator.exe")>
        Public ReadOnly Property EchoBusConfigurator() As String
            Get
                Return CType(Me("EchoBusConfigurator"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("GalteroMap")>
        Public ReadOnly Property PercorsoGalteroMap() As String
            Get
                Return CType(Me("PercorsoGalteroMap"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public ReadOnly Property EnableSetNoLogoGALTERO() As String
            Get
                Return CType(Me("EnableSetNoLogoGALTERO"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public ReadOnly Property EnableChIILogoGALTERO() As String
            Get
                Return CType(Me("EnableChIILogoGALTERO"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public ReadOnly Property EnableMultiLanguage() As String
            Get
                Return CType(Me("EnableMultiLanguage"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("3.0")>
        Public ReadOnly Property SimpleProgVersion() As String
            Get
                Return CType(Me("SimpleProgVersion"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("domo")>
        Public ReadOnly Property DBName() As String
            Get
                Return CType(Me("DBName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("DOMOUSR")>
        Public ReadOnly Property userDB() As String
            Get
                Return CType(Me("userDB"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("<password>")>
        Public ReadOnly Property passDB() As String
            Get
                Return CType(Me("passDB"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.ZenleLin.My.MySettings
            Get
                Return Global.ZenleLin.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
