Imports System.Net

''' <summary>
''' "Mise à jour" depuis un serveur HTTP du test sur 127.0.0.1
''' </summary>
Public Class UpdateTests

  ''' <summary>
  ''' Target expected for the download: an update folder next to the program.
  ''' </summary>
  Private ReadOnly _localFile As String = Path.Combine(Application.StartupPath, "update", "srvPriviRioCRM.exe")

  Public Sub New()
    ' cTools.SyvozaInfoURL reads this variable, so the update request goes to the test listener on
    ' port 18123.
    Environment.SetEnvironmentVariable("SYVOZA_INFO_URL", "http://127.0.0.1:18123")
    ' Deleting the folder first shows that the download creates it, since the Network stub creates
    ' the target directory.
    If Directory.Exists(Path.GetDirectoryName(_localFile)) Then Directory.Delete(Path.GetDirectoryName(_localFile), True)
  End Sub

  ''' <summary>
  ''' Cliquer "Mise à jour" ; le serveur sert contenu une fois (Nothing : aucun serveur)
  ''' </summary>
  Private Shared Function MiseAJour(ByVal frm As FrmMain, ByVal contenu As Byte()) As List(Of String)
    Using serveur As New HttpListener
      serveur.Prefixes.Add("http://127.0.0.1:18123/")
      ' With Nothing the listener is never started, so the request finds no server on that port.
      If contenu IsNot Nothing Then
        serveur.Start()
        ' Only one request is served. Any other path gets status 404 but still receives the same
        ' body.
        serveur.BeginGetContext(Sub(ar)
                                  Dim ctx As HttpListenerContext = serveur.EndGetContext(ar)
                                  If ctx.Request.Url.AbsolutePath <> "/transfer/ExtMod/srvPriviRioCRM.exe" Then ctx.Response.StatusCode = 404
                                  ctx.Response.OutputStream.Write(contenu, 0, contenu.Length)
                                  ctx.Response.Close()
                                End Sub, Nothing)
      End If
      ' The listener is disposed at the end of Using, after Modal has handled the windows the
      ' click opened.
      Return Modal(AddressOf frm.mnuTrayUpdate.PerformClick)
    End Using
  End Function

  <Fact>
  Public Sub MiseAJourTelecharge()
    Dim frm As FrmMain = Demarrer()

    ' On success, a single modal window titled "Mise à jour extension" is expected, and the file
    ' must hold exactly the bytes served.
    Assert.Equal({"Mise à jour extension"}, MiseAJour(frm, {1, 2, 3}))
    Assert.Equal(New Byte() {1, 2, 3}, File.ReadAllBytes(_localFile))
    Assert.Contains("Transfert de srvPriviRioCRM.exe réussi.", frm.txtOutput.Text)
  End Sub

  <Fact>
  Public Sub MiseAJourVideOuSansServeur()
    Dim frm As FrmMain = Demarrer()

    ' An empty body must open no modal window and leave no file.
    Assert.Empty(MiseAJour(frm, {}))
    Assert.False(File.Exists(_localFile))
    ' With no server, a window with the same title opens and Modal closes it. No file may appear
    ' and no success line may be logged.
    Assert.Equal({"Mise à jour extension"}, MiseAJour(frm, Nothing))
    Assert.False(File.Exists(_localFile))
    Assert.DoesNotContain("réussi", frm.txtOutput.Text)
  End Sub

End Class
