Option Strict On
Option Explicit On


Imports Invoicing
Namespace Global.App.Configuration
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Partial Friend NotInheritable Class AppSettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared addedHandler As Boolean

    Private Shared defaultInstance As AppSettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New AppSettings), AppSettings)

    Private Shared addedHandlerLockObject As New Object

#Region "Con- and Destructors"
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New()
    End Sub
#End Region

#Region "Funktionen und Routinen"
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Shared Sub AutoSaveSettings(sender As Object, e As Global.System.EventArgs)
        If Global.Invoicing.My.Application.SaveMySettingsOnExit Then
            Global.Invoicing.My.Settings.Save()
        End If
    End Sub

    Public Shared ReadOnly Property [Default]() As AppSettings
        Get
            If Not addedHandler Then
                SyncLock addedHandlerLockObject
                    If Not addedHandler Then
                        AddHandler Global.Invoicing.My.Application.Shutdown, AddressOf AutoSaveSettings
                        addedHandler = True
                    End If
                End SyncLock
            End If
            Return defaultInstance
        End Get
    End Property
#End Region

#Region "Eigenschaften"

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1.2.1")> _
    Public Overloads Property version() As String
        Get
            Return CType(Me("version"), String)
        End Get
        Set(value As String)
            Me("version") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("116")> _
    Public Overloads Property supporteddbversion() As String
        Get
            Return CType(Me("supporteddbversion"), String)
        End Get
        Set(value As String)
            Me("supporteddbversion") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0xy66dyijueq5jtbee0gj3zro")> _
    Public Overloads Property programmid() As String
        Get
            Return CType(Me("programmid"), String)
        End Get
        Set(value As String)
            Me("programmid") = value
        End Set
    End Property

#End Region

End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.App.Configuration.AppSettings
            Get
                Return Global.App.Configuration.AppSettings.Default
            End Get
        End Property
    End Module
End Namespace
