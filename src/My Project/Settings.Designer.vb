Namespace My

    'User-scoped options of frmMain, kept in the user's settings file.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
#If _MyType = "WindowsForms" Then
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bAutoChangeLine() As Boolean
            Get
                Return CType(Me("bAutoChangeLine"), Boolean)
            End Get
            Set(value As Boolean)
                Me("bAutoChangeLine") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bAppendCRLF() As Boolean
            Get
                Return CType(Me("bAppendCRLF"), Boolean)
            End Get
            Set(value As Boolean)
                Me("bAppendCRLF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bCmdEnable() As Boolean
            Get
                Return CType(Me("bCmdEnable"), Boolean)
            End Get
            Set(value As Boolean)
                Me("bCmdEnable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bClrDataAfterTx() As Boolean
            Get
                Return CType(Me("bClrDataAfterTx"), Boolean)
            End Get
            Set(value As Boolean)
                Me("bClrDataAfterTx") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bHexDisplay() As Boolean
            Get
                Return CType(Me("bHexDisplay"), Boolean)
            End Get
            Set(value As Boolean)
                Me("bHexDisplay") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bLoopSend() As Boolean
            Get
                Return CType(Me("bLoopSend"), Boolean)
            End Get
            Set(value As Boolean)
                Me("bLoopSend") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bNotLogData() As Boolean
            Get
                Return CType(Me("bNotLogData"), Boolean)
            End Get
            Set(value As Boolean)
                Me("bNotLogData") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property iProtocalIndex() As Integer
            Get
                Return CType(Me("iProtocalIndex"), Integer)
            End Get
            Set(value As Integer)
                Me("iProtocalIndex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property iLoopSendInterval() As Integer
            Get
                Return CType(Me("iLoopSendInterval"), Integer)
            End Get
            Set(value As Integer)
                Me("iLoopSendInterval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RemHosts() As String
            Get
                Return CType(Me("RemHosts"), String)
            End Get
            Set(value As String)
                Me("RemHosts") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RemPorts() As String
            Get
                Return CType(Me("RemPorts"), String)
            End Get
            Set(value As String)
                Me("RemPorts") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.SocketTester.My.MySettings
            Get
                Return Global.SocketTester.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
