Option Strict On
Option Explicit On

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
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
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property HSPixels() As Integer
            Get
                Return CType(Me("HSPixels"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("HSPixels") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property TopLeft() As Boolean
            Get
                Return CType(Me("TopLeft"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("TopLeft") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property TopRight() As Boolean
            Get
                Return CType(Me("TopRight"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("TopRight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property BottomLeft() As Boolean
            Get
                Return CType(Me("BottomLeft"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BottomLeft") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property BottomRight() As Boolean
            Get
                Return CType(Me("BottomRight"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BottomRight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DimScreen() As Boolean
            Get
                Return CType(Me("DimScreen"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DimScreen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property UseAero() As Boolean
            Get
                Return CType(Me("UseAero"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UseAero") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property RefreshIcons() As Boolean
            Get
                Return CType(Me("RefreshIcons"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("RefreshIcons") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property TileSize() As Boolean
            Get
                Return CType(Me("TileSize"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("TileSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property UseShortPath() As Boolean
            Get
                Return CType(Me("UseShortPath"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UseShortPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CustomFolder1() As String
            Get
                Return CType(Me("CustomFolder1"), String)
            End Get
            Set(ByVal value As String)
                Me("CustomFolder1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CustomFolder2() As String
            Get
                Return CType(Me("CustomFolder2"), String)
            End Get
            Set(ByVal value As String)
                Me("CustomFolder2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CustomFolder3() As String
            Get
                Return CType(Me("CustomFolder3"), String)
            End Get
            Set(ByVal value As String)
                Me("CustomFolder3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CustomFolder4() As String
            Get
                Return CType(Me("CustomFolder4"), String)
            End Get
            Set(ByVal value As String)
                Me("CustomFolder4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CustomFolder5() As String
            Get
                Return CType(Me("CustomFolder5"), String)
            End Get
            Set(ByVal value As String)
                Me("CustomFolder5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CustomFolder6() As String
            Get
                Return CType(Me("CustomFolder6"), String)
            End Get
            Set(ByVal value As String)
                Me("CustomFolder6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property CustomTileSize() As Boolean
            Get
                Return CType(Me("CustomTileSize"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("CustomTileSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property CustomTile() As Integer
            Get
                Return CType(Me("CustomTile"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("CustomTile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ShowHowto() As Boolean
            Get
                Return CType(Me("ShowHowto"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowHowto") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.JumpPad.My.MySettings
            Get
                Return Global.JumpPad.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
