Option Strict On
Option Explicit On

Namespace My

    ' User-scoped settings. server is the folder that holds the vaults (see the stand-in vault in
    ' stubs/); vault, username and password sign in. The defaults stand only in these attributes:
    ' under Mono, a userSettings section in the program's .config keeps Save from writing anything.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ' Mono's settings provider writes a setting that still holds its default as an empty value,
        ' which reads back as "" after a restart: each value is set again so that it is written.
        Public Overrides Sub Save()
            For Each setting As Global.System.Configuration.SettingsProperty In Me.Properties
                Me(setting.Name) = Me(setting.Name)
            Next
            MyBase.Save()
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("/tmp/Design_Vault")> _
        Public Property saved_dir() As String
            Get
                Return CType(Me("saved_dir"), String)
            End Get
            Set(ByVal value As String)
                Me("saved_dir") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property saved_tb1() As Global.Autodesk.Connectivity.WebServices.PropDef
            Get
                Return CType(Me("saved_tb1"), Global.Autodesk.Connectivity.WebServices.PropDef)
            End Get
            Set(ByVal value As Global.Autodesk.Connectivity.WebServices.PropDef)
                Me("saved_tb1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property saved_tb2() As Global.Autodesk.Connectivity.WebServices.PropDef
            Get
                Return CType(Me("saved_tb2"), Global.Autodesk.Connectivity.WebServices.PropDef)
            End Get
            Set(ByVal value As Global.Autodesk.Connectivity.WebServices.PropDef)
                Me("saved_tb2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property saved_tb3() As Global.Autodesk.Connectivity.WebServices.PropDef
            Get
                Return CType(Me("saved_tb3"), Global.Autodesk.Connectivity.WebServices.PropDef)
            End Get
            Set(ByVal value As Global.Autodesk.Connectivity.WebServices.PropDef)
                Me("saved_tb3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property saved_tb4() As Global.Autodesk.Connectivity.WebServices.PropDef
            Get
                Return CType(Me("saved_tb4"), Global.Autodesk.Connectivity.WebServices.PropDef)
            End Get
            Set(ByVal value As Global.Autodesk.Connectivity.WebServices.PropDef)
                Me("saved_tb4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property saved_tb5() As Global.Autodesk.Connectivity.WebServices.PropDef
            Get
                Return CType(Me("saved_tb5"), Global.Autodesk.Connectivity.WebServices.PropDef)
            End Get
            Set(ByVal value As Global.Autodesk.Connectivity.WebServices.PropDef)
                Me("saved_tb5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property tb1_skip() As Integer
            Get
                Return CType(Me("tb1_skip"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("tb1_skip") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property tb2_skip() As Integer
            Get
                Return CType(Me("tb2_skip"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("tb2_skip") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property tb3_skip() As Integer
            Get
                Return CType(Me("tb3_skip"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("tb3_skip") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property tb4_skip() As Integer
            Get
                Return CType(Me("tb4_skip"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("tb4_skip") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property tb5_skip() As Integer
            Get
                Return CType(Me("tb5_skip"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("tb5_skip") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("/tmp/DesignVault")> _
        Public Property server() As String
            Get
                Return CType(Me("server"), String)
            End Get
            Set(ByVal value As String)
                Me("server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Vault")> _
        Public Property vault() As String
            Get
                Return CType(Me("vault"), String)
            End Get
            Set(ByVal value As String)
                Me("vault") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Administrator")> _
        Public Property username() As String
            Get
                Return CType(Me("username"), String)
            End Get
            Set(ByVal value As String)
                Me("username") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property password() As String
            Get
                Return CType(Me("password"), String)
            End Get
            Set(ByVal value As String)
                Me("password") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.DesignVault.My.MySettings
            Get
                Return Global.DesignVault.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
