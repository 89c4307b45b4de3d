Namespace My

    ''' <summary>
    ''' The settings kept in Settings.settings: the nine hotkeys as virtual-key codes, with the
    ''' designer's button texts as defaults, user scoped and saved by SaveMySettingsOnExit when the
    ''' application shuts down, and the background image choice, application scoped and read only.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)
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

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("101")> _
        Public Property key_3p() As Byte
            Get
                Return CType(Me("key_3p"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("key_3p") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property key_fov_1p() As Byte
            Get
                Return CType(Me("key_fov_1p"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("key_fov_1p") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("102")> _
        Public Property key_fov_3p() As Byte
            Get
                Return CType(Me("key_fov_3p"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("key_fov_3p") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("103")> _
        Public Property key_fov_1p_in() As Byte
            Get
                Return CType(Me("key_fov_1p_in"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("key_fov_1p_in") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("97")> _
        Public Property key_fov_1p_out() As Byte
            Get
                Return CType(Me("key_fov_1p_out"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("key_fov_1p_out") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("105")> _
        Public Property key_fov_3p_in() As Byte
            Get
                Return CType(Me("key_fov_3p_in"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("key_fov_3p_in") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("99")> _
        Public Property key_fov_3p_out() As Byte
            Get
                Return CType(Me("key_fov_3p_out"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("key_fov_3p_out") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("104")> _
        Public Property key_height_up() As Byte
            Get
                Return CType(Me("key_height_up"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("key_height_up") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("98")> _
        Public Property key_height_down() As Byte
            Get
                Return CType(Me("key_height_down"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("key_height_down") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public ReadOnly Property blooper() As String
            Get
                Return CType(Me("blooper"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Skyline.My.MySettings
            Get
                Return Global.Skyline.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
