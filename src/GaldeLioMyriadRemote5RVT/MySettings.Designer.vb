Option Strict On
Option Explicit On


<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.1.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

    Public Shared ReadOnly Property [Default]() As MySettings
        Get
            Return defaultInstance
        End Get
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("")> _
    Public Property LastProfile() As String
        Get
            Return CType(Me("LastProfile"), String)
        End Get
        Set(ByVal value As String)
            Me("LastProfile") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("")> _
    Public Property LastDatabase() As String
        Get
            Return CType(Me("LastDatabase"), String)
        End Get
        Set(ByVal value As String)
            Me("LastDatabase") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("")> _
    Public Property LastLoginName() As String
        Get
            Return CType(Me("LastLoginName"), String)
        End Get
        Set(ByVal value As String)
            Me("LastLoginName") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("True")> _
    Public Property UpgradeRequired() As Boolean
        Get
            Return CType(Me("UpgradeRequired"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("UpgradeRequired") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Property LastVersionInformationDateUtc() As Date
        Get
            Return CType(Me("LastVersionInformationDateUtc"), Date)
        End Get
        Set(value As Date)
            Me("LastVersionInformationDateUtc") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Property PreviousConnections() As Global.System.Collections.Specialized.StringCollection
        Get
            Return CType(Me("PreviousConnections"), Global.System.Collections.Specialized.StringCollection)
        End Get
        Set(value As Global.System.Collections.Specialized.StringCollection)
            Me("PreviousConnections") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("True")> _
    Public Property LoginWindowAdvancedMode() As Boolean
        Get
            Return CType(Me("LoginWindowAdvancedMode"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("LoginWindowAdvancedMode") = value
        End Set
    End Property
End Class
