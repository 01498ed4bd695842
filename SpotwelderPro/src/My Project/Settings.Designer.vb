Namespace My

    ''' <summary>
    ''' The program's user settings, saved per user.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property EncoderType() As Integer
            Get
                Return CType(Me("EncoderType"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("EncoderType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property StreamType() As Integer
            Get
                Return CType(Me("StreamType"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("StreamType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property OpenVideoSourceFilterIndex() As Integer
            Get
                Return CType(Me("OpenVideoSourceFilterIndex"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("OpenVideoSourceFilterIndex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property AudioEncoderType() As Integer
            Get
                Return CType(Me("AudioEncoderType"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("AudioEncoderType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property MuxerTimeShift() As Integer
            Get
                Return CType(Me("MuxerTimeShift"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MuxerTimeShift") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("25")> _
        Public Property DefaultFrameRate() As Single
            Get
                Return CType(Me("DefaultFrameRate"), Single)
            End Get
            Set(ByVal value As Single)
                Me("DefaultFrameRate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property DefaultSubtitleAlignment() As Integer
            Get
                Return CType(Me("DefaultSubtitleAlignment"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DefaultSubtitleAlignment") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property DefaultSubtitleVerticalAlignment() As Integer
            Get
                Return CType(Me("DefaultSubtitleVerticalAlignment"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DefaultSubtitleVerticalAlignment") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property TextEncoding() As Integer
            Get
                Return CType(Me("TextEncoding"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("TextEncoding") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Blur() As Integer
            Get
                Return CType(Me("Blur"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Blur") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property Border() As Single
            Get
                Return CType(Me("Border"), Single)
            End Get
            Set(ByVal value As Single)
                Me("Border") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property Shadow() As Single
            Get
                Return CType(Me("Shadow"), Single)
            End Get
            Set(ByVal value As Single)
                Me("Shadow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Arial, 20pt")> _
        Public Property RenderFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("RenderFont"), Global.System.Drawing.Font)
            End Get
            Set(ByVal value As Global.System.Drawing.Font)
                Me("RenderFont") = value
            End Set
        End Property
    End Class

    Friend Module MySettingsProperty

        ''' <summary>
        ''' The program's settings (My.Settings).
        ''' </summary>
        Friend ReadOnly Property Settings() As Global.SpotwelderPro.My.MySettings
            Get
                Return Global.SpotwelderPro.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
