' Sets up the Visual Basic application framework before startup: multiple instances are allowed,
' settings are not saved automatically, the app exits when the main form closes, and PdfSharp gets
' a global font resolver.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports System.Data.OleDb
Imports System.Drawing.Printing

#If _MyType <> "Empty" Then

Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.ApplicationDefined)
            Me.IsSingleInstance = false
            Me.EnableVisualStyles = true
            ' Settings are not written on exit, so code that changes them must call
            ' My.Settings.Save itself.
            Me.SaveMySettingsOnExit = false
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
            ' Set in the constructor so the resolver is in place before any form or PDF code runs.
            PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfSharp.Snippets.Font.FailsafeFontResolver()
        End Sub

    End Class

End Namespace

#End If
