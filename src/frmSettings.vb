Imports Syvoza.slTools

''' <summary>
''' Paramètres du serveur
''' </summary>
Public Class frmSettings

  ''' <summary>
  ''' Afficher les paramètres en vigueur à chaque ouverture
  ''' </summary>
  Private Sub frmSettings_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
    ' VisibleChanged also fires when the form hides, so fields reload only on showing. Unsaved
    ' edits from an earlier opening are discarded.
    If Not Me.Visible Then Exit Sub
    txtDestinationDirectory.Text = defs.Cfg.DestinationDirectory
    numAutoLaunchTime.Value = defs.Cfg.AutoLaunchTime
    txtConnectionString.Text = defs.Cfg.ConnectionString
  End Sub

  ''' <summary>
  ''' Enregistrer les paramètres
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' A blank or whitespace-only directory is refused and the dialog stays open. An empty
    ' connection string is accepted.
    If txtDestinationDirectory.Text.Trim = "" Then
      MessageBox.Show("Le répertoire de destination doit être indiqué", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Exit Sub
    End If

    defs.Cfg.DestinationDirectory = txtDestinationDirectory.Text.Trim
    defs.Cfg.AutoLaunchTime = CInt(numAutoLaunchTime.Value)
    defs.Cfg.ConnectionString = txtConnectionString.Text
    ' defs.Cfg already holds the new values before the XML file is written. If SaveConfig throws,
    ' they stay in effect in memory without being saved.
    cXMLConfig.SaveConfig(defs.ConfigFile, defs.Cfg)
    Me.DialogResult = DialogResult.OK
  End Sub

End Class
