Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The client's user settings (saved per Windows user by the settings provider).
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ShowHardwareEventIcon() As Boolean
            Get
                Return CType(Me("ShowHardwareEventIcon"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowHardwareEventIcon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ShowUserEventIcon() As Boolean
            Get
                Return CType(Me("ShowUserEventIcon"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowUserEventIcon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("148")>
        Public Property EventUserImageHeigth() As Integer
            Get
                Return CType(Me("EventUserImageHeigth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("EventUserImageHeigth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property AutoCheckNewSoftwareVersion() As Boolean
            Get
                Return CType(Me("AutoCheckNewSoftwareVersion"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AutoCheckNewSoftwareVersion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>
        Public Property AutoCheckLastDate() As Date
            Get
                Return CType(Me("AutoCheckLastDate"), Date)
            End Get
            Set(ByVal value As Date)
                Me("AutoCheckLastDate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("7")>
        Public Property AutoCheckPeriod() As String
            Get
                Return CType(Me("AutoCheckPeriod"), String)
            End Get
            Set(ByVal value As String)
                Me("AutoCheckPeriod") = value
            End Set
        End Property

        ' Mono's settings provider writes a value that was never set (still its default, or never
        ' read) as empty, which the next start reads back as "": each value is set to itself first,
        ' so it is written out as it is.
        Public Overrides Sub Save()
            For Each value As Global.System.Configuration.SettingsPropertyValue In Me.PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
            MyBase.Save()
        End Sub
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.AlveZo.My.MySettings
            Get
                Return Global.AlveZo.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
