Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Jalnorex.Pap05.Tools.ePAPCloudConnectChecker.frmMain
        End Sub
    End Class
End Namespace
