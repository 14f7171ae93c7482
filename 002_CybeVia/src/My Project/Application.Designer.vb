Option Strict On
Option Explicit On

Namespace My

    'The start: MyType WindowsForms runs this application class, whose main form is the splash
    'screen; its timer opens frmMain, and frmMain's FormClosed ends the process.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
            Global.PdfSharp.Fonts.GlobalFontSettings.FontResolver = New Global.CybeVia.PdfFontResolver()
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CybeVia.SplashScreen1
        End Sub
    End Class

End Namespace
