Namespace My
  Partial Friend Class MyApplication
    Protected Overrides Sub OnCreateMainForm()
      Me.MainForm = Global.srvPriviRioCRM.FrmMain
    End Sub
  End Class
End Namespace
