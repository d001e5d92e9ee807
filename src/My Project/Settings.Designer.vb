'------------------------------------------------------------------------------
' Die Einstellungen der Settings.settings: Anmeldung (Benutzer), Pre-/Post-Save-SQL-Dateien (Anwendung).
'------------------------------------------------------------------------------
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("localhost")>
        Public Property as_TNSName() As String
            Get
                Return CType(Me("as_TNSName"), String)
            End Get
            Set(value As String)
                Me("as_TNSName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("TORTERIO_Test")>
        Public Property as_UserName() As String
            Get
                Return CType(Me("as_UserName"), String)
            End Get
            Set(value As String)
                Me("as_UserName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("aaa")>
        Public Property as_Password() As String
            Get
                Return CType(Me("as_Password"), String)
            End Get
            Set(value As String)
                Me("as_Password") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("PreSaveSQL.sql")>
        Public ReadOnly Property as_PreSaveSQL() As String
            Get
                Return CType(Me("as_PreSaveSQL"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("PostSaveSQL.sql")>
        Public ReadOnly Property as_PostSaveSQL() As String
            Get
                Return CType(Me("as_PostSaveSQL"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.TORTERIO.OOC.My.MySettings
            Get
                Return Global.TORTERIO.OOC.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
