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

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Languange() As String
            Get
                Return CType(Me("Languange"), String)
            End Get
            Set(ByVal value As String)
                Me("Languange") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("COM1")> _
        Public Property COM() As String
            Get
                Return CType(Me("COM"), String)
            End Get
            Set(ByVal value As String)
                Me("COM") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("9600")> _
        Public Property BaudRate() As String
            Get
                Return CType(Me("BaudRate"), String)
            End Get
            Set(ByVal value As String)
                Me("BaudRate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Technician1() As String
            Get
                Return CType(Me("Technician1"), String)
            End Get
            Set(ByVal value As String)
                Me("Technician1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Technician2() As String
            Get
                Return CType(Me("Technician2"), String)
            End Get
            Set(ByVal value As String)
                Me("Technician2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Engineer() As String
            Get
                Return CType(Me("Engineer"), String)
            End Get
            Set(ByVal value As String)
                Me("Engineer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("LORLEVO")> _
        Public Property ModName() As String
            Get
                Return CType(Me("ModName"), String)
            End Get
            Set(ByVal value As String)
                Me("ModName") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.LORLEVO.My.MySettings
            Get
                Return Global.LORLEVO.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
