Imports Npgsql
Imports Syvoza.slTools

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Outils communs des tests
''' </summary>
Module Outils

  Public Const Base As String = "Host=localhost;Database=ventes;Username=postgres;Password=postgres"

  ''' <summary>
  ''' Ecrire les paramètres, puis démarrer le serveur comme le programme
  ''' </summary>
  Public Function Demarrer(Optional ByVal connectionString As String = Base) As FrmMain
    Dim frm As New FrmMain

    cXMLConfig.SaveConfig(defs.ConfigFile, New cConfig With {.AutoLaunchTime = 3, .ConnectionString = connectionString,
                          .DestinationDirectory = Path.Combine(Path.GetTempPath, Path.GetRandomFileName)})
    frm.Show()
    Return frm
  End Function

  ''' <summary>
  ''' Exécuter action ; chaque fenêtre modale ouverte est passée à reponse (un dialogue
  ''' du programme) ou fermée (une boîte de message). Retourne leurs titres.
  ''' </summary>
  Public Function Modal(ByVal action As Action, Optional ByVal reponse As Action(Of Form) = Nothing) As List(Of String)
    Dim vues As New List(Of Form)

    Using t As New Timer With {.Interval = 100}
      AddHandler t.Tick, Sub()
                           Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal)
                           If f Is Nothing OrElse vues.Contains(f) Then Exit Sub
                           vues.Add(f)
                           ' hors du Tick, pour que le timer voie les boîtes ouvertes par reponse
                           f.BeginInvoke(If(f.GetType.Assembly Is GetType(FrmMain).Assembly, Sub() reponse(f), New Action(AddressOf f.Close)))
                         End Sub
      t.Start()
      action()
    End Using
    Return vues.Select(Function(f) f.Text).ToList
  End Function

  ''' <summary>
  ''' Traiter les messages jusqu'à ce que condition soit vraie (5 s au plus)
  ''' </summary>
  Public Function Attendre(ByVal condition As Func(Of Boolean)) As Boolean
    Dim fin As Date = Now.AddSeconds(5)

    While Not condition() AndAlso Now < fin
      Application.DoEvents()
    End While
    Return condition()
  End Function

  ''' <summary>
  ''' Remplacer les ventes de la base de test (date, ticket, client, article, quantité, montant)
  ''' </summary>
  Public Sub Ventes(ByVal ParamArray lignes()() As Object)
    Using cn As New NpgsqlConnection(Base)
      cn.Open()
      Using cmd As New NpgsqlCommand("DELETE FROM ventes", cn)
        cmd.ExecuteNonQuery()
      End Using
      For Each ligne As Object() In lignes
        Using cmd As New NpgsqlCommand("INSERT INTO ventes VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", cn)
          For i As Integer = 0 To 5
            cmd.Parameters.AddWithValue("p" & i, ligne(i))
          Next
          cmd.ExecuteNonQuery()
        End Using
      Next
    End Using
  End Sub

End Module
