' My.Settings: the user-scoped capture mode (scChoice: 1 whole screen, 2 active window, 3 region)
' and runPaint, saved by My.Settings.Save().
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property scChoice() As Integer
            Get
                Return CType(Me("scChoice"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("scChoice") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property runPaint() As Boolean
            Get
                Return CType(Me("runPaint"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("runPaint") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.CapturaDeTela.My.MySettings
            Get
                Return Global.CapturaDeTela.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
