Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property cbTrackRun1() As String
            Get
                Return CType(Me("cbTrackRun1"), String)
            End Get
            Set(ByVal value As String)
                Me("cbTrackRun1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property cbCarRun1() As String
            Get
                Return CType(Me("cbCarRun1"), String)
            End Get
            Set(ByVal value As String)
                Me("cbCarRun1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property cbDriverRun1() As String
            Get
                Return CType(Me("cbDriverRun1"), String)
            End Get
            Set(ByVal value As String)
                Me("cbDriverRun1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property cbTypeRun1() As String
            Get
                Return CType(Me("cbTypeRun1"), String)
            End Get
            Set(ByVal value As String)
                Me("cbTypeRun1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property cbEventRun1() As String
            Get
                Return CType(Me("cbEventRun1"), String)
            End Get
            Set(ByVal value As String)
                Me("cbEventRun1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property cbChannels() As String
            Get
                Return CType(Me("cbChannels"), String)
            End Get
            Set(ByVal value As String)
                Me("cbChannels") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Run1Selected() As String
            Get
                Return CType(Me("Run1Selected"), String)
            End Get
            Set(ByVal value As String)
                Me("Run1Selected") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property chkSkipFirstAndLast() As Boolean
            Get
                Return CType(Me("chkSkipFirstAndLast"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("chkSkipFirstAndLast") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.AIM_XRK_VB.My.MySettings
            Get
                Return Global.AIM_XRK_VB.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
