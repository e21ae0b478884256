Namespace My
    ''' <summary>
    ''' The user's settings from Settings.settings: the dialog's place, the camera and the desired SNR.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("600, 200")> _
        Public Property WindowLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("WindowLocation"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("WindowLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property DesiredSNR() As Double
            Get
                Return CType(Me("DesiredSNR"), Double)
            End Get
            Set(ByVal value As Double)
                Me("DesiredSNR") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1.375")> _
        Public Property CustomCameraGain() As Double
            Get
                Return CType(Me("CustomCameraGain"), Double)
            End Get
            Set(ByVal value As Double)
                Me("CustomCameraGain") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("10.58")> _
        Public Property CustomCameraReadoutNoise() As Double
            Get
                Return CType(Me("CustomCameraReadoutNoise"), Double)
            End Get
            Set(ByVal value As Double)
                Me("CustomCameraReadoutNoise") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Pick a camera")> _
        Public Property CameraName() As String
            Get
                Return CType(Me("CameraName"), String)
            End Get
            Set(ByVal value As String)
                Me("CameraName") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.ExposurePlanner.My.MySettings
            Get
                Return Global.ExposurePlanner.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
