Option Strict On
Option Explicit On

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ' The database access is read from the encrypted access file at each start and held in
        ' memory only, so that Save never writes it to the user settings file in plain text.
        Public Property Local_Servidor As String = ""
        Public Property Nome_Banco As String = ""
        Public Property Usuario_Banco As String = ""
        Public Property Senha_Banco As String = ""

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RasaoSocial() As String
            Get
                Return CType(Me("RasaoSocial"), String)
            End Get
            Set(value As String)
                Me("RasaoSocial") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property BuscandoVenda() As String
            Get
                Return CType(Me("BuscandoVenda"), String)
            End Get
            Set(value As String)
                Me("BuscandoVenda") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.MelreTo.My.MySettings
            Get
                Return Global.MelreTo.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
