Partial Class frmAdminRecordResidentList

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.cbxScheduleType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblScheduleType = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnScheduleSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lbxSchedule = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.lblScheduleLastValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblScheduleLast = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblScheduleSIGValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblScheduleSIG = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblScheduleSched = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblScheduleSchedValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnPRNSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxPRNType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblPRNType = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPRNLastValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPRNLast = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPRNSIGValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPRNSIG = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPRNSched = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPRNSchedValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lbxPRN = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.lblInactivated = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCommentsValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInactivatedValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblComments = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblIdentifiedValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblIdentified = New RENBEBEX.Classes.Controls.LabelExt
        Me.lbxMonitor = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.lblMonitorType = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxMonitorType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.rdoInactive = New System.Windows.Forms.RadioButton
        Me.lblInactive = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStatus = New RENBEBEX.Classes.Controls.LabelExt
        Me.rdoTrend = New System.Windows.Forms.RadioButton
        Me.lblTrend = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCurrent = New RENBEBEX.Classes.Controls.LabelExt
        Me.rdoCurrent = New System.Windows.Forms.RadioButton
        Me.btnMonitorSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnScheduleNextDoc = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnOrderInfo = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnPRNNextDoc = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnMonitorAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlSchedule = New RENBEBEX.Classes.Controls.PanelExt
        Me.pnlPRN = New RENBEBEX.Classes.Controls.PanelExt
        Me.pnlMonitor = New RENBEBEX.Classes.Controls.PanelExt
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
        Me.tabSchedule = New System.Windows.Forms.TabPage
        Me.tabPRN = New System.Windows.Forms.TabPage
        Me.tabMonitor = New System.Windows.Forms.TabPage
        Me.tabMain = New System.Windows.Forms.TabControl
        '
        'cbxScheduleType
        '
        Me.cbxScheduleType.ListBoxHeight = 62
        Me.cbxScheduleType.Location = New System.Drawing.Point(44, 28)
        Me.cbxScheduleType.SelectedRow = 0
        Me.cbxScheduleType.Size = New System.Drawing.Size(124, 20)
        '
        'lblScheduleType
        '
        Me.lblScheduleType.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblScheduleType.ForeColor = System.Drawing.Color.Red
        Me.lblScheduleType.Location = New System.Drawing.Point(4, 30)
        Me.lblScheduleType.Size = New System.Drawing.Size(40, 16)
        Me.lblScheduleType.Text = "View:"
        '
        'btnScheduleSearch
        '
        Me.btnScheduleSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnScheduleSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnScheduleSearch.Location = New System.Drawing.Point(172, 28)
        Me.btnScheduleSearch.Size = New System.Drawing.Size(64, 20)
        Me.btnScheduleSearch.Text = "Search"
        '
        'lbxSchedule
        '
        Me.lbxSchedule.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxSchedule.Location = New System.Drawing.Point(4, 52)
        Me.lbxSchedule.Size = New System.Drawing.Size(232, 100)
        Me.lbxSchedule.Text = "lbxSchedule"
        '
        'lblScheduleLastValue
        '
        Me.lblScheduleLastValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblScheduleLastValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblScheduleLastValue.ForeColor = System.Drawing.Color.Black
        Me.lblScheduleLastValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblScheduleLastValue.Location = New System.Drawing.Point(56, 36)
        Me.lblScheduleLastValue.Size = New System.Drawing.Size(172, 14)
        '
        'lblScheduleLast
        '
        Me.lblScheduleLast.BackColor = System.Drawing.Color.Gainsboro
        Me.lblScheduleLast.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblScheduleLast.Location = New System.Drawing.Point(4, 36)
        Me.lblScheduleLast.Size = New System.Drawing.Size(50, 14)
        Me.lblScheduleLast.Text = "Last:"
        '
        'lblScheduleSIGValue
        '
        Me.lblScheduleSIGValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblScheduleSIGValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblScheduleSIGValue.ForeColor = System.Drawing.Color.Black
        Me.lblScheduleSIGValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblScheduleSIGValue.Location = New System.Drawing.Point(56, 4)
        Me.lblScheduleSIGValue.Size = New System.Drawing.Size(172, 14)
        '
        'lblScheduleSIG
        '
        Me.lblScheduleSIG.BackColor = System.Drawing.Color.Gainsboro
        Me.lblScheduleSIG.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblScheduleSIG.Location = New System.Drawing.Point(4, 4)
        Me.lblScheduleSIG.Size = New System.Drawing.Size(50, 14)
        Me.lblScheduleSIG.Text = "Details:"
        '
        'lblScheduleSched
        '
        Me.lblScheduleSched.BackColor = System.Drawing.Color.Gainsboro
        Me.lblScheduleSched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblScheduleSched.Location = New System.Drawing.Point(4, 20)
        Me.lblScheduleSched.Size = New System.Drawing.Size(50, 14)
        Me.lblScheduleSched.Text = "Sched:"
        '
        'lblScheduleSchedValue
        '
        Me.lblScheduleSchedValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblScheduleSchedValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblScheduleSchedValue.ForeColor = System.Drawing.Color.Black
        Me.lblScheduleSchedValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblScheduleSchedValue.Location = New System.Drawing.Point(56, 20)
        Me.lblScheduleSchedValue.Size = New System.Drawing.Size(172, 14)
        '
        'btnPRNSearch
        '
        Me.btnPRNSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnPRNSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnPRNSearch.Location = New System.Drawing.Point(172, 28)
        Me.btnPRNSearch.Size = New System.Drawing.Size(64, 20)
        Me.btnPRNSearch.Text = "Search"
        '
        'cbxPRNType
        '
        Me.cbxPRNType.ListBoxHeight = 62
        Me.cbxPRNType.Location = New System.Drawing.Point(44, 28)
        Me.cbxPRNType.SelectedRow = 0
        Me.cbxPRNType.Size = New System.Drawing.Size(124, 20)
        '
        'lblPRNType
        '
        Me.lblPRNType.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPRNType.ForeColor = System.Drawing.Color.Red
        Me.lblPRNType.Location = New System.Drawing.Point(4, 30)
        Me.lblPRNType.Size = New System.Drawing.Size(40, 16)
        Me.lblPRNType.Text = "View:"
        '
        'lblPRNLastValue
        '
        Me.lblPRNLastValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblPRNLastValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPRNLastValue.ForeColor = System.Drawing.Color.Black
        Me.lblPRNLastValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblPRNLastValue.Location = New System.Drawing.Point(56, 36)
        Me.lblPRNLastValue.Size = New System.Drawing.Size(172, 14)
        '
        'lblPRNLast
        '
        Me.lblPRNLast.BackColor = System.Drawing.Color.Gainsboro
        Me.lblPRNLast.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPRNLast.Location = New System.Drawing.Point(4, 36)
        Me.lblPRNLast.Size = New System.Drawing.Size(50, 14)
        Me.lblPRNLast.Text = "Last:"
        '
        'lblPRNSIGValue
        '
        Me.lblPRNSIGValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblPRNSIGValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPRNSIGValue.ForeColor = System.Drawing.Color.Black
        Me.lblPRNSIGValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblPRNSIGValue.Location = New System.Drawing.Point(56, 4)
        Me.lblPRNSIGValue.Size = New System.Drawing.Size(172, 14)
        '
        'lblPRNSIG
        '
        Me.lblPRNSIG.BackColor = System.Drawing.Color.Gainsboro
        Me.lblPRNSIG.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPRNSIG.Location = New System.Drawing.Point(4, 4)
        Me.lblPRNSIG.Size = New System.Drawing.Size(50, 14)
        Me.lblPRNSIG.Text = "Details:"
        '
        'lblPRNSched
        '
        Me.lblPRNSched.BackColor = System.Drawing.Color.Gainsboro
        Me.lblPRNSched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPRNSched.Location = New System.Drawing.Point(4, 20)
        Me.lblPRNSched.Size = New System.Drawing.Size(50, 14)
        Me.lblPRNSched.Text = "Sched:"
        '
        'lblPRNSchedValue
        '
        Me.lblPRNSchedValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblPRNSchedValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPRNSchedValue.ForeColor = System.Drawing.Color.Black
        Me.lblPRNSchedValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblPRNSchedValue.Location = New System.Drawing.Point(56, 20)
        Me.lblPRNSchedValue.Size = New System.Drawing.Size(172, 14)
        '
        'lbxPRN
        '
        Me.lbxPRN.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxPRN.Location = New System.Drawing.Point(4, 52)
        Me.lbxPRN.Size = New System.Drawing.Size(232, 100)
        Me.lbxPRN.Text = "lbxPRN"
        '
        'lblInactivated
        '
        Me.lblInactivated.BackColor = System.Drawing.Color.Gainsboro
        Me.lblInactivated.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInactivated.Location = New System.Drawing.Point(4, 20)
        Me.lblInactivated.Size = New System.Drawing.Size(76, 14)
        Me.lblInactivated.Text = "Inactivated:"
        '
        'lblCommentsValue
        '
        Me.lblCommentsValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblCommentsValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCommentsValue.ForeColor = System.Drawing.Color.Black
        Me.lblCommentsValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblCommentsValue.Location = New System.Drawing.Point(82, 36)
        Me.lblCommentsValue.Size = New System.Drawing.Size(148, 14)
        '
        'lblInactivatedValue
        '
        Me.lblInactivatedValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblInactivatedValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInactivatedValue.ForeColor = System.Drawing.Color.Black
        Me.lblInactivatedValue.Location = New System.Drawing.Point(82, 20)
        Me.lblInactivatedValue.Size = New System.Drawing.Size(148, 14)
        '
        'lblComments
        '
        Me.lblComments.BackColor = System.Drawing.Color.Gainsboro
        Me.lblComments.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblComments.Location = New System.Drawing.Point(4, 36)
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
        Me.lbxMonitor.Location = New System.Drawing.Point(4, 72)
        Me.lbxMonitor.Size = New System.Drawing.Size(232, 78)
        '
        'lblMonitorType
        '
        Me.lblMonitorType.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMonitorType.Location = New System.Drawing.Point(4, 50)
        Me.lblMonitorType.Size = New System.Drawing.Size(40, 16)
        Me.lblMonitorType.Text = "Type:"
        '
        'cbxMonitorType
        '
        Me.cbxMonitorType.ListBoxHeight = 152
        Me.cbxMonitorType.Location = New System.Drawing.Point(44, 48)
        Me.cbxMonitorType.SelectedRow = 0
        Me.cbxMonitorType.Size = New System.Drawing.Size(120, 20)
        '
        'rdoInactive
        '
        Me.rdoInactive.Location = New System.Drawing.Point(173, 28)
        Me.rdoInactive.Size = New System.Drawing.Size(16, 16)
        '
        'lblInactive
        '
        Me.lblInactive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblInactive.Location = New System.Drawing.Point(192, 28)
        Me.lblInactive.Size = New System.Drawing.Size(44, 16)
        Me.lblInactive.Text = "Inactive"
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(4, 28)
        Me.lblStatus.Size = New System.Drawing.Size(48, 16)
        Me.lblStatus.Text = "Status:"
        '
        'rdoTrend
        '
        Me.rdoTrend.Location = New System.Drawing.Point(117, 28)
        Me.rdoTrend.Size = New System.Drawing.Size(16, 16)
        '
        'lblTrend
        '
        Me.lblTrend.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblTrend.Location = New System.Drawing.Point(136, 28)
        Me.lblTrend.Size = New System.Drawing.Size(36, 16)
        Me.lblTrend.Text = "Trend"
        '
        'lblCurrent
        '
        Me.lblCurrent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblCurrent.Location = New System.Drawing.Point(72, 28)
        Me.lblCurrent.Size = New System.Drawing.Size(44, 16)
        Me.lblCurrent.Text = "Current"
        '
        'rdoCurrent
        '
        Me.rdoCurrent.Checked = True
        Me.rdoCurrent.Location = New System.Drawing.Point(54, 28)
        Me.rdoCurrent.Size = New System.Drawing.Size(16, 16)
        '
        'btnMonitorSearch
        '
        Me.btnMonitorSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnMonitorSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnMonitorSearch.Location = New System.Drawing.Point(172, 48)
        Me.btnMonitorSearch.Size = New System.Drawing.Size(64, 20)
        Me.btnMonitorSearch.Text = "Search"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 240)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'btnScheduleNextDoc
        '
        Me.btnScheduleNextDoc.BackColor = System.Drawing.SystemColors.Control
        Me.btnScheduleNextDoc.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnScheduleNextDoc.Enabled = False
        Me.btnScheduleNextDoc.Location = New System.Drawing.Point(160, 240)
        Me.btnScheduleNextDoc.Size = New System.Drawing.Size(76, 20)
        Me.btnScheduleNextDoc.Text = "Next"
        '
        'btnOrderInfo
        '
        Me.btnOrderInfo.BackColor = System.Drawing.SystemColors.Control
        Me.btnOrderInfo.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnOrderInfo.Enabled = False
        Me.btnOrderInfo.Location = New System.Drawing.Point(60, 240)
        Me.btnOrderInfo.Size = New System.Drawing.Size(96, 20)
        Me.btnOrderInfo.Text = "Order Info"
        '
        'btnPRNNextDoc
        '
        Me.btnPRNNextDoc.BackColor = System.Drawing.SystemColors.Control
        Me.btnPRNNextDoc.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnPRNNextDoc.Enabled = False
        Me.btnPRNNextDoc.Location = New System.Drawing.Point(160, 240)
        Me.btnPRNNextDoc.Size = New System.Drawing.Size(76, 20)
        Me.btnPRNNextDoc.Text = "Next"
        '
        'btnMonitorAdd
        '
        Me.btnMonitorAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnMonitorAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnMonitorAdd.Location = New System.Drawing.Point(160, 240)
        Me.btnMonitorAdd.Size = New System.Drawing.Size(76, 20)
        Me.btnMonitorAdd.Text = "Add"
        '
        'pnlSchedule
        '
        Me.pnlSchedule.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlSchedule.Controls.Add(Me.lblScheduleLastValue)
        Me.pnlSchedule.Controls.Add(Me.lblScheduleLast)
        Me.pnlSchedule.Controls.Add(Me.lblScheduleSIGValue)
        Me.pnlSchedule.Controls.Add(Me.lblScheduleSIG)
        Me.pnlSchedule.Controls.Add(Me.lblScheduleSched)
        Me.pnlSchedule.Controls.Add(Me.lblScheduleSchedValue)
        Me.pnlSchedule.Location = New System.Drawing.Point(4, 154)
        Me.pnlSchedule.Size = New System.Drawing.Size(232, 52)
        '
        'pnlPRN
        '
        Me.pnlPRN.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlPRN.Controls.Add(Me.lblPRNLastValue)
        Me.pnlPRN.Controls.Add(Me.lblPRNLast)
        Me.pnlPRN.Controls.Add(Me.lblPRNSIGValue)
        Me.pnlPRN.Controls.Add(Me.lblPRNSIG)
        Me.pnlPRN.Controls.Add(Me.lblPRNSched)
        Me.pnlPRN.Controls.Add(Me.lblPRNSchedValue)
        Me.pnlPRN.Location = New System.Drawing.Point(4, 154)
        Me.pnlPRN.Size = New System.Drawing.Size(232, 52)
        '
        'pnlMonitor
        '
        Me.pnlMonitor.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlMonitor.Controls.Add(Me.lblInactivated)
        Me.pnlMonitor.Controls.Add(Me.lblCommentsValue)
        Me.pnlMonitor.Controls.Add(Me.lblInactivatedValue)
        Me.pnlMonitor.Controls.Add(Me.lblComments)
        Me.pnlMonitor.Controls.Add(Me.lblIdentifiedValue)
        Me.pnlMonitor.Controls.Add(Me.lblIdentified)
        Me.pnlMonitor.Location = New System.Drawing.Point(4, 152)
        Me.pnlMonitor.Size = New System.Drawing.Size(232, 54)
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Location = New System.Drawing.Point(4, 168)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 38)
        '
        'tabSchedule
        '
        Me.tabSchedule.BackColor = System.Drawing.Color.White
        Me.tabSchedule.Controls.Add(Me.cbxScheduleType)
        Me.tabSchedule.Controls.Add(Me.lblScheduleType)
        Me.tabSchedule.Controls.Add(Me.btnScheduleSearch)
        Me.tabSchedule.Controls.Add(Me.lbxSchedule)
        Me.tabSchedule.Controls.Add(Me.pnlSchedule)
        Me.tabSchedule.Location = New System.Drawing.Point(4, 4)
        Me.tabSchedule.Size = New System.Drawing.Size(240, 207)
        Me.tabSchedule.Text = "Schedule"
        '
        'tabPRN
        '
        Me.tabPRN.BackColor = System.Drawing.Color.White
        Me.tabPRN.Controls.Add(Me.btnPRNSearch)
        Me.tabPRN.Controls.Add(Me.cbxPRNType)
        Me.tabPRN.Controls.Add(Me.lblPRNType)
        Me.tabPRN.Controls.Add(Me.pnlPRN)
        Me.tabPRN.Controls.Add(Me.lbxPRN)
        Me.tabPRN.Location = New System.Drawing.Point(4, 4)
        Me.tabPRN.Size = New System.Drawing.Size(240, 207)
        Me.tabPRN.Text = "PRN"
        '
        'tabMonitor
        '
        Me.tabMonitor.BackColor = System.Drawing.Color.White
        Me.tabMonitor.Controls.Add(Me.pnlMonitor)
        Me.tabMonitor.Controls.Add(Me.lbxMonitor)
        Me.tabMonitor.Controls.Add(Me.lblMonitorType)
        Me.tabMonitor.Controls.Add(Me.cbxMonitorType)
        Me.tabMonitor.Controls.Add(Me.rdoInactive)
        Me.tabMonitor.Controls.Add(Me.lblInactive)
        Me.tabMonitor.Controls.Add(Me.lblStatus)
        Me.tabMonitor.Controls.Add(Me.rdoTrend)
        Me.tabMonitor.Controls.Add(Me.lblTrend)
        Me.tabMonitor.Controls.Add(Me.lblCurrent)
        Me.tabMonitor.Controls.Add(Me.rdoCurrent)
        Me.tabMonitor.Controls.Add(Me.btnMonitorSearch)
        Me.tabMonitor.Location = New System.Drawing.Point(4, 4)
        Me.tabMonitor.Size = New System.Drawing.Size(240, 207)
        Me.tabMonitor.Text = "Monitor"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabSchedule)
        Me.tabMain.Controls.Add(Me.tabPRN)
        Me.tabMain.Controls.Add(Me.tabMonitor)
        Me.tabMain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tabMain.Location = New System.Drawing.Point(-4, -4)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(248, 236)
        '
        'frmAdminRecordResidentList
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnOrderInfo)
        Me.Controls.Add(Me.btnPRNNextDoc)
        Me.Controls.Add(Me.btnScheduleNextDoc)
        Me.Controls.Add(Me.btnMonitorAdd)
        Me.Text = "Admin List"

    End Sub
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblScheduleType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPRNType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxScheduleType As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents cbxPRNType As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lbxSchedule As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblScheduleSIGValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblScheduleSIG As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lbxPRN As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblScheduleSched As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblScheduleSchedValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPRNSIGValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPRNSIG As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPRNSched As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPRNSchedValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents rdoInactive As System.Windows.Forms.RadioButton
    Friend WithEvents lblInactive As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents rdoTrend As System.Windows.Forms.RadioButton
    Friend WithEvents lblTrend As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCurrent As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents rdoCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents btnMonitorSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnScheduleSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnPRNSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lbxMonitor As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblMonitorType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxMonitorType As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblStatus As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInactivated As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCommentsValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInactivatedValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblComments As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblIdentifiedValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblIdentified As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnOrderInfo As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblScheduleLastValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblScheduleLast As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPRNLastValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPRNLast As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnScheduleNextDoc As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnPRNNextDoc As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnMonitorAdd As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pnlSchedule As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pnlPRN As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pnlMonitor As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents tabSchedule As System.Windows.Forms.TabPage
    Friend WithEvents tabPRN As System.Windows.Forms.TabPage
    Friend WithEvents tabMonitor As System.Windows.Forms.TabPage
End Class
