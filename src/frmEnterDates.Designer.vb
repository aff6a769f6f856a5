<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterDates
  Inherits System.Windows.Forms.Form

  'Requise par le Concepteur Windows Form
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.lblStartDate = New System.Windows.Forms.Label
    Me.dtpStartDate = New System.Windows.Forms.DateTimePicker
    Me.lblEndDate = New System.Windows.Forms.Label
    Me.dtpEndDate = New System.Windows.Forms.DateTimePicker
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'lblStartDate
    '
    Me.lblStartDate.Location = New System.Drawing.Point(12, 15)
    Me.lblStartDate.Text = "Du"
    '
    'dtpStartDate
    '
    Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
    Me.dtpStartDate.Location = New System.Drawing.Point(118, 12)
    '
    'lblEndDate
    '
    Me.lblEndDate.Location = New System.Drawing.Point(12, 41)
    Me.lblEndDate.Text = "Au"
    '
    'dtpEndDate
    '
    Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
    Me.dtpEndDate.Location = New System.Drawing.Point(118, 38)
    '
    'btnOK
    '
    Me.btnOK.Location = New System.Drawing.Point(162, 70)
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(243, 70)
    Me.btnCancel.Text = "Annuler"
    '
    'frmEnterDates
    '
    Me.AcceptButton = Me.btnOK
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(330, 105)
    Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblStartDate, Me.dtpStartDate, Me.lblEndDate, Me.dtpEndDate, Me.btnOK, Me.btnCancel})
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmEnterDates"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Génération jour"
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lblStartDate As System.Windows.Forms.Label
  Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
  Friend WithEvents lblEndDate As System.Windows.Forms.Label
  Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
