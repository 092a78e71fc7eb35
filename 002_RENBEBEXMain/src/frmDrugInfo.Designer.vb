Partial Class frmDrugInfo
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblDrug = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSelectInfo = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtInfo = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.pnlPrintOptions = New RENBEBEX.Classes.Controls.PanelExt
        Me.rdoPrintMono = New System.Windows.Forms.RadioButton
        Me.rdoPrintAll = New System.Windows.Forms.RadioButton
        Me.btnPOCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnPOPrint = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblPtMono = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAllInfo = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPrintOptions = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnPrint = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cboSelectInfo = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblDrug.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDrug.Desc = "Drug"
        Me.lblDrug.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDrug.ForeColor = System.Drawing.Color.Black
        Me.lblDrug.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblDrug.Location = New System.Drawing.Point(4, 4)
        Me.lblDrug.Size = New System.Drawing.Size(232, 20)
        Me.lblDrug.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleCenter
        Me.lblSelectInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSelectInfo.Location = New System.Drawing.Point(4, 28)
        Me.lblSelectInfo.Size = New System.Drawing.Size(152, 17)
        Me.lblSelectInfo.Text = "Select Drug Information"
        Me.txtInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtInfo.Location = New System.Drawing.Point(4, 68)
        Me.txtInfo.Multiline = True
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInfo.Size = New System.Drawing.Size(232, 173)
        Me.txtInfo.strHelpText = Nothing
        Me.txtInfo.SuppressAutoSIP = True
        Me.txtInfo.Text = ""
        Me.pnlPrintOptions.Controls.Add(Me.rdoPrintMono)
        Me.pnlPrintOptions.Controls.Add(Me.rdoPrintAll)
        Me.pnlPrintOptions.Controls.Add(Me.btnPOCancel)
        Me.pnlPrintOptions.Controls.Add(Me.btnPOPrint)
        Me.pnlPrintOptions.Controls.Add(Me.lblPtMono)
        Me.pnlPrintOptions.Controls.Add(Me.lblAllInfo)
        Me.pnlPrintOptions.Controls.Add(Me.lblPrintOptions)
        Me.pnlPrintOptions.Location = New System.Drawing.Point(38, 99)
        Me.pnlPrintOptions.Size = New System.Drawing.Size(160, 104)
        Me.rdoPrintMono.Checked = True
        Me.rdoPrintMono.Location = New System.Drawing.Point(16, 25)
        Me.rdoPrintMono.Size = New System.Drawing.Size(16, 20)
        Me.rdoPrintAll.Location = New System.Drawing.Point(16, 45)
        Me.rdoPrintAll.Size = New System.Drawing.Size(16, 20)
        Me.btnPOCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnPOCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnPOCancel.Location = New System.Drawing.Point(4, 80)
        Me.btnPOCancel.Size = New System.Drawing.Size(52, 20)
        Me.btnPOCancel.Text = "Cancel"
        Me.btnPOPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPOPrint.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnPOPrint.Location = New System.Drawing.Point(104, 80)
        Me.btnPOPrint.Size = New System.Drawing.Size(52, 20)
        Me.btnPOPrint.Text = "Print"
        Me.lblPtMono.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPtMono.Location = New System.Drawing.Point(36, 28)
        Me.lblPtMono.Size = New System.Drawing.Size(116, 17)
        Me.lblPtMono.Text = "Patient Monograph"
        Me.lblAllInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAllInfo.Location = New System.Drawing.Point(36, 48)
        Me.lblAllInfo.Size = New System.Drawing.Size(116, 17)
        Me.lblAllInfo.Text = "All Other Info"
        Me.lblPrintOptions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrintOptions.Location = New System.Drawing.Point(4, 4)
        Me.lblPrintOptions.Size = New System.Drawing.Size(84, 17)
        Me.lblPrintOptions.Text = "Print Options"
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnPrint.Location = New System.Drawing.Point(184, 244)
        Me.btnPrint.Size = New System.Drawing.Size(52, 20)
        Me.btnPrint.Text = "Print"
        Me.cboSelectInfo.ListBoxHeight = 63
        Me.cboSelectInfo.Location = New System.Drawing.Point(4, 44)
        Me.cboSelectInfo.SelectedRow = 1
        Me.cboSelectInfo.Size = New System.Drawing.Size(232, 22)
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.cboSelectInfo)
        Me.Controls.Add(Me.pnlPrintOptions)
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.lblDrug)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.lblSelectInfo)
        Me.Text = "Drug Information"

    End Sub
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnPrint As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblDrug As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSelectInfo As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtInfo As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblPrintOptions As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAllInfo As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPtMono As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnPOPrint As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnPOCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents rdoPrintAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPrintMono As System.Windows.Forms.RadioButton
    Friend WithEvents pnlPrintOptions As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents cboSelectInfo As RENBEBEX.Classes.Controls.ComboBoxExt
#End Region
End Class
