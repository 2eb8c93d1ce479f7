Namespace My

    ''' <summary>The project's settings.</summary>
    Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Friend Shared ReadOnly Property [Default] As MySettings = CType(Synchronized(New MySettings()), MySettings)

        ''' <summary>Not 0: the options window works in the background.</summary>
        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("0")>
        Public Property SEGUNDO_PLANO As Integer
            Get
                Return CType(Me("SEGUNDO_PLANO"), Integer)
            End Get
            Set(value As Integer)
                Me("SEGUNDO_PLANO") = value
            End Set
        End Property
    End Class

    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module

End Namespace
