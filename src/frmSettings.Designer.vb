<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
  Inherits System.Windows.Forms.Form

  'Requise par le Concepteur Windows Form
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.lblDestinationDirectory = New System.Windows.Forms.Label
    Me.txtDestinationDirectory = New System.Windows.Forms.TextBox
    Me.lblAutoLaunchTime = New System.Windows.Forms.Label
    Me.numAutoLaunchTime = New System.Windows.Forms.NumericUpDown
    Me.lblConnectionString = New System.Windows.Forms.Label
    Me.txtConnectionString = New System.Windows.Forms.TextBox
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'lblDestinationDirectory
    '
    Me.lblDestinationDirectory.Location = New System.Drawing.Point(12, 15)
    Me.lblDestinationDirectory.Text = "Destination"
    '
    'txtDestinationDirectory
    '
    Me.txtDestinationDirectory.Location = New System.Drawing.Point(118, 12)
    Me.txtDestinationDirectory.Size = New System.Drawing.Size(300, 20)
    '
    'lblAutoLaunchTime
    '
    Me.lblAutoLaunchTime.Location = New System.Drawing.Point(12, 41)
    Me.lblAutoLaunchTime.Text = "Heure"
    '
    'numAutoLaunchTime
    '
    Me.numAutoLaunchTime.Location = New System.Drawing.Point(118, 38)
    Me.numAutoLaunchTime.Maximum = 23
    '
    'lblConnectionString
    '
    Me.lblConnectionString.Location = New System.Drawing.Point(12, 67)
    Me.lblConnectionString.Text = "Base des ventes"
    '
    'txtConnectionString
    '
    Me.txtConnectionString.Location = New System.Drawing.Point(118, 64)
    Me.txtConnectionString.Size = New System.Drawing.Size(300, 20)
    '
    'btnOK
    '
    Me.btnOK.Location = New System.Drawing.Point(262, 96)
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(343, 96)
    Me.btnCancel.Text = "Annuler"
    '
    'frmSettings
    '
    Me.AcceptButton = Me.btnOK
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(430, 131)
    Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDestinationDirectory, Me.txtDestinationDirectory, Me.lblAutoLaunchTime, Me.numAutoLaunchTime, Me.lblConnectionString, Me.txtConnectionString, Me.btnOK, Me.btnCancel})
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmSettings"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Paramètres"
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lblDestinationDirectory As System.Windows.Forms.Label
  Friend WithEvents txtDestinationDirectory As System.Windows.Forms.TextBox
  Friend WithEvents lblAutoLaunchTime As System.Windows.Forms.Label
  Friend WithEvents numAutoLaunchTime As System.Windows.Forms.NumericUpDown
  Friend WithEvents lblConnectionString As System.Windows.Forms.Label
  Friend WithEvents txtConnectionString As System.Windows.Forms.TextBox
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
