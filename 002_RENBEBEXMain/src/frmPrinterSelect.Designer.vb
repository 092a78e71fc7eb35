Partial Public Class frmPrinterSelect

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
#Region " Windows Form Designer generated code "
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
  Friend WithEvents lblMessage As RENBEBEX.Classes.Controls.LabelExt
  Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
  Friend WithEvents pictLogo As RENBEBEX.Classes.Controls.PictureBoxExt
  Friend WithEvents lbxPrinters As RENBEBEX.Classes.Controls.ListBoxExt
  Friend WithEvents lblCurrentLabel As RENBEBEX.Classes.Controls.LabelExt
  Friend WithEvents lblCurrentValue As RENBEBEX.Classes.Controls.LabelExt
  Friend WithEvents lblPrinters As RENBEBEX.Classes.Controls.LabelExt
  Friend WithEvents pnlCurrent As RENBEBEX.Classes.Controls.PanelExt
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.pictLogo = New RENBEBEX.Classes.Controls.PictureBoxExt
    Me.lblMessage = New RENBEBEX.Classes.Controls.LabelExt
    Me.pnlCurrent = New RENBEBEX.Classes.Controls.PanelExt
    Me.lblCurrentLabel = New RENBEBEX.Classes.Controls.LabelExt
    Me.lblCurrentValue = New RENBEBEX.Classes.Controls.LabelExt
    Me.lblPrinters = New RENBEBEX.Classes.Controls.LabelExt
    Me.lbxPrinters = New RENBEBEX.Classes.Controls.ListBoxExt
    Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
    Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
    '
    'pictLogo
    '
    Me.pictLogo.ImageName = "ImageZenleZa_42.png"
    Me.pictLogo.Location = New System.Drawing.Point(8, 7)
    Me.pictLogo.Size = New System.Drawing.Size(42, 31)
    '
    'lblMessage
    '
    Me.lblMessage.BackColor = System.Drawing.Color.Gainsboro
    Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
    Me.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap
    Me.lblMessage.Location = New System.Drawing.Point(56, 4)
    Me.lblMessage.Size = New System.Drawing.Size(180, 36)
    Me.lblMessage.Text = "Please select the printer you want to use."
    '
    'pnlCurrent
    '
    Me.pnlCurrent.BackColor = System.Drawing.Color.Gainsboro
    Me.pnlCurrent.Controls.Add(Me.lblCurrentLabel)
    Me.pnlCurrent.Controls.Add(Me.lblCurrentValue)
    Me.pnlCurrent.Location = New System.Drawing.Point(4, 44)
    Me.pnlCurrent.Size = New System.Drawing.Size(232, 16)
    '
    'lblCurrentLabel
    '
    Me.lblCurrentLabel.BackColor = System.Drawing.Color.Gainsboro
    Me.lblCurrentLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblCurrentLabel.Location = New System.Drawing.Point(2, 1)
    Me.lblCurrentLabel.Size = New System.Drawing.Size(55, 12)
    Me.lblCurrentLabel.Text = "Current:"
    '
    'lblCurrentValue
    '
    Me.lblCurrentValue.BackColor = System.Drawing.Color.Gainsboro
    Me.lblCurrentValue.Desc = "Current Printer"
    Me.lblCurrentValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblCurrentValue.ForeColor = System.Drawing.Color.Black
    Me.lblCurrentValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipse
    Me.lblCurrentValue.Location = New System.Drawing.Point(60, 1)
    Me.lblCurrentValue.Size = New System.Drawing.Size(168, 12)
    Me.lblCurrentValue.Text = "Default Windows Printer"
    '
    'lblPrinters
    '
    Me.lblPrinters.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblPrinters.Location = New System.Drawing.Point(8, 64)
    Me.lblPrinters.Size = New System.Drawing.Size(92, 12)
    Me.lblPrinters.Text = "Select a Printer"
    '
    'lbxPrinters
    '
    Me.lbxPrinters.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
    Me.lbxPrinters.Location = New System.Drawing.Point(4, 80)
    Me.lbxPrinters.SelectedRow = -1
    Me.lbxPrinters.Size = New System.Drawing.Size(232, 160)
    '
    'btnBack
    '
    Me.btnBack.BackColor = System.Drawing.SystemColors.Control
    Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
    Me.btnBack.Location = New System.Drawing.Point(4, 244)
    Me.btnBack.Size = New System.Drawing.Size(52, 20)
    Me.btnBack.Text = "Back"
    '
    'btnNext
    '
    Me.btnNext.BackColor = System.Drawing.SystemColors.Control
    Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
    Me.btnNext.Location = New System.Drawing.Point(184, 244)
    Me.btnNext.Size = New System.Drawing.Size(52, 20)
    Me.btnNext.Text = "Next"
    '
    'frmPrinterSelect
    '
    Me.ClientSize = New System.Drawing.Size(240, 267)
    Me.Controls.Add(Me.pnlCurrent)
    Me.Controls.Add(Me.lblPrinters)
    Me.Controls.Add(Me.lbxPrinters)
    Me.Controls.Add(Me.lblMessage)
    Me.Controls.Add(Me.btnNext)
    Me.Controls.Add(Me.pictLogo)
    Me.Controls.Add(Me.btnBack)
    Me.Text = "Select Printer"

  End Sub
#End Region

End Class
