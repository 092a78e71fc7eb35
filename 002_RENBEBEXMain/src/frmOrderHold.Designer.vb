Partial Class frmOrderHold
    Inherits RENBEBEX.Classes.Controls.FormExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents DrugBarCurrent As RENBEBEX.Classes.Controls.DrugBar
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnQueueComplete As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblPhysician As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxPhysician As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents cbxReason As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblReason As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtStartTime As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtStartDate As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtEndDate As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtEndTime As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtFindings As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents chkPhone As System.Windows.Forms.CheckBox
    Friend WithEvents lblFindings As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStart As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEnd As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlSubMain As System.Windows.Forms.Panel
    Friend WithEvents chkCancel As System.Windows.Forms.CheckBox
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabHold As System.Windows.Forms.TabPage
    Friend WithEvents btnDetails As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents tabOrderInfo As System.Windows.Forms.TabPage
    Friend WithEvents lblInfoPhysician As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInfoReason As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInfoStart As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInfoEnd As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInfoFindings As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtInfoFindings As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblInfoPhysicianValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInfoReasonValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInfoStartValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInfoEndValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlInfoMain As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.DrugBarCurrent = New RENBEBEX.Classes.Controls.DrugBar
        Me.btnQueueComplete = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.chkCancel = New System.Windows.Forms.CheckBox
        Me.lblPhysician = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxPhysician = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxReason = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblReason = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlSubMain = New System.Windows.Forms.Panel
        Me.lblStart = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblEnd = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtStartTime = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtStartDate = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtEndDate = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtEndTime = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblFindings = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtFindings = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.chkPhone = New System.Windows.Forms.CheckBox
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabOrderInfo = New System.Windows.Forms.TabPage
        Me.pnlInfoMain = New System.Windows.Forms.Panel
        Me.lblInfoPhysicianValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtInfoFindings = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblInfoStart = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInfoEnd = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInfoFindings = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInfoPhysician = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInfoReason = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInfoReasonValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInfoStartValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInfoEndValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.tabHold = New System.Windows.Forms.TabPage
        Me.btnDetails = New RENBEBEX.Classes.Controls.ButtonExt
        Me.DrugBarCurrent.Location = New System.Drawing.Point(4, 28)
        Me.btnQueueComplete.BackColor = System.Drawing.SystemColors.Control
        Me.btnQueueComplete.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnQueueComplete.Location = New System.Drawing.Point(160, 244)
        Me.btnQueueComplete.Size = New System.Drawing.Size(76, 20)
        Me.btnQueueComplete.Text = "Complete"
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        Me.pnlMain.Controls.Add(Me.chkCancel)
        Me.pnlMain.Controls.Add(Me.lblPhysician)
        Me.pnlMain.Controls.Add(Me.cbxPhysician)
        Me.pnlMain.Controls.Add(Me.cbxReason)
        Me.pnlMain.Controls.Add(Me.lblReason)
        Me.pnlMain.Controls.Add(Me.pnlSubMain)
        Me.pnlMain.Location = New System.Drawing.Point(4, 52)
        Me.pnlMain.Size = New System.Drawing.Size(232, 188)
        Me.chkCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkCancel.Location = New System.Drawing.Point(68, 46)
        Me.chkCancel.Size = New System.Drawing.Size(110, 20)
        Me.chkCancel.Text = "Cancel Hold?"
        Me.lblPhysician.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysician.ForeColor = System.Drawing.Color.Red
        Me.lblPhysician.Location = New System.Drawing.Point(0, 4)
        Me.lblPhysician.Size = New System.Drawing.Size(68, 16)
        Me.lblPhysician.Text = "Physician:"
        Me.cbxPhysician.ListBoxHeight = 60
        Me.cbxPhysician.Location = New System.Drawing.Point(68, 0)
        Me.cbxPhysician.SelectedRow = 0
        Me.cbxPhysician.Size = New System.Drawing.Size(164, 20)
        Me.cbxReason.ListBoxHeight = 60
        Me.cbxReason.Location = New System.Drawing.Point(68, 24)
        Me.cbxReason.SelectedRow = 0
        Me.cbxReason.Size = New System.Drawing.Size(164, 20)
        Me.lblReason.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblReason.ForeColor = System.Drawing.Color.Red
        Me.lblReason.Location = New System.Drawing.Point(0, 28)
        Me.lblReason.Size = New System.Drawing.Size(72, 16)
        Me.lblReason.Text = "Reason:"
        Me.pnlSubMain.Controls.Add(Me.lblStart)
        Me.pnlSubMain.Controls.Add(Me.lblEnd)
        Me.pnlSubMain.Controls.Add(Me.txtStartTime)
        Me.pnlSubMain.Controls.Add(Me.txtStartDate)
        Me.pnlSubMain.Controls.Add(Me.txtEndDate)
        Me.pnlSubMain.Controls.Add(Me.txtEndTime)
        Me.pnlSubMain.Controls.Add(Me.lblFindings)
        Me.pnlSubMain.Controls.Add(Me.txtFindings)
        Me.pnlSubMain.Controls.Add(Me.chkPhone)
        Me.pnlSubMain.Location = New System.Drawing.Point(0, 66)
        Me.pnlSubMain.Size = New System.Drawing.Size(232, 116)
        Me.lblStart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStart.ForeColor = System.Drawing.Color.Red
        Me.lblStart.Location = New System.Drawing.Point(0, 4)
        Me.lblStart.Size = New System.Drawing.Size(68, 16)
        Me.lblStart.Text = "Start:"
        Me.lblEnd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEnd.ForeColor = System.Drawing.Color.Red
        Me.lblEnd.Location = New System.Drawing.Point(0, 30)
        Me.lblEnd.Size = New System.Drawing.Size(68, 16)
        Me.lblEnd.Text = "End:"
        Me.txtStartTime.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtStartTime.Location = New System.Drawing.Point(154, 0)
        Me.txtStartTime.Size = New System.Drawing.Size(78, 22)
        Me.txtStartTime.strHelpText = Nothing
        Me.txtStartTime.Text = ""
        Me.txtStartTime.Validation = "Time"
        Me.txtStartDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtStartDate.Location = New System.Drawing.Point(68, 0)
        Me.txtStartDate.Size = New System.Drawing.Size(82, 22)
        Me.txtStartDate.strHelpText = Nothing
        Me.txtStartDate.Text = ""
        Me.txtStartDate.Validation = "Date"
        Me.txtEndDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtEndDate.Location = New System.Drawing.Point(68, 26)
        Me.txtEndDate.Size = New System.Drawing.Size(82, 22)
        Me.txtEndDate.strHelpText = Nothing
        Me.txtEndDate.Text = ""
        Me.txtEndDate.Validation = "Date"
        Me.txtEndTime.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtEndTime.Location = New System.Drawing.Point(154, 26)
        Me.txtEndTime.Size = New System.Drawing.Size(78, 22)
        Me.txtEndTime.strHelpText = Nothing
        Me.txtEndTime.Text = ""
        Me.txtEndTime.Validation = "Time"
        Me.lblFindings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFindings.Location = New System.Drawing.Point(0, 54)
        Me.lblFindings.Size = New System.Drawing.Size(68, 16)
        Me.lblFindings.Text = "Findings:"
        Me.txtFindings.AcceptsReturn = True
        Me.txtFindings.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtFindings.ForeColor = System.Drawing.Color.Black
        Me.txtFindings.Location = New System.Drawing.Point(68, 52)
        Me.txtFindings.MaxLength = 512
        Me.txtFindings.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFindings.Size = New System.Drawing.Size(164, 22)
        Me.txtFindings.strHelpText = Nothing
        Me.txtFindings.Text = ""
        Me.chkPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkPhone.Location = New System.Drawing.Point(170, 76)
        Me.chkPhone.Size = New System.Drawing.Size(56, 20)
        Me.chkPhone.Text = "Phone"
        Me.tabMain.Controls.Add(Me.tabOrderInfo)
        Me.tabMain.Controls.Add(Me.tabHold)
        Me.tabMain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tabMain.Location = New System.Drawing.Point(-4, -4)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(248, 240)
        Me.tabOrderInfo.Controls.Add(Me.pnlInfoMain)
        Me.tabOrderInfo.Location = New System.Drawing.Point(4, 4)
        Me.tabOrderInfo.Size = New System.Drawing.Size(240, 211)
        Me.tabOrderInfo.Text = "Hold Info"
        Me.pnlInfoMain.Controls.Add(Me.lblInfoPhysicianValue)
        Me.pnlInfoMain.Controls.Add(Me.txtInfoFindings)
        Me.pnlInfoMain.Controls.Add(Me.lblInfoStart)
        Me.pnlInfoMain.Controls.Add(Me.lblInfoEnd)
        Me.pnlInfoMain.Controls.Add(Me.lblInfoFindings)
        Me.pnlInfoMain.Controls.Add(Me.lblInfoPhysician)
        Me.pnlInfoMain.Controls.Add(Me.lblInfoReason)
        Me.pnlInfoMain.Controls.Add(Me.lblInfoReasonValue)
        Me.pnlInfoMain.Controls.Add(Me.lblInfoStartValue)
        Me.pnlInfoMain.Controls.Add(Me.lblInfoEndValue)
        Me.pnlInfoMain.Location = New System.Drawing.Point(0, 52)
        Me.pnlInfoMain.Size = New System.Drawing.Size(240, 144)
        Me.lblInfoPhysicianValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoPhysicianValue.ForeColor = System.Drawing.Color.Black
        Me.lblInfoPhysicianValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ShowFrom_Right
        Me.lblInfoPhysicianValue.Location = New System.Drawing.Point(78, 2)
        Me.lblInfoPhysicianValue.Size = New System.Drawing.Size(160, 16)
        Me.txtInfoFindings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtInfoFindings.Location = New System.Drawing.Point(76, 82)
        Me.txtInfoFindings.Multiline = True
        Me.txtInfoFindings.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInfoFindings.Size = New System.Drawing.Size(164, 48)
        Me.txtInfoFindings.strHelpText = Nothing
        Me.txtInfoFindings.SuppressAutoSIP = True
        Me.txtInfoFindings.Text = ""
        Me.lblInfoStart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoStart.Location = New System.Drawing.Point(4, 42)
        Me.lblInfoStart.Size = New System.Drawing.Size(72, 16)
        Me.lblInfoStart.Text = "Start:"
        Me.lblInfoEnd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoEnd.Location = New System.Drawing.Point(4, 62)
        Me.lblInfoEnd.Size = New System.Drawing.Size(72, 16)
        Me.lblInfoEnd.Text = "End:"
        Me.lblInfoFindings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoFindings.Location = New System.Drawing.Point(4, 82)
        Me.lblInfoFindings.Size = New System.Drawing.Size(72, 16)
        Me.lblInfoFindings.Text = "Findings:"
        Me.lblInfoPhysician.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoPhysician.Location = New System.Drawing.Point(4, 2)
        Me.lblInfoPhysician.Size = New System.Drawing.Size(72, 16)
        Me.lblInfoPhysician.Text = "Physician:"
        Me.lblInfoReason.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoReason.Location = New System.Drawing.Point(4, 22)
        Me.lblInfoReason.Size = New System.Drawing.Size(72, 16)
        Me.lblInfoReason.Text = "Reason:"
        Me.lblInfoReasonValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoReasonValue.ForeColor = System.Drawing.Color.Black
        Me.lblInfoReasonValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ShowFrom_Right
        Me.lblInfoReasonValue.Location = New System.Drawing.Point(78, 22)
        Me.lblInfoReasonValue.Size = New System.Drawing.Size(160, 16)
        Me.lblInfoStartValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoStartValue.ForeColor = System.Drawing.Color.Black
        Me.lblInfoStartValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ShowFrom_Right
        Me.lblInfoStartValue.Location = New System.Drawing.Point(78, 42)
        Me.lblInfoStartValue.Size = New System.Drawing.Size(160, 16)
        Me.lblInfoEndValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoEndValue.ForeColor = System.Drawing.Color.Black
        Me.lblInfoEndValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ShowFrom_Right
        Me.lblInfoEndValue.Location = New System.Drawing.Point(78, 62)
        Me.lblInfoEndValue.Size = New System.Drawing.Size(160, 16)
        Me.tabHold.Controls.Add(Me.pnlMain)
        Me.tabHold.Location = New System.Drawing.Point(4, 4)
        Me.tabHold.Size = New System.Drawing.Size(240, 211)
        Me.tabHold.Text = "Hold"
        Me.btnDetails.BackColor = System.Drawing.SystemColors.Control
        Me.btnDetails.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDetails.Location = New System.Drawing.Point(60, 244)
        Me.btnDetails.Size = New System.Drawing.Size(60, 20)
        Me.btnDetails.Text = "Details"
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnDetails)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.DrugBarCurrent)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.btnQueueComplete)
        Me.Controls.Add(Me.btnBack)
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub


End Class
