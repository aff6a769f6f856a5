' Remplace My.Computer.Network.DownloadFile : sous Mono, le dialogue de progression
' (showUI) lève une NullReferenceException et le dossier cible n'est pas créé.
Namespace My

  Partial Friend Class MyComputer
    Public Shadows ReadOnly Property Network As New cNetwork
  End Class

  Friend Class cNetwork
    Inherits Microsoft.VisualBasic.Devices.Network

    ' Sans dialogue de progression, en créant le dossier
    Public Shadows Sub DownloadFile(ByVal address As String, ByVal destinationFileName As String, ByVal userName As String, ByVal password As String, ByVal showUI As Boolean, ByVal connectionTimeout As Integer, ByVal overwrite As Boolean)
      destinationFileName = destinationFileName.Replace("\"c, IO.Path.DirectorySeparatorChar)
      IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(destinationFileName))
      MyBase.DownloadFile(address, destinationFileName, userName, password, False, connectionTimeout, overwrite)
    End Sub
  End Class

End Namespace
