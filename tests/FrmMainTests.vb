Imports Syvoza.slTools

''' <summary>
''' Démarrage, fenêtre et paramètres du serveur
''' </summary>
Public Class FrmMainTests

  ''' <summary>
  ''' Builds the expected next run: today at heure, or tomorrow at heure once that time has passed.
  ''' For example, heure 3 checked at 10:00 gives tomorrow 03:00. Default Date.ToString formatting
  ''' is used so the text can be searched in txtOutput.
  ''' </summary>
  Private Shared Function Prochaine(ByVal heure As Integer) As String
    Dim target As Date = Date.Today.AddHours(heure)
    Return "Prochaine génération : " & If(Now > target, target.AddDays(1), target).ToString
  End Function

  <Fact>
  Public Sub DemarrageFermerQuitter()
    Dim frm As FrmMain = Demarrer()

    ' Demarrer saves a new random temp directory, so its existence shows that startup created it.
    Assert.True(Directory.Exists(defs.Cfg.DestinationDirectory))
    Assert.Contains("Serveur démarré", frm.txtOutput.Text)
    Assert.Contains(Prochaine(3), frm.txtOutput.Text)
    Assert.False(frm.Visible)
    frm.mnuTrayShow.PerformClick()
    ' Closing only hides the window: the form is not disposed until the tray Exit item is clicked.
    frm.Close()
    Assert.True(Attendre(Function() Not frm.Visible))
    Assert.False(frm.IsDisposed)
    frm.mnuTrayExit.PerformClick()
    Assert.True(frm.IsDisposed)
  End Sub

  <Fact>
  Public Sub PremierDemarrageParametres()
    Dim dest As String = Path.Combine(Path.GetTempPath, Path.GetRandomFileName)
    Dim frm As New FrmMain
    Dim refus As Boolean

    ' Without the config file, startup is expected to open the settings dialog.
    File.Delete(defs.ConfigFile)
    Dim vues As List(Of String) = Modal(AddressOf frm.Show,
      Sub(f)
        Dim dlg As frmSettings = DirectCast(f, frmSettings)
        ' A single space trims to empty, so the first OK must leave the dialog open and write no
        ' file.
        dlg.txtDestinationDirectory.Text = " "
        dlg.btnOK.PerformClick()
        refus = dlg.DialogResult = DialogResult.None AndAlso Not File.Exists(defs.ConfigFile)
        dlg.txtDestinationDirectory.Text = dest
        dlg.numAutoLaunchTime.Value = 5
        dlg.txtConnectionString.Text = Base
        dlg.btnOK.PerformClick()
      End Sub)

    Assert.True(refus)
    ' The warning box uses the dialog's Me.Text as its caption, so the title appears twice.
    Assert.Equal({"Paramètres", "Paramètres"}, vues)
    Dim cfg As cConfig = cXMLConfig.LoadConfig(defs.ConfigFile, New cConfig)
    Assert.Equal({dest, "5", Base}, {cfg.DestinationDirectory, cfg.AutoLaunchTime.ToString, cfg.ConnectionString})
    Assert.True(Directory.Exists(dest))
    Assert.Contains(Prochaine(5), frm.txtOutput.Text)
  End Sub

End Class
