Option Strict On
Option Explicit On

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
        Public Property RecentFile1() As String
            Get
                Return CType(Me("RecentFile1"), String)
            End Get
            Set(ByVal value As String)
                Me("RecentFile1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RecentFile2() As String
            Get
                Return CType(Me("RecentFile2"), String)
            End Get
            Set(ByVal value As String)
                Me("RecentFile2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RecentFile3() As String
            Get
                Return CType(Me("RecentFile3"), String)
            End Get
            Set(ByVal value As String)
                Me("RecentFile3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RecentFile4() As String
            Get
                Return CType(Me("RecentFile4"), String)
            End Get
            Set(ByVal value As String)
                Me("RecentFile4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RecentFile5() As String
            Get
                Return CType(Me("RecentFile5"), String)
            End Get
            Set(ByVal value As String)
                Me("RecentFile5") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.ImageMeasure.My.MySettings
            Get
                Return Global.ImageMeasure.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
