' The business layer's settings (My.Settings); ParrascopeUrl, when set, is the address that the
' Wyoming Parrascope upload sends to instead of its own test or live address.
Option Strict On
Option Explicit On

Namespace My

    Partial Public NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public ReadOnly Property ParrascopeUrl() As String
            Get
                Return CType(Me("ParrascopeUrl"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.JalnoRen.Business.My.MySettings
            Get
                Return Global.JalnoRen.Business.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
