Imports Npgsql

''' <summary>
''' Génération des fichiers de ventes destinés au CRM
''' </summary>
Public Class cGeneration

  ''' <summary>
  ''' Générer un fichier par jour, de startDate à endDate inclus
  ''' </summary>
  Public Shared Function Generate(ByVal startDate As Date, ByVal endDate As Date, ByRef str As String) As Boolean
    Dim day As Date = startDate.Date

    Try
      IO.Directory.CreateDirectory(defs.Cfg.DestinationDirectory)
      Using cn As New NpgsqlConnection(defs.Cfg.ConnectionString)
        cn.Open()
        While day <= endDate.Date
          WriteDay(cn, day, str)
          day = day.AddDays(1)
        End While
      End Using
    Catch ex As Exception
      str &= Output(ex.Message)
      Return False
    End Try

    Return True
  End Function

  ''' <summary>
  ''' Générer tous les jours, de la première à la dernière vente
  ''' </summary>
  Public Shared Function GenerateFullData(ByRef str As String) As Boolean
    Dim dates(1) As Object

    Try
      Using cn As New NpgsqlConnection(defs.Cfg.ConnectionString),
            cmd As New NpgsqlCommand("SELECT min(date_vente), max(date_vente) FROM ventes", cn)
        cn.Open()
        Using rd As NpgsqlDataReader = cmd.ExecuteReader()
          rd.Read()
          rd.GetValues(dates)
        End Using
      End Using
    Catch ex As Exception
      str &= Output(ex.Message)
      Return False
    End Try

    If IsDBNull(dates(0)) Then
      str &= Output("Aucune vente à générer")
      Return True
    End If
    Return Generate(CDate(dates(0)), CDate(dates(1)), str)
  End Function

  ''' <summary>
  ''' Ecrire le fichier des ventes d'un jour (remplace un fichier existant)
  ''' </summary>
  Private Shared Sub WriteDay(ByVal cn As NpgsqlConnection, ByVal day As Date, ByRef str As String)
    Dim fileName As String = String.Format("Ventes_{0:yyyyMMdd}.csv", day)
    Dim count As Integer = 0

    Using cmd As New NpgsqlCommand("SELECT no_ticket, code_client, code_article, quantite, montant FROM ventes " &
                                   "WHERE date_vente = @jour ORDER BY no_ticket, code_article", cn)
      cmd.Parameters.AddWithValue("jour", NpgsqlTypes.NpgsqlDbType.Date, day)
      Using rd As NpgsqlDataReader = cmd.ExecuteReader(),
            sw As New IO.StreamWriter(IO.Path.Combine(defs.Cfg.DestinationDirectory, fileName), False)
        sw.WriteLine("date;ticket;client;article;quantite;montant")
        While rd.Read()
          sw.WriteLine(String.Format(Globalization.CultureInfo.InvariantCulture, "{0:yyyy-MM-dd};{1};{2};{3};{4};{5}",
                                     day, rd(0), rd(1), rd(2), rd(3), rd(4)))
          count += 1
        End While
      End Using
    End Using
    str &= Output(String.Format("Ventes du {0:d} : {1} vente(s) -> {2}", day, count, fileName))
  End Sub

  ''' <summary>
  ''' Ligne de suivi, dans la forme du moniteur
  ''' </summary>
  Private Shared Function Output(ByVal str As String) As String
    Return String.Format("{0:f} - {1}" & vbCrLf, Now, str)
  End Function

End Class
