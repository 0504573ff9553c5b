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

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Local_Servidor() As String
            Get
                Return CType(Me("Local_Servidor"), String)
            End Get
            Set(value As String)
                Me("Local_Servidor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Nome_Banco() As String
            Get
                Return CType(Me("Nome_Banco"), String)
            End Get
            Set(value As String)
                Me("Nome_Banco") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Usuario_Banco() As String
            Get
                Return CType(Me("Usuario_Banco"), String)
            End Get
            Set(value As String)
                Me("Usuario_Banco") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Senha_Banco() As String
            Get
                Return CType(Me("Senha_Banco"), String)
            End Get
            Set(value As String)
                Me("Senha_Banco") = value
            End Set
        End Property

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
