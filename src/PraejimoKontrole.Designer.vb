Option Strict On
Option Explicit On


<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "15.9.0.0")>  _
Friend NotInheritable Class PraejimoKontrole
    Inherits Global.System.Configuration.ApplicationSettingsBase
    
    Private Shared defaultInstance As PraejimoKontrole = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New PraejimoKontrole()),PraejimoKontrole)
    
    Public Shared ReadOnly Property [Default]() As PraejimoKontrole
        Get
            Return defaultInstance
        End Get
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
    Public Property ShowObjectsInMainWindow() As Boolean
        Get
            Return CType(Me("ShowObjectsInMainWindow"),Boolean)
        End Get
        Set
            Me("ShowObjectsInMainWindow") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("PraejimoKontroleLog.txt")>  _
    Public Property DefaultLogFileName() As String
        Get
            Return CType(Me("DefaultLogFileName"),String)
        End Get
        Set
            Me("DefaultLogFileName") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("server=203.0.113.10;database=kontrole;uid=laisvas;Password=<password>;")>  _
    Public Property SolvevioControlDataConnectionString() As String
        Get
            Return CType(Me("SolvevioControlDataConnectionString"),String)
        End Get
        Set
            Me("SolvevioControlDataConnectionString") = value
        End Set
    End Property
End Class
