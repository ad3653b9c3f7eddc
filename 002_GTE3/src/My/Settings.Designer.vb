Option Strict On
Option Explicit On

Namespace My

    'Benutzereinstellungen des Editors (My.Settings)
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        'Beim Beenden speichern (SaveMySettingsOnExit)
        Private Shared addedHandler As Boolean
        Private Shared addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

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
         Global.System.Configuration.DefaultSettingValueAttribute("189")> _
        Public Property Splitter1() As Integer
            Get
                Return CType(Me("Splitter1"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Splitter1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("780")> _
        Public Property Splitter2() As Integer
            Get
                Return CType(Me("Splitter2"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Splitter2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("499")> _
        Public Property Splitter3() As Integer
            Get
                Return CType(Me("Splitter3"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Splitter3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ShowWhiteSpace() As Boolean
            Get
                Return CType(Me("ShowWhiteSpace"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowWhiteSpace") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FilterFile() As String
            Get
                Return CType(Me("FilterFile"), String)
            End Get
            Set(ByVal value As String)
                Me("FilterFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Output_Path() As String
            Get
                Return CType(Me("Output_Path"), String)
            End Get
            Set(ByVal value As String)
                Me("Output_Path") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property TexturePath() As String
            Get
                Return CType(Me("TexturePath"), String)
            End Get
            Set(ByVal value As String)
                Me("TexturePath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SuchenInDateien_Path() As String
            Get
                Return CType(Me("SuchenInDateien_Path"), String)
            End Get
            Set(ByVal value As String)
                Me("SuchenInDateien_Path") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SuchenInDateien_SuchWort() As String
            Get
                Return CType(Me("SuchenInDateien_SuchWort"), String)
            End Get
            Set(ByVal value As String)
                Me("SuchenInDateien_SuchWort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("*.d")> _
        Public Property SuchenInDateien_Filter() As String
            Get
                Return CType(Me("SuchenInDateien_Filter"), String)
            End Get
            Set(ByVal value As String)
                Me("SuchenInDateien_Filter") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.GTE3.My.MySettings
            Get
                Return Global.GTE3.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
