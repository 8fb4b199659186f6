Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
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
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ASkin() As String
            Get
                Return CType(Me("ASkin"), String)
            End Get
            Set(value As String)
                Me("ASkin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ChangUser() As String
            Get
                Return CType(Me("ChangUser"), String)
            End Get
            Set(value As String)
                Me("ChangUser") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property DataShowCount() As Integer
            Get
                Return CType(Me("DataShowCount"), Integer)
            End Get
            Set(value As Integer)
                Me("DataShowCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Database() As String
            Get
                Return CType(Me("Database"), String)
            End Get
            Set(value As String)
                Me("Database") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property FirstStart() As Integer
            Get
                Return CType(Me("FirstStart"), Integer)
            End Get
            Set(value As Integer)
                Me("FirstStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LastUser() As String
            Get
                Return CType(Me("LastUser"), String)
            End Get
            Set(value As String)
                Me("LastUser") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property LinkType() As String
            Get
                Return CType(Me("LinkType"), String)
            End Get
            Set(value As String)
                Me("LinkType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MuSitelLink() As String
            Get
                Return CType(Me("MuSitelLink"), String)
            End Get
            Set(value As String)
                Me("MuSitelLink") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Pwd() As String
            Get
                Return CType(Me("Pwd"), String)
            End Get
            Set(value As String)
                Me("Pwd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Server() As String
            Get
                Return CType(Me("Server"), String)
            End Get
            Set(value As String)
                Me("Server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Site() As String
            Get
                Return CType(Me("Site"), String)
            End Get
            Set(value As String)
                Me("Site") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SiteAll() As String
            Get
                Return CType(Me("SiteAll"), String)
            End Get
            Set(value As String)
                Me("SiteAll") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SiteNo() As String
            Get
                Return CType(Me("SiteNo"), String)
            End Get
            Set(value As String)
                Me("SiteNo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SiteProduct() As String
            Get
                Return CType(Me("SiteProduct"), String)
            End Get
            Set(value As String)
                Me("SiteProduct") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Uid() As String
            Get
                Return CType(Me("Uid"), String)
            End Get
            Set(value As String)
                Me("Uid") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property VersionType() As Integer
            Get
                Return CType(Me("VersionType"), Integer)
            End Get
            Set(value As Integer)
                Me("VersionType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8088/")> _
        Public Property WebService() As String
            Get
                Return CType(Me("WebService"), String)
            End Get
            Set(value As String)
                Me("WebService") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property WebserviceLocal() As String
            Get
                Return CType(Me("WebserviceLocal"), String)
            End Get
            Set(value As String)
                Me("WebserviceLocal") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.iExcel.My.MySettings
            Get
                Return Global.iExcel.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
