Imports System.Windows.Forms

Namespace My
Partial Friend Class MyApplication

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
        ' Several instances of the tool may run at the same time.
        Me.IsSingleInstance = False
        Me.EnableVisualStyles = True
        Me.SaveMySettingsOnExit = True
        ' The process ends once frmRenameSettings closes, even if other forms are still open.
        Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub OnCreateMainForm()
        Me.MainForm = Global.prjQuickRename.frmRenameSettings
    End Sub

End Class
End Namespace
