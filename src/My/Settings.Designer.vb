Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UniAMonRutaRaiz() As String
            Get
                Return CType(Me("UniAMonRutaRaiz"), String)
            End Get
            Set(ByVal value As String)
                Me("UniAMonRutaRaiz") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UniAMonNumeroSerie() As String
            Get
                Return CType(Me("UniAMonNumeroSerie"), String)
            End Get
            Set(ByVal value As String)
                Me("UniAMonNumeroSerie") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UniAMonPorcOupadoPAlertar() As String
            Get
                Return CType(Me("UniAMonPorcOupadoPAlertar"), String)
            End Get
            Set(ByVal value As String)
                Me("UniAMonPorcOupadoPAlertar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UniAMonUltEstadoMon() As String
            Get
                Return CType(Me("UniAMonUltEstadoMon"), String)
            End Get
            Set(ByVal value As String)
                Me("UniAMonUltEstadoMon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UnidadesInexistentes() As String
            Get
                Return CType(Me("UnidadesInexistentes"), String)
            End Get
            Set(ByVal value As String)
                Me("UnidadesInexistentes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CorreosDestino() As String
            Get
                Return CType(Me("CorreosDestino"), String)
            End Get
            Set(ByVal value As String)
                Me("CorreosDestino") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property GMail() As Boolean
            Get
                Return CType(Me("GMail"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("GMail") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Otro() As Boolean
            Get
                Return CType(Me("Otro"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Otro") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SMTPUsuario() As String
            Get
                Return CType(Me("SMTPUsuario"), String)
            End Get
            Set(ByVal value As String)
                Me("SMTPUsuario") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SMTPCorreo() As String
            Get
                Return CType(Me("SMTPCorreo"), String)
            End Get
            Set(ByVal value As String)
                Me("SMTPCorreo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SMTPContrasenia() As String
            Get
                Return CType(Me("SMTPContrasenia"), String)
            End Get
            Set(ByVal value As String)
                Me("SMTPContrasenia") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("587")> _
        Public Property SMTPPuerto() As Integer
            Get
                Return CType(Me("SMTPPuerto"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SMTPPuerto") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property SMTPActivarSSL() As Boolean
            Get
                Return CType(Me("SMTPActivarSSL"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SMTPActivarSSL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("smtp.gmail.com")> _
        Public Property SMTPHost() As String
            Get
                Return CType(Me("SMTPHost"), String)
            End Get
            Set(ByVal value As String)
                Me("SMTPHost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property NombreEquipo() As String
            Get
                Return CType(Me("NombreEquipo"), String)
            End Get
            Set(ByVal value As String)
                Me("NombreEquipo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property FechaInstalacion() As Date
            Get
                Return CType(Me("FechaInstalacion"), Date)
            End Get
            Set(ByVal value As Date)
                Me("FechaInstalacion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property NumeroLicencia() As String
            Get
                Return CType(Me("NumeroLicencia"), String)
            End Get
            Set(ByVal value As String)
                Me("NumeroLicencia") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Evnelio.My.MySettings
            Get
                Return Global.Evnelio.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
