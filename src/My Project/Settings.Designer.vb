Namespace My

    'User settings of the program: the chosen adapter, the all-time totals, the date counting
    'started and the window position. Mono keeps them in the user's local application data.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property adapter() As String
            Get
                Return CType(Me("adapter"), String)
            End Get
            Set(ByVal value As String)
                Me("adapter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property recvd() As Double
            Get
                Return CType(Me("recvd"), Double)
            End Get
            Set(ByVal value As Double)
                Me("recvd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property sent() As Double
            Get
                Return CType(Me("sent"), Double)
            End Get
            Set(ByVal value As Double)
                Me("sent") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Shadows Property reset() As String
            Get
                Return CType(Me("reset"), String)
            End Get
            Set(ByVal value As String)
                Me("reset") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property xloc() As Integer
            Get
                Return CType(Me("xloc"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("xloc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property yloc() As Integer
            Get
                Return CType(Me("yloc"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("yloc") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.BandwidthMonitor.My.MySettings
            Get
                Return Global.BandwidthMonitor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
