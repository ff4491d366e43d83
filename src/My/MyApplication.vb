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

    ''' <summary>
    ''' Started with file paths, as Send To passes them, the tool stamps each one and ends without
    ''' opening the settings window. A failed stamp is named in a message; the rest go on.
    ''' </summary>
    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        If e.CommandLine.Count = 0 Then Return
        Dim objUtility As New Global.prjQuickRename.Utility
        For Each strFile As String In e.CommandLine
            If Not objUtility.rename(strFile) Then
                MessageBox.Show(strFile & vbCrLf & objUtility.ErrorString)
            End If
        Next
        e.Cancel = True
    End Sub

End Class
End Namespace
