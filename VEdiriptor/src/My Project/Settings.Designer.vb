Namespace My

    ''' <summary>
    ''' The user's settings: the window size (Xsize, Ysize), whether it was maximised (BIG) and the
    ''' editor font (font_data).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Public Shared ReadOnly Property [Default]() As MySettings = CType(Synchronized(New MySettings()), MySettings)

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("640")>
        Public Property Xsize() As Integer
            Get
                Return CType(Me("Xsize"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Xsize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("480")>
        Public Property Ysize() As Integer
            Get
                Return CType(Me("Ysize"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Ysize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property BIG() As Boolean
            Get
                Return CType(Me("BIG"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("BIG") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("MS Gothic, 9.75pt")>
        Public Property font_data() As Global.System.Drawing.Font
            Get
                Return CType(Me("font_data"), Global.System.Drawing.Font)
            End Get
            Set(ByVal value As Global.System.Drawing.Font)
                Me("font_data") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.VEdiriptor.My.MySettings
            Get
                Return Global.VEdiriptor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
