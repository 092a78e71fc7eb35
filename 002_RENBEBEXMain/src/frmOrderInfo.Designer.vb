Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Controls

Partial Class frmOrderInfo
    Inherits RENBEBEX.Classes.Controls.FormExt

#Region " Dispose "

    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#End Region

    Friend WithEvents ResidentBar As ResidentBar
    Friend WithEvents btnBack As ButtonExt
    Friend WithEvents pnlCustomDrugBar As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pictDURIcon As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblCustomDrugBarDescr As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pictInfoIcon As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents cbxOrderInfoCategory As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblStorage As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStatus As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStatusValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPendingValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPending As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtOrderValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtSIGValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblSIG As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlOrderInfoDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlOrderInfoHistory As System.Windows.Forms.Panel
    Friend WithEvents txtReviewValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblReview As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlOrderInfoDxFindings As System.Windows.Forms.Panel
    Friend WithEvents lblLast As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtFindingsValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblFindings As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblLastValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlOrderInfoOther As System.Windows.Forms.Panel
    Friend WithEvents lblPhoneValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhone As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAutoDCValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAutoDC As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblLOAValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblLOA As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDAWValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDAW As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStockValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStock As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEKitValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEKit As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEKitIDValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEKitID As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblNightValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblNight As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDosageValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDosage As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSendTo As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtSendToValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents pnlOrderInfoSchedule As System.Windows.Forms.Panel
    Friend WithEvents lblStart As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtScheduleValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblSchedule As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStartValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblHeld As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblHeldValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtProtocolValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblProtocol As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtMonitorValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblMonitor As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlOrderInfoProtocolMonitoring As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlCustomDrugBar = New RENBEBEX.Classes.Controls.PanelExt
        Me.pictDURIcon = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblCustomDrugBarDescr = New RENBEBEX.Classes.Controls.LabelExt
        Me.pictInfoIcon = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.cbxOrderInfoCategory = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.pnlOrderInfoDetails = New System.Windows.Forms.Panel
        Me.lblStorage = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtOrderValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblStatus = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStatusValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPendingValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPending = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtSIGValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblSIG = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlOrderInfoHistory = New System.Windows.Forms.Panel
        Me.lblLastValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblLast = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtReviewValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblReview = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlOrderInfoDxFindings = New System.Windows.Forms.Panel
        Me.txtFindingsValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblFindings = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlOrderInfoOther = New System.Windows.Forms.Panel
        Me.txtSendToValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblSendTo = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDosageValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDosage = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblNightValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblNight = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblEKitIDValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblEKitID = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblEKitValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblEKit = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStockValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStock = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDAWValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDAW = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblLOAValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblLOA = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAutoDCValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAutoDC = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhoneValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhone = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlOrderInfoSchedule = New System.Windows.Forms.Panel
        Me.lblStart = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtScheduleValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblSchedule = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStartValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblHeld = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblHeldValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlOrderInfoProtocolMonitoring = New System.Windows.Forms.Panel
        Me.txtProtocolValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblProtocol = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtMonitorValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblMonitor = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlMain = New System.Windows.Forms.Panel
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'pnlCustomDrugBar
        '
        Me.pnlCustomDrugBar.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCustomDrugBar.Controls.Add(Me.pictDURIcon)
        Me.pnlCustomDrugBar.Controls.Add(Me.lblCustomDrugBarDescr)
        Me.pnlCustomDrugBar.Controls.Add(Me.pictInfoIcon)
        Me.pnlCustomDrugBar.Location = New System.Drawing.Point(4, 28)
        Me.pnlCustomDrugBar.Size = New System.Drawing.Size(232, 20)
        '
        'pictDURIcon
        '
        Me.pictDURIcon.BackColor = System.Drawing.SystemColors.Control
        Me.pictDURIcon.BackColorDown = System.Drawing.SystemColors.Control
        Me.pictDURIcon.Location = New System.Drawing.Point(2, 2)
        Me.pictDURIcon.Size = New System.Drawing.Size(15, 15)
        '
        'lblCustomDrugBarDescr
        '
        Me.lblCustomDrugBarDescr.BackColor = System.Drawing.SystemColors.Control
        Me.lblCustomDrugBarDescr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCustomDrugBarDescr.ForeColor = System.Drawing.Color.Black
        Me.lblCustomDrugBarDescr.Location = New System.Drawing.Point(20, 2)
        Me.lblCustomDrugBarDescr.Size = New System.Drawing.Size(194, 16)
        Me.lblCustomDrugBarDescr.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'pictInfoIcon
        '
        Me.pictInfoIcon.BackColor = System.Drawing.SystemColors.Control
        Me.pictInfoIcon.BackColorDown = System.Drawing.SystemColors.Control
        Me.pictInfoIcon.Location = New System.Drawing.Point(216, 2)
        Me.pictInfoIcon.Size = New System.Drawing.Size(15, 15)
        '
        'cbxOrderInfoCategory
        '
        Me.cbxOrderInfoCategory.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cbxOrderInfoCategory.ListBoxHeight = 100
        Me.cbxOrderInfoCategory.SelectedRow = 0
        Me.cbxOrderInfoCategory.Size = New System.Drawing.Size(232, 22)
        '
        'pnlOrderInfoDetails
        '
        Me.pnlOrderInfoDetails.Controls.Add(Me.lblStorage)
        Me.pnlOrderInfoDetails.Controls.Add(Me.txtOrderValue)
        Me.pnlOrderInfoDetails.Controls.Add(Me.lblStatus)
        Me.pnlOrderInfoDetails.Controls.Add(Me.lblStatusValue)
        Me.pnlOrderInfoDetails.Controls.Add(Me.lblPendingValue)
        Me.pnlOrderInfoDetails.Controls.Add(Me.lblPending)
        Me.pnlOrderInfoDetails.Controls.Add(Me.txtSIGValue)
        Me.pnlOrderInfoDetails.Controls.Add(Me.lblSIG)
        Me.pnlOrderInfoDetails.Location = New System.Drawing.Point(0, 28)
        Me.pnlOrderInfoDetails.Size = New System.Drawing.Size(232, 156)
        '
        'lblStorage
        '
        Me.lblStorage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStorage.Location = New System.Drawing.Point(2, 36)
        Me.lblStorage.Size = New System.Drawing.Size(56, 16)
        Me.lblStorage.Text = "Order:"
        '
        'txtOrderValue
        '
        Me.txtOrderValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtOrderValue.Location = New System.Drawing.Point(58, 36)
        Me.txtOrderValue.Multiline = True
        Me.txtOrderValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOrderValue.Size = New System.Drawing.Size(172, 56)
        Me.txtOrderValue.strHelpText = Nothing
        Me.txtOrderValue.SuppressAutoSIP = True
        Me.txtOrderValue.Text = ""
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
        Me.lblStatusValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblStatusValue.Location = New System.Drawing.Point(60, 0)
        Me.lblStatusValue.Size = New System.Drawing.Size(170, 16)
        '
        'lblPendingValue
        '
        Me.lblPendingValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPendingValue.ForeColor = System.Drawing.Color.Black
        Me.lblPendingValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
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
        'txtSIGValue
        '
        Me.txtSIGValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtSIGValue.Location = New System.Drawing.Point(58, 94)
        Me.txtSIGValue.Multiline = True
        Me.txtSIGValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSIGValue.Size = New System.Drawing.Size(172, 56)
        Me.txtSIGValue.strHelpText = Nothing
        Me.txtSIGValue.SuppressAutoSIP = True
        Me.txtSIGValue.Text = ""
        '
        'lblSIG
        '
        Me.lblSIG.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSIG.Location = New System.Drawing.Point(2, 94)
        Me.lblSIG.Size = New System.Drawing.Size(56, 16)
        Me.lblSIG.Text = "SIG:"
        '
        'pnlOrderInfoHistory
        '
        Me.pnlOrderInfoHistory.Controls.Add(Me.lblLastValue)
        Me.pnlOrderInfoHistory.Controls.Add(Me.lblLast)
        Me.pnlOrderInfoHistory.Controls.Add(Me.txtReviewValue)
        Me.pnlOrderInfoHistory.Controls.Add(Me.lblReview)
        Me.pnlOrderInfoHistory.Location = New System.Drawing.Point(0, 28)
        Me.pnlOrderInfoHistory.Size = New System.Drawing.Size(232, 156)
        '
        'lblLastValue
        '
        Me.lblLastValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLastValue.ForeColor = System.Drawing.Color.Black
        Me.lblLastValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblLastValue.Location = New System.Drawing.Point(50, 0)
        Me.lblLastValue.Size = New System.Drawing.Size(180, 16)
        '
        'lblLast
        '
        Me.lblLast.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLast.Location = New System.Drawing.Point(2, 0)
        Me.lblLast.Size = New System.Drawing.Size(46, 16)
        Me.lblLast.Text = "Last:"
        '
        'txtReviewValue
        '
        Me.txtReviewValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtReviewValue.Location = New System.Drawing.Point(50, 18)
        Me.txtReviewValue.Multiline = True
        Me.txtReviewValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReviewValue.Size = New System.Drawing.Size(182, 134)
        Me.txtReviewValue.strHelpText = Nothing
        Me.txtReviewValue.SuppressAutoSIP = True
        Me.txtReviewValue.Text = ""
        '
        'lblReview
        '
        Me.lblReview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblReview.Location = New System.Drawing.Point(2, 18)
        Me.lblReview.Size = New System.Drawing.Size(52, 16)
        Me.lblReview.Text = "Review:"
        '
        'pnlOrderInfoDxFindings
        '
        Me.pnlOrderInfoDxFindings.Controls.Add(Me.txtFindingsValue)
        Me.pnlOrderInfoDxFindings.Controls.Add(Me.lblFindings)
        Me.pnlOrderInfoDxFindings.Location = New System.Drawing.Point(0, 28)
        Me.pnlOrderInfoDxFindings.Size = New System.Drawing.Size(232, 156)
        '
        'txtFindingsValue
        '
        Me.txtFindingsValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtFindingsValue.Location = New System.Drawing.Point(78, 0)
        Me.txtFindingsValue.Multiline = True
        Me.txtFindingsValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFindingsValue.Size = New System.Drawing.Size(154, 152)
        Me.txtFindingsValue.strHelpText = Nothing
        Me.txtFindingsValue.SuppressAutoSIP = True
        Me.txtFindingsValue.Text = ""
        '
        'lblFindings
        '
        Me.lblFindings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFindings.Location = New System.Drawing.Point(2, 0)
        Me.lblFindings.Size = New System.Drawing.Size(84, 16)
        Me.lblFindings.Text = "Dx/Findings:"
        '
        'pnlOrderInfoOther
        '
        Me.pnlOrderInfoOther.Controls.Add(Me.txtSendToValue)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblSendTo)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblDosageValue)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblDosage)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblNightValue)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblNight)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblEKitIDValue)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblEKitID)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblEKitValue)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblEKit)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblStockValue)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblStock)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblDAWValue)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblDAW)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblLOAValue)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblLOA)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblAutoDCValue)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblAutoDC)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblPhoneValue)
        Me.pnlOrderInfoOther.Controls.Add(Me.lblPhone)
        Me.pnlOrderInfoOther.Location = New System.Drawing.Point(0, 28)
        Me.pnlOrderInfoOther.Size = New System.Drawing.Size(232, 156)
        '
        'txtSendToValue
        '
        Me.txtSendToValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtSendToValue.Location = New System.Drawing.Point(56, 90)
        Me.txtSendToValue.Multiline = True
        Me.txtSendToValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSendToValue.Size = New System.Drawing.Size(174, 62)
        Me.txtSendToValue.strHelpText = Nothing
        Me.txtSendToValue.SuppressAutoSIP = True
        Me.txtSendToValue.Text = ""
        '
        'lblSendTo
        '
        Me.lblSendTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSendTo.Location = New System.Drawing.Point(2, 90)
        Me.lblSendTo.Size = New System.Drawing.Size(54, 16)
        Me.lblSendTo.Text = "Send To:"
        '
        'lblDosageValue
        '
        Me.lblDosageValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDosageValue.ForeColor = System.Drawing.Color.Black
        Me.lblDosageValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblDosageValue.Location = New System.Drawing.Point(58, 72)
        Me.lblDosageValue.Size = New System.Drawing.Size(172, 16)
        '
        'lblDosage
        '
        Me.lblDosage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDosage.Location = New System.Drawing.Point(2, 72)
        Me.lblDosage.Size = New System.Drawing.Size(54, 16)
        Me.lblDosage.Text = "Dosage:"
        '
        'lblNightValue
        '
        Me.lblNightValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNightValue.ForeColor = System.Drawing.Color.Black
        Me.lblNightValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblNightValue.Location = New System.Drawing.Point(182, 54)
        Me.lblNightValue.Size = New System.Drawing.Size(48, 16)
        '
        'lblNight
        '
        Me.lblNight.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNight.Location = New System.Drawing.Point(118, 54)
        Me.lblNight.Size = New System.Drawing.Size(62, 16)
        Me.lblNight.Text = "Night:"
        '
        'lblEKitIDValue
        '
        Me.lblEKitIDValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEKitIDValue.ForeColor = System.Drawing.Color.Black
        Me.lblEKitIDValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblEKitIDValue.Location = New System.Drawing.Point(58, 54)
        Me.lblEKitIDValue.Size = New System.Drawing.Size(58, 16)
        '
        'lblEKitID
        '
        Me.lblEKitID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEKitID.Location = New System.Drawing.Point(2, 54)
        Me.lblEKitID.Size = New System.Drawing.Size(54, 16)
        Me.lblEKitID.Text = "E-Kit ID:"
        '
        'lblEKitValue
        '
        Me.lblEKitValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEKitValue.ForeColor = System.Drawing.Color.Black
        Me.lblEKitValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblEKitValue.Location = New System.Drawing.Point(58, 36)
        Me.lblEKitValue.Size = New System.Drawing.Size(58, 16)
        '
        'lblEKit
        '
        Me.lblEKit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEKit.Location = New System.Drawing.Point(2, 36)
        Me.lblEKit.Size = New System.Drawing.Size(54, 16)
        Me.lblEKit.Text = "E-Kit:"
        '
        'lblStockValue
        '
        Me.lblStockValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStockValue.ForeColor = System.Drawing.Color.Black
        Me.lblStockValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblStockValue.Location = New System.Drawing.Point(182, 36)
        Me.lblStockValue.Size = New System.Drawing.Size(48, 16)
        '
        'lblStock
        '
        Me.lblStock.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStock.Location = New System.Drawing.Point(118, 36)
        Me.lblStock.Size = New System.Drawing.Size(62, 16)
        Me.lblStock.Text = "Stock:"
        '
        'lblDAWValue
        '
        Me.lblDAWValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDAWValue.ForeColor = System.Drawing.Color.Black
        Me.lblDAWValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblDAWValue.Location = New System.Drawing.Point(182, 18)
        Me.lblDAWValue.Size = New System.Drawing.Size(48, 16)
        '
        'lblDAW
        '
        Me.lblDAW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDAW.Location = New System.Drawing.Point(118, 18)
        Me.lblDAW.Size = New System.Drawing.Size(62, 16)
        Me.lblDAW.Text = "DAW:"
        '
        'lblLOAValue
        '
        Me.lblLOAValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLOAValue.ForeColor = System.Drawing.Color.Black
        Me.lblLOAValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblLOAValue.Location = New System.Drawing.Point(58, 18)
        Me.lblLOAValue.Size = New System.Drawing.Size(58, 16)
        '
        'lblLOA
        '
        Me.lblLOA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLOA.Location = New System.Drawing.Point(2, 18)
        Me.lblLOA.Size = New System.Drawing.Size(54, 16)
        Me.lblLOA.Text = "LOA:"
        '
        'lblAutoDCValue
        '
        Me.lblAutoDCValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAutoDCValue.ForeColor = System.Drawing.Color.Black
        Me.lblAutoDCValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblAutoDCValue.Location = New System.Drawing.Point(182, 0)
        Me.lblAutoDCValue.Size = New System.Drawing.Size(48, 16)
        '
        'lblAutoDC
        '
        Me.lblAutoDC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAutoDC.Location = New System.Drawing.Point(118, 0)
        Me.lblAutoDC.Size = New System.Drawing.Size(62, 16)
        Me.lblAutoDC.Text = "Auto D/C:"
        '
        'lblPhoneValue
        '
        Me.lblPhoneValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhoneValue.ForeColor = System.Drawing.Color.Black
        Me.lblPhoneValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblPhoneValue.Location = New System.Drawing.Point(58, 0)
        Me.lblPhoneValue.Size = New System.Drawing.Size(58, 16)
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhone.Location = New System.Drawing.Point(2, 0)
        Me.lblPhone.Size = New System.Drawing.Size(54, 16)
        Me.lblPhone.Text = "Phone:"
        '
        'pnlOrderInfoSchedule
        '
        Me.pnlOrderInfoSchedule.Controls.Add(Me.lblStart)
        Me.pnlOrderInfoSchedule.Controls.Add(Me.txtScheduleValue)
        Me.pnlOrderInfoSchedule.Controls.Add(Me.lblSchedule)
        Me.pnlOrderInfoSchedule.Controls.Add(Me.lblStartValue)
        Me.pnlOrderInfoSchedule.Controls.Add(Me.lblHeld)
        Me.pnlOrderInfoSchedule.Controls.Add(Me.lblHeldValue)
        Me.pnlOrderInfoSchedule.Location = New System.Drawing.Point(0, 28)
        Me.pnlOrderInfoSchedule.Size = New System.Drawing.Size(232, 156)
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
        Me.txtScheduleValue.Size = New System.Drawing.Size(168, 116)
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
        Me.lblStartValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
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
        Me.lblHeldValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        Me.lblHeldValue.Location = New System.Drawing.Point(64, 18)
        Me.lblHeldValue.Size = New System.Drawing.Size(166, 16)
        '
        'pnlOrderInfoProtocolMonitoring
        '
        Me.pnlOrderInfoProtocolMonitoring.Controls.Add(Me.txtProtocolValue)
        Me.pnlOrderInfoProtocolMonitoring.Controls.Add(Me.lblProtocol)
        Me.pnlOrderInfoProtocolMonitoring.Controls.Add(Me.txtMonitorValue)
        Me.pnlOrderInfoProtocolMonitoring.Controls.Add(Me.lblMonitor)
        Me.pnlOrderInfoProtocolMonitoring.Location = New System.Drawing.Point(0, 28)
        Me.pnlOrderInfoProtocolMonitoring.Size = New System.Drawing.Size(232, 156)
        '
        'txtProtocolValue
        '
        Me.txtProtocolValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtProtocolValue.Location = New System.Drawing.Point(58, 0)
        Me.txtProtocolValue.Multiline = True
        Me.txtProtocolValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProtocolValue.Size = New System.Drawing.Size(174, 74)
        Me.txtProtocolValue.strHelpText = Nothing
        Me.txtProtocolValue.SuppressAutoSIP = True
        Me.txtProtocolValue.Text = ""
        '
        'lblProtocol
        '
        Me.lblProtocol.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProtocol.Location = New System.Drawing.Point(2, 0)
        Me.lblProtocol.Size = New System.Drawing.Size(60, 16)
        Me.lblProtocol.Text = "Protocol:"
        '
        'txtMonitorValue
        '
        Me.txtMonitorValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtMonitorValue.Location = New System.Drawing.Point(58, 76)
        Me.txtMonitorValue.Multiline = True
        Me.txtMonitorValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMonitorValue.Size = New System.Drawing.Size(174, 74)
        Me.txtMonitorValue.strHelpText = Nothing
        Me.txtMonitorValue.SuppressAutoSIP = True
        Me.txtMonitorValue.Text = ""
        '
        'lblMonitor
        '
        Me.lblMonitor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMonitor.Location = New System.Drawing.Point(2, 76)
        Me.lblMonitor.Size = New System.Drawing.Size(58, 16)
        Me.lblMonitor.Text = "Monitor:"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.cbxOrderInfoCategory)
        Me.pnlMain.Controls.Add(Me.pnlOrderInfoSchedule)
        Me.pnlMain.Controls.Add(Me.pnlOrderInfoOther)
        Me.pnlMain.Controls.Add(Me.pnlOrderInfoHistory)
        Me.pnlMain.Controls.Add(Me.pnlOrderInfoDetails)
        Me.pnlMain.Controls.Add(Me.pnlOrderInfoDxFindings)
        Me.pnlMain.Controls.Add(Me.pnlOrderInfoProtocolMonitoring)
        Me.pnlMain.Location = New System.Drawing.Point(4, 52)
        Me.pnlMain.Size = New System.Drawing.Size(232, 188)
        '
        'frmOrderInfo
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.pnlCustomDrugBar)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.pnlMain)
        Me.Text = "Order Details"

    End Sub

#End Region

End Class
