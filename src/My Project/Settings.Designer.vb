Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        ''' <summary>
        ''' Mono saves a setting that still holds its default value as empty, so each one is set to
        ''' its own value first.
        ''' </summary>
        Public Overrides Sub Save()
            For Each p As Global.System.Configuration.SettingsProperty In Me.Properties
                Me(p.Name) = Me(p.Name)
            Next
            MyBase.Save()
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property TimeToUpgradeSettings() As Boolean
            Get
                Return CType(Me("TimeToUpgradeSettings"), Boolean)
            End Get
            Set
                Me("TimeToUpgradeSettings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property DebugOn() As Boolean
            Get
                Return CType(Me("DebugOn"), Boolean)
            End Get
            Set
                Me("DebugOn") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property DebugLevel() As Integer
            Get
                Return CType(Me("DebugLevel"), Integer)
            End Get
            Set
                Me("DebugLevel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0,0,0,0,0,0,0,0,0,0")>
        Public Property EcmSerialNumbers() As String
            Get
                Return CType(Me("EcmSerialNumbers"), String)
            End Get
            Set
                Me("EcmSerialNumbers") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0,0,0,0,0,0,0,0,0,0")>
        Public Property EcmEnableds() As String
            Get
                Return CType(Me("EcmEnableds"), String)
            End Get
            Set
                Me("EcmEnableds") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1,1,1,1,1,1,1,1,1,1")>
        Public Property EcmFirstChannels() As String
            Get
                Return CType(Me("EcmFirstChannels"), String)
            End Get
            Set
                Me("EcmFirstChannels") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("7,7,7,7,7,7,7,7,7,7")>
        Public Property EcmLastChannels() As String
            Get
                Return CType(Me("EcmLastChannels"), String)
            End Get
            Set
                Me("EcmLastChannels") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1,1,1,1,1")>
        Public Property PortEnableds() As String
            Get
                Return CType(Me("PortEnableds"), String)
            End Get
            Set
                Me("PortEnableds") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0,0,0,0,0")>
        Public Property PortIsSerialPorts() As String
            Get
                Return CType(Me("PortIsSerialPorts"), String)
            End Get
            Set
                Me("PortIsSerialPorts") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("8000,8001,8002,8003,8004")>
        Public Property PortNumbers() As String
            Get
                Return CType(Me("PortNumbers"), String)
            End Get
            Set
                Me("PortNumbers") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0,0,0,0,0")>
        Public Property PortOpenOnStartups() As String
            Get
                Return CType(Me("PortOpenOnStartups"), String)
            End Get
            Set
                Me("PortOpenOnStartups") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property CsvOnStartup() As Boolean
            Get
                Return CType(Me("CsvOnStartup"), Boolean)
            End Get
            Set
                Me("CsvOnStartup") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property StartMinimized() As Boolean
            Get
                Return CType(Me("StartMinimized"), Boolean)
            End Get
            Set
                Me("StartMinimized") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EnableOnStartup() As Boolean
            Get
                Return CType(Me("EnableOnStartup"), Boolean)
            End Get
            Set
                Me("EnableOnStartup") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("5000")>
        Public Property RemoteUdpPort() As String
            Get
                Return CType(Me("RemoteUdpPort"), String)
            End Get
            Set
                Me("RemoteUdpPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CsvPath() As String
            Get
                Return CType(Me("CsvPath"), String)
            End Get
            Set
                Me("CsvPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("255.255.255.255")>
        Public Property BroadcastAddress() As String
            Get
                Return CType(Me("BroadcastAddress"), String)
            End Get
            Set
                Me("BroadcastAddress") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.tenLannovioServer.My.MySettings
            Get
                Return Global.tenLannovioServer.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
