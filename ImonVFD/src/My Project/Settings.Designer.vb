Namespace My

    ''' <summary>
    ''' The plug-in's user settings (Settings.settings): the fields of each display line as bit
    ''' masks (LB1, LB2), the scroll speed in ms and whether scrolling is on.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property LB1() As Integer
            Get
                Return CType(Me("LB1"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LB1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("64")> _
        Public Property LB2() As Integer
            Get
                Return CType(Me("LB2"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LB2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("500")> _
        Public Property Speed() As Integer
            Get
                Return CType(Me("Speed"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Speed") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Scrolling() As Boolean
            Get
                Return CType(Me("Scrolling"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Scrolling") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.ImonVFD.My.MySettings
            Get
                Return Global.ImonVFD.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
