Namespace My
    ' The user settings of App.config: the printer that reports go to.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Public Shared ReadOnly Property [Default]() As MySettings = CType(Synchronized(New MySettings()), MySettings)

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ReportPrinter() As String
            Get
                Return CType(Me("ReportPrinter"), String)
            End Get
            Set(ByVal value As String)
                Me("ReportPrinter") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.EVRADEX.My.MySettings
            Get
                Return Global.EVRADEX.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
