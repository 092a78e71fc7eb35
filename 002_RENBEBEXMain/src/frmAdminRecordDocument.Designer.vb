Partial Class frmAdminRecordDocument

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlCustomDrugBar As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pictDURIcon As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pictInfoIcon As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents tabOrderInfo As System.Windows.Forms.TabPage
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents btnCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents tabDocument As System.Windows.Forms.TabPage
    Friend WithEvents lblDocumentTypeValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDocumentType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDocumentSched As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDocumentSchedValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pictDocumentDURIcon As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblDocumentDocument As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDocumentReason As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDocumentDate As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDocumentTime As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDocumentDose As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDocumentSite As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxDocument As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents txtDate As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtDose As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtTime As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents btnSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents cbxReason As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents pictDocumentHoldIcon As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pnlComment As System.Windows.Forms.Panel
    Friend WithEvents btnComment As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents txtComment As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblDocumentComment As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents chkReviewed As System.Windows.Forms.CheckBox
    Friend WithEvents pnlOrderInfoDetails As System.Windows.Forms.Panel
    Friend WithEvents txtSIGValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblSIG As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxOrderInfoCategory As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents txtProtocolValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblProtocol As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMonitor As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDxFindings As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlOrderInfoDxFindings As System.Windows.Forms.Panel
    Friend WithEvents txtDxFindingsValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents pnlOrderInfoHistory As System.Windows.Forms.Panel
    Friend WithEvents txtOrderValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblOrder As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtLastValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblLast As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlOrderInfoSchedule As System.Windows.Forms.Panel
    Friend WithEvents txtScheduleValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblStart As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStartValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSchedule As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStatus As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStatusValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPendingValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPending As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDAWValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDAW As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlOrderInfoStatus As System.Windows.Forms.Panel
    Friend WithEvents btnCommentSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnCommentCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents txtStorageValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblStorage As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblHeld As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblHeldValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtReviewValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblReview As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMonitorValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents tabMonitor As System.Windows.Forms.TabPage
    Friend WithEvents lbxMonitor As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents pnlMonitor As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents lblCommentsValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblComments As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblIdentifiedValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblIdentified As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMonitorInstructions As System.Windows.Forms.Label
    Friend WithEvents btnMonitorSelect As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblCustomDrugBarDescr As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxSite As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents chkNotCollected As System.Windows.Forms.CheckBox
    Friend WithEvents btnMonitorClear As RENBEBEX.Classes.Controls.ButtonExt

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.pnlCustomDrugBar = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblCustomDrugBarDescr = New RENBEBEX.Classes.Controls.LabelExt
        Me.pictDURIcon = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pictInfoIcon = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabOrderInfo = New System.Windows.Forms.TabPage
        Me.cbxOrderInfoCategory = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.pnlOrderInfoSchedule = New System.Windows.Forms.Panel
        Me.lblStart = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtScheduleValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblSchedule = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStartValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblHeld = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblHeldValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlOrderInfoHistory = New System.Windows.Forms.Panel
        Me.txtOrderValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblOrder = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtLastValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblLast = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtReviewValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblReview = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlOrderInfoDetails = New System.Windows.Forms.Panel
        Me.lblMonitorValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtSIGValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblSIG = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtProtocolValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblProtocol = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMonitor = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlOrderInfoDxFindings = New System.Windows.Forms.Panel
        Me.txtDxFindingsValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblDxFindings = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlOrderInfoStatus = New System.Windows.Forms.Panel
        Me.lblStorage = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtStorageValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblStatus = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStatusValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPendingValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPending = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDAWValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDAW = New RENBEBEX.Classes.Controls.LabelExt
        Me.tabMonitor = New System.Windows.Forms.TabPage
        Me.chkNotCollected = New System.Windows.Forms.CheckBox
        Me.lblMonitorInstructions = New System.Windows.Forms.Label
        Me.pnlMonitor = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblCommentsValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblComments = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblIdentifiedValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblIdentified = New RENBEBEX.Classes.Controls.LabelExt
        Me.lbxMonitor = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnMonitorSelect = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnMonitorClear = New RENBEBEX.Classes.Controls.ButtonExt
        Me.tabDocument = New System.Windows.Forms.TabPage
        Me.chkReviewed = New System.Windows.Forms.CheckBox
        Me.pictDocumentHoldIcon = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.cbxReason = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.txtTime = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.cbxDocument = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxSite = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblDocumentSite = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDocumentDose = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDocumentTime = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDocumentDate = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDocumentReason = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDocumentDocument = New RENBEBEX.Classes.Controls.LabelExt
        Me.pictDocumentDURIcon = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblDocumentTypeValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDocumentType = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDocumentSched = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDocumentSchedValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtDate = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtDose = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.pnlComment = New System.Windows.Forms.Panel
        Me.btnCommentCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.txtComment = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblDocumentComment = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnCommentSave = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSave = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnComment = New RENBEBEX.Classes.Controls.ButtonExt
        '
        'pnlCustomDrugBar
        '
        Me.pnlCustomDrugBar.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCustomDrugBar.Controls.Add(Me.lblCustomDrugBarDescr)
        Me.pnlCustomDrugBar.Controls.Add(Me.pictDURIcon)
        Me.pnlCustomDrugBar.Controls.Add(Me.pictInfoIcon)
        Me.pnlCustomDrugBar.Location = New System.Drawing.Point(4, 28)
        Me.pnlCustomDrugBar.Size = New System.Drawing.Size(232, 20)
        '
        'lblCustomDrugBarDescr
        '
        Me.lblCustomDrugBarDescr.BackColor = System.Drawing.SystemColors.Control
        Me.lblCustomDrugBarDescr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCustomDrugBarDescr.ForeColor = System.Drawing.Color.Black
        Me.lblCustomDrugBarDescr.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblCustomDrugBarDescr.Location = New System.Drawing.Point(20, 3)
        Me.lblCustomDrugBarDescr.Size = New System.Drawing.Size(194, 14)
        '
        'pictDURIcon
        '
        Me.pictDURIcon.BackColor = System.Drawing.SystemColors.Control
        Me.pictDURIcon.BackColorDown = System.Drawing.SystemColors.Control
        Me.pictDURIcon.Location = New System.Drawing.Point(2, 2)
        Me.pictDURIcon.Size = New System.Drawing.Size(15, 15)
        '
        'pictInfoIcon
        '
        Me.pictInfoIcon.BackColor = System.Drawing.SystemColors.Control
        Me.pictInfoIcon.BackColorDown = System.Drawing.SystemColors.Control
        Me.pictInfoIcon.Location = New System.Drawing.Point(216, 2)
        Me.pictInfoIcon.Size = New System.Drawing.Size(15, 15)
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabOrderInfo)
        Me.tabMain.Controls.Add(Me.tabMonitor)
        Me.tabMain.Controls.Add(Me.tabDocument)
        Me.tabMain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tabMain.Location = New System.Drawing.Point(-4, -4)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(248, 236)
        '
        'tabOrderInfo
        '
        Me.tabOrderInfo.Controls.Add(Me.cbxOrderInfoCategory)
        Me.tabOrderInfo.Controls.Add(Me.pnlOrderInfoSchedule)
        Me.tabOrderInfo.Controls.Add(Me.pnlOrderInfoHistory)
        Me.tabOrderInfo.Controls.Add(Me.pnlOrderInfoDetails)
        Me.tabOrderInfo.Controls.Add(Me.pnlOrderInfoDxFindings)
        Me.tabOrderInfo.Controls.Add(Me.pnlOrderInfoStatus)
        Me.tabOrderInfo.Location = New System.Drawing.Point(4, 4)
        Me.tabOrderInfo.Size = New System.Drawing.Size(240, 207)
        Me.tabOrderInfo.Text = "Order Info"
        '
        'cbxOrderInfoCategory
        '
        Me.cbxOrderInfoCategory.ListBoxHeight = 77
        Me.cbxOrderInfoCategory.Location = New System.Drawing.Point(4, 52)
        Me.cbxOrderInfoCategory.SelectedRow = 0
        Me.cbxOrderInfoCategory.Size = New System.Drawing.Size(232, 22)
        '
        'pnlOrderInfoSchedule
        '
        Me.pnlOrderInfoSchedule.Controls.Add(Me.lblStart)
        Me.pnlOrderInfoSchedule.Controls.Add(Me.txtScheduleValue)
        Me.pnlOrderInfoSchedule.Controls.Add(Me.lblSchedule)
        Me.pnlOrderInfoSchedule.Controls.Add(Me.lblStartValue)
        Me.pnlOrderInfoSchedule.Controls.Add(Me.lblHeld)
        Me.pnlOrderInfoSchedule.Controls.Add(Me.lblHeldValue)
        Me.pnlOrderInfoSchedule.Location = New System.Drawing.Point(4, 76)
        Me.pnlOrderInfoSchedule.Size = New System.Drawing.Size(232, 128)
        '
        'lblStart
        '
        Me.lblStart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStart.Location = New System.Drawing.Point(2, 0)
        Me.lblStart.Size = New System.Drawing.Size(44, 16)
        Me.lblStart.Text = "Start:"
        '
        'txtScheduleValue
        '
        Me.txtScheduleValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtScheduleValue.Location = New System.Drawing.Point(62, 36)
        Me.txtScheduleValue.Multiline = True
        Me.txtScheduleValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtScheduleValue.Size = New System.Drawing.Size(168, 92)
        Me.txtScheduleValue.strHelpText = Nothing
        Me.txtScheduleValue.SuppressAutoSIP = True
        Me.txtScheduleValue.Text = ""
        '
        'lblSchedule
        '
        Me.lblSchedule.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSchedule.Location = New System.Drawing.Point(2, 36)
        Me.lblSchedule.Size = New System.Drawing.Size(60, 16)
        Me.lblSchedule.Text = "Schedule:"
        '
        'lblStartValue
        '
        Me.lblStartValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStartValue.ForeColor = System.Drawing.Color.Black
        Me.lblStartValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblStartValue.Location = New System.Drawing.Point(64, 0)
        Me.lblStartValue.Size = New System.Drawing.Size(166, 16)
        '
        'lblHeld
        '
        Me.lblHeld.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblHeld.Location = New System.Drawing.Point(2, 18)
        Me.lblHeld.Size = New System.Drawing.Size(60, 16)
        Me.lblHeld.Text = "Held:"
        '
        'lblHeldValue
        '
        Me.lblHeldValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblHeldValue.ForeColor = System.Drawing.Color.Black
        Me.lblHeldValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblHeldValue.Location = New System.Drawing.Point(64, 18)
        Me.lblHeldValue.Size = New System.Drawing.Size(166, 16)
        '
        'pnlOrderInfoHistory
        '
        Me.pnlOrderInfoHistory.Controls.Add(Me.txtOrderValue)
        Me.pnlOrderInfoHistory.Controls.Add(Me.lblOrder)
        Me.pnlOrderInfoHistory.Controls.Add(Me.txtLastValue)
        Me.pnlOrderInfoHistory.Controls.Add(Me.lblLast)
        Me.pnlOrderInfoHistory.Controls.Add(Me.txtReviewValue)
        Me.pnlOrderInfoHistory.Controls.Add(Me.lblReview)
        Me.pnlOrderInfoHistory.Location = New System.Drawing.Point(4, 76)
        Me.pnlOrderInfoHistory.Size = New System.Drawing.Size(232, 128)
        '
        'txtOrderValue
        '
        Me.txtOrderValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtOrderValue.Location = New System.Drawing.Point(50, 0)
        Me.txtOrderValue.Multiline = True
        Me.txtOrderValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOrderValue.Size = New System.Drawing.Size(182, 42)
        Me.txtOrderValue.strHelpText = Nothing
        Me.txtOrderValue.SuppressAutoSIP = True
        Me.txtOrderValue.Text = ""
        '
        'lblOrder
        '
        Me.lblOrder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOrder.Location = New System.Drawing.Point(2, 0)
        Me.lblOrder.Size = New System.Drawing.Size(44, 16)
        Me.lblOrder.Text = "Order:"
        '
        'txtLastValue
        '
        Me.txtLastValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtLastValue.Location = New System.Drawing.Point(50, 42)
        Me.txtLastValue.Multiline = True
        Me.txtLastValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLastValue.Size = New System.Drawing.Size(182, 42)
        Me.txtLastValue.strHelpText = Nothing
        Me.txtLastValue.SuppressAutoSIP = True
        Me.txtLastValue.Text = ""
        '
        'lblLast
        '
        Me.lblLast.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLast.Location = New System.Drawing.Point(2, 42)
        Me.lblLast.Size = New System.Drawing.Size(40, 16)
        Me.lblLast.Text = "Last:"
        '
        'txtReviewValue
        '
        Me.txtReviewValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtReviewValue.Location = New System.Drawing.Point(50, 84)
        Me.txtReviewValue.Multiline = True
        Me.txtReviewValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReviewValue.Size = New System.Drawing.Size(182, 42)
        Me.txtReviewValue.strHelpText = Nothing
        Me.txtReviewValue.SuppressAutoSIP = True
        Me.txtReviewValue.Text = ""
        '
        'lblReview
        '
        Me.lblReview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblReview.Location = New System.Drawing.Point(2, 84)
        Me.lblReview.Size = New System.Drawing.Size(52, 16)
        Me.lblReview.Text = "Review:"
        '
        'pnlOrderInfoDetails
        '
        Me.pnlOrderInfoDetails.Controls.Add(Me.lblMonitorValue)
        Me.pnlOrderInfoDetails.Controls.Add(Me.txtSIGValue)
        Me.pnlOrderInfoDetails.Controls.Add(Me.lblSIG)
        Me.pnlOrderInfoDetails.Controls.Add(Me.txtProtocolValue)
        Me.pnlOrderInfoDetails.Controls.Add(Me.lblProtocol)
        Me.pnlOrderInfoDetails.Controls.Add(Me.lblMonitor)
        Me.pnlOrderInfoDetails.Location = New System.Drawing.Point(4, 76)
        Me.pnlOrderInfoDetails.Size = New System.Drawing.Size(232, 128)
        '
        'lblMonitorValue
        '
        Me.lblMonitorValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMonitorValue.ForeColor = System.Drawing.Color.Black
        Me.lblMonitorValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblMonitorValue.Location = New System.Drawing.Point(58, 108)
        Me.lblMonitorValue.Size = New System.Drawing.Size(172, 16)
        '
        'txtSIGValue
        '
        Me.txtSIGValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtSIGValue.Location = New System.Drawing.Point(58, 0)
        Me.txtSIGValue.Multiline = True
        Me.txtSIGValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSIGValue.Size = New System.Drawing.Size(174, 52)
        Me.txtSIGValue.strHelpText = Nothing
        Me.txtSIGValue.SuppressAutoSIP = True
        Me.txtSIGValue.Text = ""
        '
        'lblSIG
        '
        Me.lblSIG.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSIG.Location = New System.Drawing.Point(2, 0)
        Me.lblSIG.Size = New System.Drawing.Size(60, 16)
        Me.lblSIG.Text = "SIG:"
        '
        'txtProtocolValue
        '
        Me.txtProtocolValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtProtocolValue.Location = New System.Drawing.Point(58, 52)
        Me.txtProtocolValue.Multiline = True
        Me.txtProtocolValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProtocolValue.Size = New System.Drawing.Size(174, 52)
        Me.txtProtocolValue.strHelpText = Nothing
        Me.txtProtocolValue.SuppressAutoSIP = True
        Me.txtProtocolValue.Text = ""
        '
        'lblProtocol
        '
        Me.lblProtocol.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProtocol.Location = New System.Drawing.Point(2, 52)
        Me.lblProtocol.Size = New System.Drawing.Size(60, 16)
        Me.lblProtocol.Text = "Protocol:"
        '
        'lblMonitor
        '
        Me.lblMonitor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMonitor.Location = New System.Drawing.Point(2, 108)
        Me.lblMonitor.Size = New System.Drawing.Size(58, 16)
        Me.lblMonitor.Text = "Monitor:"
        '
        'pnlOrderInfoDxFindings
        '
        Me.pnlOrderInfoDxFindings.Controls.Add(Me.txtDxFindingsValue)
        Me.pnlOrderInfoDxFindings.Controls.Add(Me.lblDxFindings)
        Me.pnlOrderInfoDxFindings.Location = New System.Drawing.Point(4, 76)
        Me.pnlOrderInfoDxFindings.Size = New System.Drawing.Size(232, 128)
        '
        'txtDxFindingsValue
        '
        Me.txtDxFindingsValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtDxFindingsValue.Location = New System.Drawing.Point(78, 0)
        Me.txtDxFindingsValue.Multiline = True
        Me.txtDxFindingsValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDxFindingsValue.Size = New System.Drawing.Size(154, 128)
        Me.txtDxFindingsValue.strHelpText = Nothing
        Me.txtDxFindingsValue.SuppressAutoSIP = True
        Me.txtDxFindingsValue.Text = ""
        '
        'lblDxFindings
        '
        Me.lblDxFindings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDxFindings.Location = New System.Drawing.Point(2, 0)
        Me.lblDxFindings.Size = New System.Drawing.Size(84, 16)
        Me.lblDxFindings.Text = "Dx/Findings:"
        '
        'pnlOrderInfoStatus
        '
        Me.pnlOrderInfoStatus.Controls.Add(Me.lblStorage)
        Me.pnlOrderInfoStatus.Controls.Add(Me.txtStorageValue)
        Me.pnlOrderInfoStatus.Controls.Add(Me.lblStatus)
        Me.pnlOrderInfoStatus.Controls.Add(Me.lblStatusValue)
        Me.pnlOrderInfoStatus.Controls.Add(Me.lblPendingValue)
        Me.pnlOrderInfoStatus.Controls.Add(Me.lblPending)
        Me.pnlOrderInfoStatus.Controls.Add(Me.lblDAWValue)
        Me.pnlOrderInfoStatus.Controls.Add(Me.lblDAW)
        Me.pnlOrderInfoStatus.Location = New System.Drawing.Point(4, 76)
        Me.pnlOrderInfoStatus.Size = New System.Drawing.Size(232, 128)
        '
        'lblStorage
        '
        Me.lblStorage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStorage.Location = New System.Drawing.Point(2, 54)
        Me.lblStorage.Size = New System.Drawing.Size(56, 16)
        Me.lblStorage.Text = "Storage:"
        '
        'txtStorageValue
        '
        Me.txtStorageValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtStorageValue.Location = New System.Drawing.Point(58, 54)
        Me.txtStorageValue.Multiline = True
        Me.txtStorageValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStorageValue.Size = New System.Drawing.Size(172, 74)
        Me.txtStorageValue.strHelpText = Nothing
        Me.txtStorageValue.SuppressAutoSIP = True
        Me.txtStorageValue.Text = ""
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(2, 0)
        Me.lblStatus.Size = New System.Drawing.Size(44, 16)
        Me.lblStatus.Text = "Status:"
        '
        'lblStatusValue
        '
        Me.lblStatusValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatusValue.ForeColor = System.Drawing.Color.Black
        Me.lblStatusValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblStatusValue.Location = New System.Drawing.Point(60, 0)
        Me.lblStatusValue.Size = New System.Drawing.Size(170, 16)
        '
        'lblPendingValue
        '
        Me.lblPendingValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPendingValue.ForeColor = System.Drawing.Color.Black
        Me.lblPendingValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblPendingValue.Location = New System.Drawing.Point(60, 18)
        Me.lblPendingValue.Size = New System.Drawing.Size(170, 16)
        '
        'lblPending
        '
        Me.lblPending.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPending.Location = New System.Drawing.Point(2, 18)
        Me.lblPending.Size = New System.Drawing.Size(56, 16)
        Me.lblPending.Text = "Pending:"
        '
        'lblDAWValue
        '
        Me.lblDAWValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDAWValue.ForeColor = System.Drawing.Color.Black
        Me.lblDAWValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblDAWValue.Location = New System.Drawing.Point(60, 36)
        Me.lblDAWValue.Size = New System.Drawing.Size(170, 16)
        '
        'lblDAW
        '
        Me.lblDAW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDAW.Location = New System.Drawing.Point(2, 36)
        Me.lblDAW.Size = New System.Drawing.Size(56, 16)
        Me.lblDAW.Text = "DAW:"
        '
        'tabMonitor
        '
        Me.tabMonitor.Controls.Add(Me.chkNotCollected)
        Me.tabMonitor.Controls.Add(Me.lblMonitorInstructions)
        Me.tabMonitor.Controls.Add(Me.pnlMonitor)
        Me.tabMonitor.Controls.Add(Me.lbxMonitor)
        Me.tabMonitor.Controls.Add(Me.btnMonitorSelect)
        Me.tabMonitor.Controls.Add(Me.btnMonitorClear)
        Me.tabMonitor.Location = New System.Drawing.Point(4, 4)
        Me.tabMonitor.Size = New System.Drawing.Size(240, 207)
        Me.tabMonitor.Text = "Monitor"
        '
        'chkNotCollected
        '
        Me.chkNotCollected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.chkNotCollected.Location = New System.Drawing.Point(4, 184)
        Me.chkNotCollected.Size = New System.Drawing.Size(102, 20)
        Me.chkNotCollected.Text = "Not Collected"
        '
        'lblMonitorInstructions
        '
        Me.lblMonitorInstructions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblMonitorInstructions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMonitorInstructions.Location = New System.Drawing.Point(4, 52)
        Me.lblMonitorInstructions.Size = New System.Drawing.Size(232, 26)
        Me.lblMonitorInstructions.Text = "Highlight a monitoring item and press 'Select' to associate or add a monitoring value."
        '
        'pnlMonitor
        '
        Me.pnlMonitor.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlMonitor.Controls.Add(Me.lblCommentsValue)
        Me.pnlMonitor.Controls.Add(Me.lblComments)
        Me.pnlMonitor.Controls.Add(Me.lblIdentifiedValue)
        Me.pnlMonitor.Controls.Add(Me.lblIdentified)
        Me.pnlMonitor.Location = New System.Drawing.Point(4, 142)
        Me.pnlMonitor.Size = New System.Drawing.Size(232, 38)
        '
        'lblCommentsValue
        '
        Me.lblCommentsValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblCommentsValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCommentsValue.ForeColor = System.Drawing.Color.Black
        Me.lblCommentsValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblCommentsValue.Location = New System.Drawing.Point(82, 20)
        Me.lblCommentsValue.Size = New System.Drawing.Size(148, 14)
        '
        'lblComments
        '
        Me.lblComments.BackColor = System.Drawing.Color.Gainsboro
        Me.lblComments.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblComments.Location = New System.Drawing.Point(4, 20)
        Me.lblComments.Size = New System.Drawing.Size(76, 14)
        Me.lblComments.Text = "Comments:"
        '
        'lblIdentifiedValue
        '
        Me.lblIdentifiedValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIdentifiedValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblIdentifiedValue.ForeColor = System.Drawing.Color.Black
        Me.lblIdentifiedValue.Location = New System.Drawing.Point(82, 4)
        Me.lblIdentifiedValue.Size = New System.Drawing.Size(148, 14)
        '
        'lblIdentified
        '
        Me.lblIdentified.BackColor = System.Drawing.Color.Gainsboro
        Me.lblIdentified.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblIdentified.Location = New System.Drawing.Point(4, 4)
        Me.lblIdentified.Size = New System.Drawing.Size(76, 14)
        Me.lblIdentified.Text = "Identified:"
        '
        'lbxMonitor
        '
        Me.lbxMonitor.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxMonitor.Location = New System.Drawing.Point(4, 80)
        Me.lbxMonitor.Size = New System.Drawing.Size(232, 60)
        '
        'btnMonitorSelect
        '
        Me.btnMonitorSelect.BackColor = System.Drawing.SystemColors.Control
        Me.btnMonitorSelect.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnMonitorSelect.Location = New System.Drawing.Point(182, 184)
        Me.btnMonitorSelect.Size = New System.Drawing.Size(54, 20)
        Me.btnMonitorSelect.Text = "Select"
        '
        'btnMonitorClear
        '
        Me.btnMonitorClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnMonitorClear.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnMonitorClear.Location = New System.Drawing.Point(124, 184)
        Me.btnMonitorClear.Size = New System.Drawing.Size(54, 20)
        Me.btnMonitorClear.Text = "Clear"
        '
        'tabDocument
        '
        Me.tabDocument.Controls.Add(Me.chkReviewed)
        Me.tabDocument.Controls.Add(Me.pictDocumentHoldIcon)
        Me.tabDocument.Controls.Add(Me.cbxReason)
        Me.tabDocument.Controls.Add(Me.txtTime)
        Me.tabDocument.Controls.Add(Me.cbxDocument)
        Me.tabDocument.Controls.Add(Me.cbxSite)
        Me.tabDocument.Controls.Add(Me.lblDocumentSite)
        Me.tabDocument.Controls.Add(Me.lblDocumentDose)
        Me.tabDocument.Controls.Add(Me.lblDocumentTime)
        Me.tabDocument.Controls.Add(Me.lblDocumentDate)
        Me.tabDocument.Controls.Add(Me.lblDocumentReason)
        Me.tabDocument.Controls.Add(Me.lblDocumentDocument)
        Me.tabDocument.Controls.Add(Me.pictDocumentDURIcon)
        Me.tabDocument.Controls.Add(Me.lblDocumentTypeValue)
        Me.tabDocument.Controls.Add(Me.lblDocumentType)
        Me.tabDocument.Controls.Add(Me.lblDocumentSched)
        Me.tabDocument.Controls.Add(Me.lblDocumentSchedValue)
        Me.tabDocument.Controls.Add(Me.txtDate)
        Me.tabDocument.Controls.Add(Me.txtDose)
        Me.tabDocument.Controls.Add(Me.pnlComment)
        Me.tabDocument.Location = New System.Drawing.Point(4, 4)
        Me.tabDocument.Size = New System.Drawing.Size(240, 207)
        Me.tabDocument.Text = "Document"
        '
        'chkReviewed
        '
        Me.chkReviewed.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.chkReviewed.Location = New System.Drawing.Point(4, 184)
        Me.chkReviewed.Size = New System.Drawing.Size(242, 20)
        Me.chkReviewed.Text = "Administration verified with physician order."
        '
        'pictDocumentHoldIcon
        '
        Me.pictDocumentHoldIcon.Location = New System.Drawing.Point(216, 70)
        Me.pictDocumentHoldIcon.Size = New System.Drawing.Size(15, 15)
        '
        'cbxReason
        '
        Me.cbxReason.ListBoxHeight = 92
        Me.cbxReason.Location = New System.Drawing.Point(58, 136)
        Me.cbxReason.SelectedRow = 0
        Me.cbxReason.Size = New System.Drawing.Size(178, 22)
        Me.cbxReason.Visible = False
        '
        'txtTime
        '
        Me.txtTime.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtTime.Location = New System.Drawing.Point(172, 88)
        Me.txtTime.Size = New System.Drawing.Size(64, 22)
        Me.txtTime.strHelpText = Nothing
        Me.txtTime.Text = ""
        Me.txtTime.Validation = "Time"
        '
        'cbxDocument
        '
        Me.cbxDocument.ListBoxHeight = 92
        Me.cbxDocument.Location = New System.Drawing.Point(58, 112)
        Me.cbxDocument.SelectedRow = 0
        Me.cbxDocument.Size = New System.Drawing.Size(178, 22)
        '
        'cbxSite
        '
        Me.cbxSite.ListBoxHeight = 80
        Me.cbxSite.ListBoxHPlacement = RENBEBEX.Classes.Controls.ComboBoxListHPlacement.Right
        Me.cbxSite.ListBoxWidth = 120
        Me.cbxSite.Location = New System.Drawing.Point(172, 160)
        Me.cbxSite.SelectedRow = 0
        Me.cbxSite.Size = New System.Drawing.Size(64, 22)
        '
        'lblDocumentSite
        '
        Me.lblDocumentSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentSite.Location = New System.Drawing.Point(136, 160)
        Me.lblDocumentSite.Size = New System.Drawing.Size(36, 22)
        Me.lblDocumentSite.Text = "Site:"
        Me.lblDocumentSite.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'lblDocumentDose
        '
        Me.lblDocumentDose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentDose.Location = New System.Drawing.Point(4, 160)
        Me.lblDocumentDose.Size = New System.Drawing.Size(42, 22)
        Me.lblDocumentDose.Text = "Dose:"
        Me.lblDocumentDose.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'lblDocumentTime
        '
        Me.lblDocumentTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentTime.ForeColor = System.Drawing.Color.Red
        Me.lblDocumentTime.Location = New System.Drawing.Point(136, 88)
        Me.lblDocumentTime.Size = New System.Drawing.Size(36, 22)
        Me.lblDocumentTime.Text = "Time:"
        Me.lblDocumentTime.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'lblDocumentDate
        '
        Me.lblDocumentDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentDate.ForeColor = System.Drawing.Color.Red
        Me.lblDocumentDate.Location = New System.Drawing.Point(4, 88)
        Me.lblDocumentDate.Size = New System.Drawing.Size(42, 22)
        Me.lblDocumentDate.Text = "Date:"
        Me.lblDocumentDate.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'lblDocumentReason
        '
        Me.lblDocumentReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentReason.ForeColor = System.Drawing.Color.Red
        Me.lblDocumentReason.Location = New System.Drawing.Point(4, 136)
        Me.lblDocumentReason.Size = New System.Drawing.Size(54, 22)
        Me.lblDocumentReason.Text = "Reason:"
        Me.lblDocumentReason.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        Me.lblDocumentReason.Visible = False
        '
        'lblDocumentDocument
        '
        Me.lblDocumentDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentDocument.ForeColor = System.Drawing.Color.Red
        Me.lblDocumentDocument.Location = New System.Drawing.Point(4, 112)
        Me.lblDocumentDocument.Size = New System.Drawing.Size(54, 22)
        Me.lblDocumentDocument.Text = "Doc:"
        Me.lblDocumentDocument.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'pictDocumentDURIcon
        '
        Me.pictDocumentDURIcon.Location = New System.Drawing.Point(198, 70)
        Me.pictDocumentDURIcon.Size = New System.Drawing.Size(15, 15)
        '
        'lblDocumentTypeValue
        '
        Me.lblDocumentTypeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentTypeValue.ForeColor = System.Drawing.Color.Black
        Me.lblDocumentTypeValue.Location = New System.Drawing.Point(52, 52)
        Me.lblDocumentTypeValue.Size = New System.Drawing.Size(80, 16)
        '
        'lblDocumentType
        '
        Me.lblDocumentType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentType.Location = New System.Drawing.Point(4, 52)
        Me.lblDocumentType.Size = New System.Drawing.Size(46, 16)
        Me.lblDocumentType.Text = "Type:"
        '
        'lblDocumentSched
        '
        Me.lblDocumentSched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentSched.Location = New System.Drawing.Point(4, 70)
        Me.lblDocumentSched.Size = New System.Drawing.Size(46, 16)
        Me.lblDocumentSched.Text = "Sched:"
        '
        'lblDocumentSchedValue
        '
        Me.lblDocumentSchedValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentSchedValue.ForeColor = System.Drawing.Color.Black
        Me.lblDocumentSchedValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblDocumentSchedValue.Location = New System.Drawing.Point(52, 70)
        Me.lblDocumentSchedValue.Size = New System.Drawing.Size(136, 16)
        '
        'txtDate
        '
        Me.txtDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDate.Location = New System.Drawing.Point(58, 88)
        Me.txtDate.Size = New System.Drawing.Size(74, 22)
        Me.txtDate.strHelpText = Nothing
        Me.txtDate.Text = ""
        Me.txtDate.Validation = "Date"
        '
        'txtDose
        '
        Me.txtDose.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDose.Location = New System.Drawing.Point(58, 160)
        Me.txtDose.MaxLength = 15
        Me.txtDose.Size = New System.Drawing.Size(74, 22)
        Me.txtDose.strHelpText = Nothing
        Me.txtDose.Text = ""
        Me.txtDose.Validation = ""
        '
        'pnlComment
        '
        Me.pnlComment.Controls.Add(Me.btnCommentCancel)
        Me.pnlComment.Controls.Add(Me.txtComment)
        Me.pnlComment.Controls.Add(Me.lblDocumentComment)
        Me.pnlComment.Controls.Add(Me.btnCommentSave)
        Me.pnlComment.Location = New System.Drawing.Point(4, 52)
        Me.pnlComment.Size = New System.Drawing.Size(232, 152)
        Me.pnlComment.Visible = False
        '
        'btnCommentCancel
        '
        Me.btnCommentCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCommentCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCommentCancel.Location = New System.Drawing.Point(124, 128)
        Me.btnCommentCancel.Size = New System.Drawing.Size(52, 20)
        Me.btnCommentCancel.Text = "Cancel"
        '
        'txtComment
        '
        Me.txtComment.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtComment.Location = New System.Drawing.Point(64, 4)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Multiline = True
        Me.txtComment.Size = New System.Drawing.Size(168, 100)
        Me.txtComment.strHelpText = Nothing
        Me.txtComment.Text = ""
        Me.txtComment.Validation = ""
        '
        'lblDocumentComment
        '
        Me.lblDocumentComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentComment.Location = New System.Drawing.Point(2, 4)
        Me.lblDocumentComment.Size = New System.Drawing.Size(64, 16)
        Me.lblDocumentComment.Text = "Comment:"
        Me.lblDocumentComment.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'btnCommentSave
        '
        Me.btnCommentSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnCommentSave.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCommentSave.Location = New System.Drawing.Point(180, 128)
        Me.btnCommentSave.Size = New System.Drawing.Size(52, 20)
        Me.btnCommentSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(4, 240)
        Me.btnCancel.Size = New System.Drawing.Size(60, 20)
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(160, 240)
        Me.btnSave.Size = New System.Drawing.Size(76, 20)
        Me.btnSave.Text = "Save"
        '
        'btnComment
        '
        Me.btnComment.BackColor = System.Drawing.SystemColors.Control
        Me.btnComment.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnComment.Enabled = False
        Me.btnComment.Location = New System.Drawing.Point(68, 240)
        Me.btnComment.Size = New System.Drawing.Size(88, 20)
        Me.btnComment.Text = "Comment"
        '
        'frmAdminRecordDocument
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnComment)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.pnlCustomDrugBar)
        Me.Controls.Add(Me.tabMain)
        Me.Text = "Document Admin"

    End Sub

End Class
