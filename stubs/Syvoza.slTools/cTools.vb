' Remplace la bibliothèque du fabricant Syvoza.slTools, introuvable : adresse du
' serveur des mises à jour (variable d'environnement SYVOZA_INFO_URL).
Public Class cTools

  Public Shared ReadOnly Property SyvozaInfoURL As String
    Get
      Return If(Environment.GetEnvironmentVariable("SYVOZA_INFO_URL"), "http://localhost:8080")
    End Get
  End Property

End Class
