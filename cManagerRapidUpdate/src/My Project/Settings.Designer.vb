'------------------------------------------------------------------------------
' My.Settings for cManagerRapidUpdate: the settings in Settings.settings, in the form the
' settings designer writes them.
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property UpgradeSettings() As Boolean
            Get
                Return CType(Me("UpgradeSettings"), Boolean)
            End Get
            Set
                Me("UpgradeSettings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property CompanyDatabaseList() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("CompanyDatabaseList"), Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("CompanyDatabaseList") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public ReadOnly Property SQLServerName() As String
            Get
                Return CType(Me("SQLServerName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public ReadOnly Property SQLDatabaseName() As String
            Get
                Return CType(Me("SQLDatabaseName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public ReadOnly Property ActivationCode() As String
            Get
                Return CType(Me("ActivationCode"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public ReadOnly Property InstallDateTime() As String
            Get
                Return CType(Me("InstallDateTime"), String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Debug() As Boolean
            Get
                Return CType(Me("Debug"), Boolean)
            End Get
            Set
                Me("Debug") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property TestSystem() As Boolean
            Get
                Return CType(Me("TestSystem"), Boolean)
            End Get
            Set
                Me("TestSystem") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property TrainingMode() As Boolean
            Get
                Return CType(Me("TrainingMode"), Boolean)
            End Get
            Set
                Me("TrainingMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property TrainingSQLServerName() As String
            Get
                Return CType(Me("TrainingSQLServerName"), String)
            End Get
            Set
                Me("TrainingSQLServerName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property TrainingSQLDatabaseName() As String
            Get
                Return CType(Me("TrainingSQLDatabaseName"), String)
            End Get
            Set
                Me("TrainingSQLDatabaseName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property CaseDetailsasMDI() As Boolean
            Get
                Return CType(Me("CaseDetailsasMDI"), Boolean)
            End Get
            Set
                Me("CaseDetailsasMDI") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RuntimeSqlConnectionString() As String
            Get
                Return CType(Me("RuntimeSqlConnectionString"), String)
            End Get
            Set
                Me("RuntimeSqlConnectionString") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property EnableSpellingCheckingForPC() As Boolean
            Get
                Return CType(Me("EnableSpellingCheckingForPC"), Boolean)
            End Get
            Set
                Me("EnableSpellingCheckingForPC") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DisableVisualStyles() As Boolean
            Get
                Return CType(Me("DisableVisualStyles"), Boolean)
            End Get
            Set
                Me("DisableVisualStyles") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property AlertsFrequencyMinutes() As Integer
            Get
                Return CType(Me("AlertsFrequencyMinutes"), Integer)
            End Get
            Set
                Me("AlertsFrequencyMinutes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.gov.uk/bank-holidays.json")> _
        Public Property BankHolidaysURL() As String
            Get
                Return CType(Me("BankHolidaysURL"), String)
            End Get
            Set
                Me("BankHolidaysURL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.downloads.example/cManager/")> _
        Public Property InsurerListBaseURL() As String
            Get
                Return CType(Me("InsurerListBaseURL"), String)
            End Get
            Set
                Me("InsurerListBaseURL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.orglists.example/cManager/")> _
        Public Property OrgListBaseURL() As String
            Get
                Return CType(Me("OrgListBaseURL"), String)
            End Get
            Set
                Me("OrgListBaseURL") = value
            End Set
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.cManagerRapidUpdate.My.MySettings
            Get
                Return Global.cManagerRapidUpdate.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
