' Remplace la bibliothèque du fabricant Syvoza.slTools, introuvable : boîtes de message.
Public Enum SyvozaMessageBoxButtons
  OK = MessageBoxButtons.OK
End Enum

Public Class SyvozaMessage

  ' Une erreur et son détail
  Public Shared Function Show(ByVal text As String, ByVal details As String, ByVal caption As String) As DialogResult
    Return MessageBox.Show(text & vbCrLf & details, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
  End Function

  Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As SyvozaMessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
    Return MessageBox.Show(text, caption, CType(buttons, MessageBoxButtons), icon)
  End Function

End Class
