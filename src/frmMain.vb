Imports Syvoza.slTools

''' <summary>
''' Fenêtre principale du programme
''' </summary>
''' <remarks>
''' Cette fenêtre reste cependant la plupart du temps masquée
''' </remarks>
Public Class FrmMain

  Private _forceClose As Boolean = False
  Private WithEvents _timer1 As New Timer
  Private Const WM_QUERYENDSESSION As Integer = &H11


  ''' <summary>
  ''' Initialiser la fenêtre
  ''' </summary>
  Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Permet d'accéder depuis d'autres threads
    CheckForIllegalCrossThreadCalls = False

    ' L'icône s'obtient automatiquement via Form.ICO, donc
    ' il suffit de l'affecter au NotifyIcon
    notifyIcon.Icon = Me.Icon
    notifyIcon.Text = Me.Text

    ' Configuration existante ?
    If Not System.IO.File.Exists(defs.ConfigFile) Then
      If frmSettings.ShowDialog() = DialogResult.Cancel Then
        _forceClose = True
        Application.Exit()
        Exit Sub
      End If
    Else
      ' Charger les paramètres
      defs.Cfg = cXMLConfig.LoadConfig(defs.ConfigFile, defs.Cfg)
    End If

    ' Vérifier la directory de destination
    If Not IO.Directory.Exists(defs.Cfg.DestinationDirectory) Then
      IO.Directory.CreateDirectory(defs.Cfg.DestinationDirectory)
    End If

    ' Démarrer
    AddOutput("Serveur démarré")
    StartTimer()

    notifyIcon.Visible = True
    Me.Hide()
  End Sub

  ''' <summary>
  ''' Lancer la génération
  ''' </summary>
  Private Sub LaunchGeneration(ByVal startDate As Date, Optional ByVal endDate As Date = Nothing)
    Dim str As String = ""

    If endDate = Nothing Then
      AddOutput("Début de la génération des ventes du {0:d}", startDate)
      endDate = startDate
    Else
      AddOutput("Début de la génération des ventes du {0:d} au {1:d}", startDate, endDate)
    End If

    _timer1.Stop()
    If Not cGeneration.Generate(startDate, endDate, str) Then
      AddOutput("ERREUR RENCONTREE !")
      txtOutput.Text &= str
      MaxMe()
    Else
      txtOutput.Text &= str
    End If
    StartTimer()
  End Sub

  Private Sub LaunchGenerationInitiale()
    Dim str As String = ""

    AddOutput("Début de la génération générale des ventes (opération longue)")

    _timer1.Stop()
    If Not cGeneration.GenerateFullData(str) Then
      AddOutput("ERREUR RENCONTREE !")
      txtOutput.Text &= str
      MaxMe()
    Else
      txtOutput.Text &= str
    End If
    StartTimer()
  End Sub

  ''' <summary>
  ''' Redémarrer le timer
  ''' </summary>
  Private Sub StartTimer()
    _timer1.Interval = MillisecondsToNextTargetTime(New TimeSpan(defs.Cfg.AutoLaunchTime, 0, 0))
    _timer1.Start()
  End Sub

  ''' <summary>
  ''' Retourner le temps en millisecondes jusqu'à un timespan donné
  ''' </summary>
  Private Function MillisecondsToNextTargetTime(ByVal targetTime As TimeSpan) As Double
    Dim target As Date

    target = Date.Today.Add(targetTime)
    If Date.Now > target Then target = target.AddDays(1)    ' demain
    AddOutput("Prochaine génération : " & target.ToString)
    Return target.Subtract(Date.Now).TotalMilliseconds      ' temps restant
  End Function

  Private Sub LaunchGenerationAtDate()

    Using dlg As New frmEnterDates
      If dlg.ShowDialog(Now, Now) = Windows.Forms.DialogResult.OK Then
        LaunchGeneration(dlg.StartDate, dlg.EndDate)
      End If
    End Using
  End Sub

  ''' <summary>
  ''' Evènement du timer à chaque tick
  ''' </summary>
  Private Sub TimerTick() Handles _timer1.Tick
    LaunchGeneration(Now.Date)
  End Sub

  ''' <summary>
  ''' Ajouter un élément de suivi dans le moniteur
  ''' </summary>
  Private Sub AddOutput(ByVal str As String)
    txtOutput.Text &= String.Format("{0:f} - {1}" & vbCrLf, Now, str)
  End Sub

  ''' <summary>
  ''' Ajouter un élément de suivi dans le moniteur
  ''' </summary>
  Public Sub AddOutput(ByVal formatStr As String, ByVal ParamArray Args() As Object)
    AddOutput(String.Format(formatStr, Args))
  End Sub

  ''' <summary>
  ''' La fenêtre est redimensionnée
  ''' </summary>
  Private Sub ResizeWindow()
    If Me.WindowState = FormWindowState.Minimized Then
      Me.Hide()
      notifyIcon.Visible = True
    End If
  End Sub

  ''' <summary>
  ''' Montrer la fenêtre
  ''' </summary>
  Private Sub MaxMe()
    Me.Show()
    If Me.WindowState = FormWindowState.Minimized Then
      Me.WindowState = FormWindowState.Normal
      Me.CenterToScreen()
      Me.Activate()
    End If
    notifyIcon.Visible = False
    txtOutput.SelectionStart = txtOutput.TextLength
    txtOutput.ScrollToCaret()
  End Sub

  ''' <summary>
  ''' Mettre à jour un module de l'extension
  ''' </summary>
  Private Function UpdateModule(ByVal fileName As String) As Boolean
    Dim fileURL As String
    Dim localFile As String

    fileURL = String.Format("{0}/transfer/ExtMod/{1}", cTools.SyvozaInfoURL, fileName)
    localFile = String.Format("{0}\update\{1}", Application.StartupPath, fileName)
    Try
      If IO.File.Exists(localFile) Then IO.File.Delete(localFile)
      My.Computer.Network.DownloadFile(fileURL, localFile, "", "", True, 10000, True)
      If IO.File.Exists(localFile) Then
        ' Le fichier a été téléchargé ... mais s'il contient rien, c'est qu'une erreur est
        ' survenue (le serveur FTP renvoie souvent un code 200 - OK - malgré que le transfert ai
        ' échoué.) Dans ce cas, on détruit le fichier, mais on continue pour les autres
        If My.Computer.FileSystem.GetFileInfo(localFile).Length = 0 Then
          IO.File.Delete(localFile)
        Else
          txtOutput.Text &= String.Format("{0:f} - Transfert de {1} réussi." &
                            vbCrLf, Now, fileName)
          Return True
        End If
      End If
    Catch ex As Exception
      SyvozaMessage.Show("Une erreur s'est produite durant le transfert du fichier:", ex.Message, "Mise à jour extension")
      If IO.File.Exists(localFile) Then IO.File.Delete(localFile)
    End Try

    Return False
  End Function

  ''' <summary>
  ''' Permet de détecter les messages Windows
  ''' </summary>
  Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
    ' Dans le cas d'un arrêt du système en cours, la Closing event handler ne sera
    ' pas appelé. Il n'y a plus rien à sauver ici lors de la fermeture
    If m.Msg = WM_QUERYENDSESSION Then
      _forceClose = True
    End If

    MyBase.WndProc(m)
  End Sub

  ''' <summary>
  ''' La fenêtre se ferme
  ''' </summary>
  Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    If Not _forceClose Then
      Me.WindowState = Windows.Forms.FormWindowState.Minimized
      e.Cancel = True
    Else
      notifyIcon.Visible = False
    End If
  End Sub

  ''' <summary>
  ''' La fenêtre est redimensionnée
  ''' </summary>
  Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    ResizeWindow()
  End Sub

  Private Sub mnuTrayExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayExit.Click
    _forceClose = True
    Me.Close()
  End Sub

  Private Sub notifyIcon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles notifyIcon.DoubleClick
    MaxMe()
  End Sub

  Private Sub mnuTrayShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayShow.Click
    MaxMe()
  End Sub

  Private Sub mnuTrayPublish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayPublish.Click
    LaunchGenerationAtDate()
  End Sub

  Private Sub mnuTrayUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrayUpdate.Click
    If UpdateModule("srvPriviRioCRM.exe") Then
      SyvozaMessage.Show("Les fichiers doivent être déplacés depuis le répertoire Update", "Mise à jour extension", SyvozaMessageBoxButtons.OK, MessageBoxIcon.Information)
    End If
  End Sub

  Private Sub mnuTraySettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTraySettings.Click
    _timer1.Stop()
    frmSettings.ShowDialog()
    StartTimer()
  End Sub

  Private Sub mnuTrayPublishInitial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrayPublishInitial.Click
    LaunchGenerationInitiale()
  End Sub

End Class
