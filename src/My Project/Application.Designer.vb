Namespace My
    ' The start: the database settings and the company row are read before the main window opens.
    Partial Friend Class MyApplication
        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Protected Overrides Sub OnCreateMainForm()
            StartProgram()
            ' Nobody is admitted without a user code and password that match a user with rights.
            If New Global.BeldeLia.Frm_login().ShowDialog() <> System.Windows.Forms.DialogResult.OK Then End
            Me.MainForm = Global.BeldeLia.Frm_main
        End Sub
    End Class
End Namespace
