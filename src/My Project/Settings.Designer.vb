Namespace My
    ''' <summary>
    ''' The user's last choices, empty by default, written by Save and read back at the next start.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property myLastSQLiteFile() As String
            Get
                Return CType(Me("myLastSQLiteFile"), String)
            End Get
            Set(value As String)
                Me("myLastSQLiteFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property myLastPackageName() As String
            Get
                Return CType(Me("myLastPackageName"), String)
            End Get
            Set(value As String)
                Me("myLastPackageName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property myOutputPath() As String
            Get
                Return CType(Me("myOutputPath"), String)
            End Get
            Set(value As String)
                Me("myOutputPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property myLast_Class_postfix() As String
            Get
                Return CType(Me("myLast_Class_postfix"), String)
            End Get
            Set(value As String)
                Me("myLast_Class_postfix") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property myLast_Class_pretfix() As String
            Get
                Return CType(Me("myLast_Class_pretfix"), String)
            End Get
            Set(value As String)
                Me("myLast_Class_pretfix") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property myLast_DbName() As String
            Get
                Return CType(Me("myLast_DbName"), String)
            End Get
            Set(value As String)
                Me("myLast_DbName") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.FenreNo.My.MySettings
            Get
                Return Global.FenreNo.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
