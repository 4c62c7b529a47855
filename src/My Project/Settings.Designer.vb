Namespace My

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
        Public Property mkvtoolnix() As String
            Get
                Return CType(Me("mkvtoolnix"), String)
            End Get
            Set(ByVal value As String)
                Me("mkvtoolnix") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Rename() As Boolean
            Get
                Return CType(Me("Rename"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Rename") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Move() As Boolean
            Get
                Return CType(Me("Move"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Move") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Delete() As Boolean
            Get
                Return CType(Me("Delete"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Delete") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property UseDateTime() As Boolean
            Get
                Return CType(Me("UseDateTime"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UseDateTime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property NewFolder() As Boolean
            Get
                Return CType(Me("NewFolder"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("NewFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property PreserveFolder() As Boolean
            Get
                Return CType(Me("PreserveFolder"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("PreserveFolder") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.MKV_Optimizer.My.MySettings
            Get
                Return Global.MKV_Optimizer.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
