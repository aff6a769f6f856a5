''' <summary>
''' Génération des ventes depuis le menu et le timer du serveur
''' </summary>
Public Class GenerationTests

  ''' <summary>
  ''' The constructor's sales give J1 two rows, J1+1 one row, J1+2 none and J1+3 one row.
  ''' </summary>
  Private Shared ReadOnly J1 As New Date(2026, 3, 1)
  Private Const Entete As String = "date;ticket;client;article;quantite;montant"

  Public Sub New()
    ' xUnit builds a new instance for each test, so the ventes table is reset before every test.
    Ventes({J1, 2, "C1", "B", 1, 12.5D}, {J1, 2, "C1", "A", 3, 4D}, {J1.AddDays(1), 1, "C2", "A", 1, 0.99D}, {J1.AddDays(3), 7, "C3", "C", 2, 10D})
  End Sub

  Private Shared Function Fichiers() As String()
    ' Sorting the names keeps the assertions independent of directory enumeration order.
    Return Directory.GetFiles(defs.Cfg.DestinationDirectory).Select(AddressOf Path.GetFileName).OrderBy(Function(x) x).ToArray
  End Function

  Private Shared Function Lignes(ByVal fileName As String) As String()
    Return File.ReadAllLines(Path.Combine(defs.Cfg.DestinationDirectory, fileName))
  End Function

  <Fact>
  Public Sub GenerationJour()
    Dim frm As FrmMain = Demarrer()
    Dim refus As Boolean

    Dim vues As List(Of String) = Modal(AddressOf frm.mnuTrayPublish.PerformClick,
      Sub(f)
        Dim dlg As frmEnterDates = DirectCast(f, frmEnterDates)
        ' A start date after the end date is refused, so DialogResult must still be None.
        dlg.dtpStartDate.Value = J1.AddDays(1)
        dlg.dtpEndDate.Value = J1
        dlg.btnOK.PerformClick()
        refus = dlg.DialogResult = DialogResult.None
        dlg.dtpStartDate.Value = J1
        ' EndDate drops the 10:00, so only 1 and 2 March are generated.
        dlg.dtpEndDate.Value = J1.AddDays(1).AddHours(10)
        dlg.btnOK.PerformClick()
      End Sub)

    Assert.True(refus)
    ' Two windows are counted: the dates dialog and the warning box from the refused range.
    Assert.Equal(2, vues.Count)
    Assert.Contains(String.Format("Début de la génération des ventes du {0:d} au {1:d}", J1, J1.AddDays(1)), frm.txtOutput.Text)
    Assert.Contains(String.Format("Ventes du {0:d} : 2 vente(s) -> Ventes_20260301.csv", J1), frm.txtOutput.Text)
    Assert.Equal({"Ventes_20260301.csv", "Ventes_20260302.csv"}, Fichiers)
    ' ORDER BY no_ticket, code_article puts article A before B on ticket 2. InvariantCulture keeps
    ' a dot as the decimal separator.
    Assert.Equal({Entete, "2026-03-01;2;C1;A;3;4.00", "2026-03-01;2;C1;B;1;12.50"}, Lignes("Ventes_20260301.csv"))
    Assert.Equal({Entete, "2026-03-02;1;C2;A;1;0.99"}, Lignes("Ventes_20260302.csv"))
  End Sub

  <Fact>
  Public Sub GenerationInitiale()
    Dim frm As FrmMain = Demarrer()

    ' The full generation spans min to max date_vente, here 1 to 4 March.
    frm.mnuTrayPublishInitial.PerformClick()

    Assert.DoesNotContain("ERREUR", frm.txtOutput.Text)
    Assert.Equal({"Ventes_20260301.csv", "Ventes_20260302.csv", "Ventes_20260303.csv", "Ventes_20260304.csv"}, Fichiers)
    ' 3 March has no sale, yet it still gets a file holding only the header line.
    Assert.Equal({Entete}, Lignes("Ventes_20260303.csv"))
    Assert.Equal({Entete, "2026-03-04;7;C3;C;2;10.00"}, Lignes("Ventes_20260304.csv"))
  End Sub

  <Fact>
  Public Sub ErreurConnexionAuTimer()
    ' The wrong password makes the connection fail, so the error path is exercised.
    Dim frm As FrmMain = Demarrer(Base.Replace("Password=postgres", "Password=faux"))

    ' TimerTick is private, so reflection calls it directly instead of waiting for the timer.
    GetType(FrmMain).GetMethod("TimerTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)

    Assert.Contains("ERREUR RENCONTREE !", frm.txtOutput.Text)
    Assert.Contains("password authentication failed", frm.txtOutput.Text)
    Assert.True(frm.Visible)
  End Sub

End Class
