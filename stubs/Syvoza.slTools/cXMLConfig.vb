' Remplace la bibliothèque du fabricant Syvoza.slTools, introuvable : lecture et
' écriture des paramètres dans un fichier XML.
Imports System.Xml.Serialization

Public Class cXMLConfig

  ' Lire les paramètres, comme un objet du type de defaultCfg
  Public Shared Function LoadConfig(Of T)(ByVal fileName As String, ByVal defaultCfg As T) As T
    Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
      Return CType(New XmlSerializer(defaultCfg.GetType).Deserialize(fs), T)
    End Using
  End Function

  Public Shared Sub SaveConfig(ByVal fileName As String, ByVal cfg As Object)
    Using fs As New IO.FileStream(fileName, IO.FileMode.Create)
      Call New XmlSerializer(cfg.GetType).Serialize(fs, cfg)
    End Using
  End Sub

End Class
