Namespace My

    ' The start of the program: My.Application's Main opens FrmMain's default instance, the same
    ' one that the other forms reach through FrmMain.
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.EnableVisualStyles = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.madMeasureDynamicClipping.FrmMain
        End Sub
    End Class
End Namespace
