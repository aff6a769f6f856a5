''' <summary>
''' Définitions globales du programme
''' </summary>
Public Module defs

  ''' <summary>
  ''' Fichier des paramètres, à côté du programme
  ''' </summary>
  Public ReadOnly ConfigFile As String = IO.Path.Combine(Application.StartupPath, "srvPriviRioCRM.xml")

  ''' <summary>
  ''' Paramètres en vigueur
  ''' </summary>
  Public Cfg As New cConfig

End Module

''' <summary>
''' Paramètres du serveur, enregistrés en XML
''' </summary>
Public Class cConfig
  Public DestinationDirectory As String = ""     ' répertoire des fichiers de ventes
  Public AutoLaunchTime As Integer = 0           ' heure (0 à 23) de la génération quotidienne
  Public ConnectionString As String = ""         ' base des ventes (PostgreSQL)
End Class
