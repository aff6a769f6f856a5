''' <summary>
''' Choix des dates d'une génération
''' </summary>
Public Class frmEnterDates

  ''' <summary>
  ''' Afficher la fenêtre avec les dates proposées
  ''' </summary>
  Public Overloads Function ShowDialog(ByVal startDate As Date, ByVal endDate As Date) As DialogResult
    ' Setting both pickers before calling the base ShowDialog makes the dialog open on the
    ' proposed range. StartDate and EndDate read that range back after it closes.
    dtpStartDate.Value = startDate
    dtpEndDate.Value = endDate
    Return ShowDialog()
  End Function

  Public ReadOnly Property StartDate() As Date
    Get
      ' Date drops the time of day, so a picker set to 2 March 10:00 gives 2 March 00:00.
      Return dtpStartDate.Value.Date
    End Get
  End Property

  Public ReadOnly Property EndDate() As Date
    Get
      Return dtpEndDate.Value.Date
    End Get
  End Property

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' DialogResult stays unset here, so the dialog remains open for the user to correct the range.
    If EndDate < StartDate Then
      MessageBox.Show("La date de fin précède la date de début", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Exit Sub
    End If
    Me.DialogResult = DialogResult.OK
  End Sub

End Class
