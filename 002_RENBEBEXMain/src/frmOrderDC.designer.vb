<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrderDC
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnComplete = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnDetails = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnDUR = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.txtFindings = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblCloseBatch = New RENBEBEX.Classes.Controls.LabelExt
        Me.chkCloseBatch = New System.Windows.Forms.CheckBox
        Me.lblDCReason = New RENBEBEX.Classes.Controls.LabelExt
        Me.cboDCReason = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblPhone = New RENBEBEX.Classes.Controls.LabelExt
        Me.chkPhone = New System.Windows.Forms.CheckBox
        Me.lblPhysician = New RENBEBEX.Classes.Controls.LabelExt
        Me.cboPhysician = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblBackOrderEntry = New RENBEBEX.Classes.Controls.LabelExt
        Me.chkBackOrderEntry = New System.Windows.Forms.CheckBox
        Me.lblDestination = New RENBEBEX.Classes.Controls.LabelExt
        Me.lbxVendor = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.lblFindings = New RENBEBEX.Classes.Controls.LabelExt
        Me.DrugBarCurrent = New RENBEBEX.Classes.Controls.DrugBar
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(40, 20)
        Me.btnBack.Text = "Back"
        '
        'btnComplete
        '
        Me.btnComplete.BackColor = System.Drawing.SystemColors.Control
        Me.btnComplete.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnComplete.Location = New System.Drawing.Point(160, 244)
        Me.btnComplete.Size = New System.Drawing.Size(76, 20)
        Me.btnComplete.Text = "Complete"
        '
        'btnDetails
        '
        Me.btnDetails.BackColor = System.Drawing.SystemColors.Control
        Me.btnDetails.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDetails.Location = New System.Drawing.Point(96, 244)
        Me.btnDetails.Size = New System.Drawing.Size(60, 20)
        Me.btnDetails.Text = "Details"
        '
        'btnDUR
        '
        Me.btnDUR.BackColor = System.Drawing.SystemColors.Control
        Me.btnDUR.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDUR.Location = New System.Drawing.Point(48, 244)
        Me.btnDUR.Size = New System.Drawing.Size(44, 20)
        Me.btnDUR.Text = "DUR"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.txtFindings)
        Me.pnlMain.Controls.Add(Me.lblCloseBatch)
        Me.pnlMain.Controls.Add(Me.chkCloseBatch)
        Me.pnlMain.Controls.Add(Me.lblDCReason)
        Me.pnlMain.Controls.Add(Me.cboDCReason)
        Me.pnlMain.Controls.Add(Me.lblPhone)
        Me.pnlMain.Controls.Add(Me.chkPhone)
        Me.pnlMain.Controls.Add(Me.lblPhysician)
        Me.pnlMain.Controls.Add(Me.cboPhysician)
        Me.pnlMain.Controls.Add(Me.lblBackOrderEntry)
        Me.pnlMain.Controls.Add(Me.chkBackOrderEntry)
        Me.pnlMain.Controls.Add(Me.lblDestination)
        Me.pnlMain.Controls.Add(Me.lbxVendor)
        Me.pnlMain.Controls.Add(Me.lblFindings)
        Me.pnlMain.Location = New System.Drawing.Point(4, 52)
        Me.pnlMain.Size = New System.Drawing.Size(232, 188)
        '
        'txtFindings
        '
        Me.txtFindings.AcceptsReturn = True
        Me.txtFindings.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtFindings.Location = New System.Drawing.Point(80, 46)
        Me.txtFindings.MaxLength = 250
        Me.txtFindings.Multiline = True
        Me.txtFindings.Size = New System.Drawing.Size(152, 44)
        Me.txtFindings.strHelpText = ""
        Me.txtFindings.Text = ""
        '
        'lblCloseBatch
        '
        Me.lblCloseBatch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCloseBatch.Location = New System.Drawing.Point(124, 144)
        Me.lblCloseBatch.Size = New System.Drawing.Size(74, 16)
        Me.lblCloseBatch.Text = "Close Batch"
        Me.lblCloseBatch.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'chkCloseBatch
        '
        Me.chkCloseBatch.Location = New System.Drawing.Point(104, 142)
        Me.chkCloseBatch.Size = New System.Drawing.Size(16, 20)
        '
        'lblDCReason
        '
        Me.lblDCReason.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDCReason.ForeColor = System.Drawing.Color.Red
        Me.lblDCReason.Location = New System.Drawing.Point(2, 28)
        Me.lblDCReason.Size = New System.Drawing.Size(75, 16)
        Me.lblDCReason.Text = "Reason:"
        '
        'cboDCReason
        '
        Me.cboDCReason.ListBoxHeight = 60
        Me.cboDCReason.Location = New System.Drawing.Point(80, 24)
        Me.cboDCReason.SelectedRow = -1
        Me.cboDCReason.Size = New System.Drawing.Size(152, 20)
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhone.Location = New System.Drawing.Point(24, 144)
        Me.lblPhone.Size = New System.Drawing.Size(42, 16)
        Me.lblPhone.Text = "Phone"
        Me.lblPhone.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'chkPhone
        '
        Me.chkPhone.Location = New System.Drawing.Point(4, 142)
        Me.chkPhone.Size = New System.Drawing.Size(16, 20)
        '
        'lblPhysician
        '
        Me.lblPhysician.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysician.ForeColor = System.Drawing.Color.Red
        Me.lblPhysician.Location = New System.Drawing.Point(2, 6)
        Me.lblPhysician.Size = New System.Drawing.Size(75, 16)
        Me.lblPhysician.Text = "Physician:"
        '
        'cboPhysician
        '
        Me.cboPhysician.ListBoxHeight = 60
        Me.cboPhysician.Location = New System.Drawing.Point(80, 2)
        Me.cboPhysician.SelectedRow = -1
        Me.cboPhysician.Size = New System.Drawing.Size(152, 20)
        '
        'lblBackOrderEntry
        '
        Me.lblBackOrderEntry.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBackOrderEntry.Location = New System.Drawing.Point(24, 168)
        Me.lblBackOrderEntry.Size = New System.Drawing.Size(74, 16)
        Me.lblBackOrderEntry.Text = "Back Order"
        Me.lblBackOrderEntry.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        Me.lblBackOrderEntry.Visible = False
        '
        'chkBackOrderEntry
        '
        Me.chkBackOrderEntry.Location = New System.Drawing.Point(4, 168)
        Me.chkBackOrderEntry.Size = New System.Drawing.Size(16, 16)
        Me.chkBackOrderEntry.Visible = False
        '
        'lblDestination
        '
        Me.lblDestination.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDestination.Location = New System.Drawing.Point(2, 94)
        Me.lblDestination.Size = New System.Drawing.Size(52, 16)
        Me.lblDestination.Text = "Send to:"
        Me.lblDestination.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'lbxVendor
        '
        Me.lbxVendor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbxVendor.Location = New System.Drawing.Point(80, 92)
        Me.lbxVendor.Size = New System.Drawing.Size(152, 46)
        '
        'lblFindings
        '
        Me.lblFindings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFindings.Location = New System.Drawing.Point(2, 50)
        Me.lblFindings.Size = New System.Drawing.Size(68, 16)
        Me.lblFindings.Text = "Findings:"
        Me.lblFindings.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'DrugBarCurrent
        '
        Me.DrugBarCurrent.Location = New System.Drawing.Point(4, 28)
        '
        'frmOrderDC
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.DrugBarCurrent)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btnDetails)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnComplete)
        Me.Controls.Add(Me.btnDUR)
        Me.Text = "Discontinue Order"

    End Sub

    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnComplete As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnDetails As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnDUR As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblCloseBatch As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents chkCloseBatch As System.Windows.Forms.CheckBox
    Friend WithEvents lblDCReason As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cboDCReason As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblPhone As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents chkPhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkBackOrderEntry As System.Windows.Forms.CheckBox
    Friend WithEvents lblBackOrderEntry As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lbxVendor As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblDestination As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhysician As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cboPhysician As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents DrugBarCurrent As RENBEBEX.Classes.Controls.DrugBar
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents txtFindings As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblFindings As RENBEBEX.Classes.Controls.LabelExt
End Class
