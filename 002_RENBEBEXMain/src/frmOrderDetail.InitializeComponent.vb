Imports System.Drawing
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Data
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Modules
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Security

Partial Public Class frmOrderDetail
    Inherits RENBEBEX.Classes.Controls.FormExt

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.DrugBarCurrent = New RENBEBEX.Classes.Controls.DrugBar
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.txtOrderDetail = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblOrderType = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlNonMedDetail = New RENBEBEX.Classes.Controls.PanelExt
        Me.pnlDuration = New System.Windows.Forms.Panel
        Me.txtRehabDuration = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.cbxDurationType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblFor = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDiscipline = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxDiscipline = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblPrecaution = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblService = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDetails = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxService = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.txtPrecaution = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblDuration = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtDuration = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.pnlMedDetail = New RENBEBEX.Classes.Controls.PanelExt
        Me.pnlSelectSIG = New RENBEBEX.Classes.Controls.PanelExt
        Me.lbxSIGSelect = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnRxNotes = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pbxNumPad = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.txtSIG = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.rdoSelectSIG = New System.Windows.Forms.RadioButton
        Me.rdoBuildSIG = New System.Windows.Forms.RadioButton
        Me.lvwRxNotes = New System.Windows.Forms.ListView
        Me.colhRxNotes = New System.Windows.Forms.ColumnHeader
        Me.pnlBuildSIG = New RENBEBEX.Classes.Controls.PanelExt
        Me.txtQuantity = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.cbxMethod = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxMeasure = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxLocation = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxSIGFrequency = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnDUR = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnAlt = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabSIGDetail = New System.Windows.Forms.TabPage
        Me.tabProtMon = New System.Windows.Forms.TabPage
        Me.pnlProtocol = New RENBEBEX.Classes.Controls.PanelExt
        Me.lbxProtSelect = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnProtClear = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnProtSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxProtMonType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.txtProtText = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtProtDesc = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtProtocol = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.rdoProtocol = New System.Windows.Forms.RadioButton
        Me.rdoMonitoring = New System.Windows.Forms.RadioButton
        Me.pnlMonitoring = New RENBEBEX.Classes.Controls.PanelExt
        Me.btnMonAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblMonType = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxMonType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lbxMonSelect = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.lblMonMethod = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxMonMethod = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.tabSched = New System.Windows.Forms.TabPage
        Me.rdoSelectSched = New System.Windows.Forms.RadioButton
        Me.rdoBuildSched = New System.Windows.Forms.RadioButton
        Me.lbxSchedSelect = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnlSelectSched = New RENBEBEX.Classes.Controls.PanelExt
        Me.btnSchedLibrarySearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxSchedFrequency = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.txtSchedDesc = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lbxSchedLibrary = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnSchedLibraryClear = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlBuildSched = New RENBEBEX.Classes.Controls.PanelExt
        Me.chkPRNTrigger = New System.Windows.Forms.CheckBox
        Me.lblRotation = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtRotation = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.btnSchedDetail = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxSchedAdd = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxRotation = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxDuration = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxSchedType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.btnSchedAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSchedBuildClear = New RENBEBEX.Classes.Controls.ButtonExt
        Me.tabDxFindings = New System.Windows.Forms.TabPage
        Me.pnlDx = New RENBEBEX.Classes.Controls.PanelExt
        Me.pnlDxSearch = New RENBEBEX.Classes.Controls.PanelExt
        Me.lbxDxSearch = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnDxSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.txtDxDesc = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtDxCode = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.pnlDxLibrary = New RENBEBEX.Classes.Controls.PanelExt
        Me.lbxDxLibrary = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnlDxHx = New RENBEBEX.Classes.Controls.PanelExt
        Me.lbxDxHx = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.rdoDxHx = New System.Windows.Forms.RadioButton
        Me.lbxDxSelect = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.rdoDxLibrary = New System.Windows.Forms.RadioButton
        Me.rdoDxSearch = New System.Windows.Forms.RadioButton
        Me.rdoDx = New System.Windows.Forms.RadioButton
        Me.rdoFindings = New System.Windows.Forms.RadioButton
        Me.pnlFindings = New RENBEBEX.Classes.Controls.PanelExt
        Me.txtFindings = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.pnlSchedDetail = New RENBEBEX.Classes.Controls.PanelExt
        Me.pnlEnterWeekDate = New RENBEBEX.Classes.Controls.PanelExt
        Me.cbxWeekDayOfWeek = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblDay = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnWeekDayAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlEnterMonthDay = New RENBEBEX.Classes.Controls.PanelExt
        Me.cbxDayOrdinal = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblOnThe = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxMonthDayOfWeek = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.pnlEnterTimeList = New System.Windows.Forms.Panel
        Me.lbxEnterTime = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnlEnterTime = New RENBEBEX.Classes.Controls.PanelExt
        Me.txtTime = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblTime = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnTimeAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlEnterTimeRange = New RENBEBEX.Classes.Controls.PanelExt
        Me.txtTimeStart = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblBetween = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtTimeEnd = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblAnd = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnTimeRangeAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlDateChoices = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblDateChoices = New RENBEBEX.Classes.Controls.LabelExt
        Me.rdoDate = New System.Windows.Forms.RadioButton
        Me.rdoDay = New System.Windows.Forms.RadioButton
        Me.pnlTimeChoices = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblTimeChoices = New RENBEBEX.Classes.Controls.LabelExt
        Me.rdoSpecific = New System.Windows.Forms.RadioButton
        Me.rdoRange = New System.Windows.Forms.RadioButton
        Me.rdoAllDay = New System.Windows.Forms.RadioButton
        Me.pnlEnterMonthDate = New RENBEBEX.Classes.Controls.PanelExt
        Me.txtMonthDay = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblDate = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnMonthDayAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlEnterDateList = New System.Windows.Forms.Panel
        Me.lbxEnterDate = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnlEnterDate = New RENBEBEX.Classes.Controls.PanelExt
        Me.txtDate = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblDocumentDate = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnSchedDone = New RENBEBEX.Classes.Controls.ButtonExt
        '
        'DrugBarCurrent
        '
        Me.DrugBarCurrent.Location = New System.Drawing.Point(4, 28)
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'txtOrderDetail
        '
        Me.txtOrderDetail.Location = New System.Drawing.Point(76, 68)
        Me.txtOrderDetail.Multiline = True
        Me.txtOrderDetail.Size = New System.Drawing.Size(156, 40)
        Me.txtOrderDetail.strHelpText = Nothing
        Me.txtOrderDetail.Text = ""
        '
        'lblOrderType
        '
        Me.lblOrderType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrderType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOrderType.ForeColor = System.Drawing.Color.Black
        Me.lblOrderType.Location = New System.Drawing.Point(4, 28)
        Me.lblOrderType.Size = New System.Drawing.Size(232, 20)
        Me.lblOrderType.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleCenter
        '
        'pnlNonMedDetail
        '
        Me.pnlNonMedDetail.BorderColor = System.Drawing.Color.White
        Me.pnlNonMedDetail.Controls.Add(Me.pnlDuration)
        Me.pnlNonMedDetail.Controls.Add(Me.lblDiscipline)
        Me.pnlNonMedDetail.Controls.Add(Me.cbxDiscipline)
        Me.pnlNonMedDetail.Controls.Add(Me.txtOrderDetail)
        Me.pnlNonMedDetail.Controls.Add(Me.lblPrecaution)
        Me.pnlNonMedDetail.Controls.Add(Me.lblService)
        Me.pnlNonMedDetail.Controls.Add(Me.lblDetails)
        Me.pnlNonMedDetail.Controls.Add(Me.cbxService)
        Me.pnlNonMedDetail.Controls.Add(Me.txtPrecaution)
        Me.pnlNonMedDetail.Location = New System.Drawing.Point(4, 52)
        Me.pnlNonMedDetail.Size = New System.Drawing.Size(232, 160)
        '
        'pnlDuration
        '
        Me.pnlDuration.Controls.Add(Me.txtRehabDuration)
        Me.pnlDuration.Controls.Add(Me.cbxDurationType)
        Me.pnlDuration.Controls.Add(Me.lblFor)
        Me.pnlDuration.Location = New System.Drawing.Point(2, 44)
        Me.pnlDuration.Size = New System.Drawing.Size(230, 22)
        '
        'txtRehabDuration
        '
        Me.txtRehabDuration.Location = New System.Drawing.Point(74, 0)
        Me.txtRehabDuration.MaxLength = 50
        Me.txtRehabDuration.Size = New System.Drawing.Size(60, 22)
        Me.txtRehabDuration.strHelpText = Nothing
        Me.txtRehabDuration.Text = ""
        Me.txtRehabDuration.Validation = "Int"
        Me.txtRehabDuration.ValidationOptions = "1*9999"
        Me.txtRehabDuration.WordWrap = False
        '
        'cbxDurationType
        '
        Me.cbxDurationType.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxDurationType.ListBoxHeight = 60
        Me.cbxDurationType.Location = New System.Drawing.Point(138, 0)
        Me.cbxDurationType.SelectedRow = -1
        Me.cbxDurationType.Size = New System.Drawing.Size(92, 20)
        '
        'lblFor
        '
        Me.lblFor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFor.Location = New System.Drawing.Point(2, 4)
        Me.lblFor.Size = New System.Drawing.Size(46, 16)
        Me.lblFor.Text = "For:"
        '
        'lblDiscipline
        '
        Me.lblDiscipline.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDiscipline.ForeColor = System.Drawing.Color.Red
        Me.lblDiscipline.Location = New System.Drawing.Point(4, 4)
        Me.lblDiscipline.Size = New System.Drawing.Size(72, 16)
        Me.lblDiscipline.Text = "Discipline:"
        '
        'cbxDiscipline
        '
        Me.cbxDiscipline.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxDiscipline.ListBoxHeight = 60
        Me.cbxDiscipline.Location = New System.Drawing.Point(76, 0)
        Me.cbxDiscipline.SelectedRow = -1
        Me.cbxDiscipline.Size = New System.Drawing.Size(156, 20)
        '
        'lblPrecaution
        '
        Me.lblPrecaution.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrecaution.Location = New System.Drawing.Point(4, 114)
        Me.lblPrecaution.Size = New System.Drawing.Size(72, 16)
        Me.lblPrecaution.Text = "Precaution:"
        '
        'lblService
        '
        Me.lblService.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblService.ForeColor = System.Drawing.Color.Red
        Me.lblService.Location = New System.Drawing.Point(4, 26)
        Me.lblService.Size = New System.Drawing.Size(72, 16)
        Me.lblService.Text = "Service:"
        '
        'lblDetails
        '
        Me.lblDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDetails.Location = New System.Drawing.Point(4, 70)
        Me.lblDetails.Size = New System.Drawing.Size(72, 16)
        Me.lblDetails.Text = "Details:"
        '
        'cbxService
        '
        Me.cbxService.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxService.ListBoxHeight = 60
        Me.cbxService.Location = New System.Drawing.Point(76, 22)
        Me.cbxService.SelectedRow = -1
        Me.cbxService.Size = New System.Drawing.Size(156, 20)
        '
        'txtPrecaution
        '
        Me.txtPrecaution.Location = New System.Drawing.Point(76, 110)
        Me.txtPrecaution.Size = New System.Drawing.Size(156, 22)
        Me.txtPrecaution.strHelpText = Nothing
        Me.txtPrecaution.Text = ""
        '
        'lblDuration
        '
        Me.lblDuration.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDuration.Location = New System.Drawing.Point(2, 50)
        Me.lblDuration.Size = New System.Drawing.Size(60, 16)
        Me.lblDuration.Text = "Duration:"
        '
        'txtDuration
        '
        Me.txtDuration.Location = New System.Drawing.Point(62, 46)
        Me.txtDuration.MaxLength = 50
        Me.txtDuration.Size = New System.Drawing.Size(34, 22)
        Me.txtDuration.strHelpText = Nothing
        Me.txtDuration.Text = ""
        Me.txtDuration.Validation = "Int"
        Me.txtDuration.WordWrap = False
        '
        'pnlMedDetail
        '
        Me.pnlMedDetail.BorderColor = System.Drawing.Color.White
        Me.pnlMedDetail.Controls.Add(Me.pnlSelectSIG)
        Me.pnlMedDetail.Controls.Add(Me.btnRxNotes)
        Me.pnlMedDetail.Controls.Add(Me.pbxNumPad)
        Me.pnlMedDetail.Controls.Add(Me.txtSIG)
        Me.pnlMedDetail.Controls.Add(Me.rdoSelectSIG)
        Me.pnlMedDetail.Controls.Add(Me.rdoBuildSIG)
        Me.pnlMedDetail.Controls.Add(Me.lvwRxNotes)
        Me.pnlMedDetail.Controls.Add(Me.pnlBuildSIG)
        Me.pnlMedDetail.Location = New System.Drawing.Point(4, 28)
        Me.pnlMedDetail.Size = New System.Drawing.Size(232, 184)
        '
        'pnlSelectSIG
        '
        Me.pnlSelectSIG.BorderColor = System.Drawing.Color.White
        Me.pnlSelectSIG.Controls.Add(Me.lbxSIGSelect)
        Me.pnlSelectSIG.Location = New System.Drawing.Point(0, 88)
        Me.pnlSelectSIG.Size = New System.Drawing.Size(232, 72)
        Me.pnlSelectSIG.Visible = False
        '
        'lbxSIGSelect
        '
        Me.lbxSIGSelect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxSIGSelect.Size = New System.Drawing.Size(232, 72)
        Me.lbxSIGSelect.Text = "CommonSIGs"
        '
        'btnRxNotes
        '
        Me.btnRxNotes.BackColor = System.Drawing.SystemColors.Control
        Me.btnRxNotes.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnRxNotes.Location = New System.Drawing.Point(160, 164)
        Me.btnRxNotes.Size = New System.Drawing.Size(72, 20)
        Me.btnRxNotes.Text = "Rx Notes"
        '
        'pbxNumPad
        '
        Me.pbxNumPad.AutoFocus = False
        Me.pbxNumPad.ImageName = "ImageNumPad.gif"
        Me.pbxNumPad.Location = New System.Drawing.Point(140, 28)
        Me.pbxNumPad.Size = New System.Drawing.Size(61, 81)
        Me.pbxNumPad.Visible = False
        '
        'txtSIG
        '
        Me.txtSIG.AcceptsReturn = True
        Me.txtSIG.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtSIG.ForeColor = System.Drawing.Color.Blue
        Me.txtSIG.Location = New System.Drawing.Point(0, 24)
        Me.txtSIG.MaxLength = 512
        Me.txtSIG.Multiline = True
        Me.txtSIG.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSIG.Size = New System.Drawing.Size(232, 38)
        Me.txtSIG.strHelpText = Nothing
        Me.txtSIG.Text = ""
        '
        'rdoSelectSIG
        '
        Me.rdoSelectSIG.Checked = True
        Me.rdoSelectSIG.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.rdoSelectSIG.Location = New System.Drawing.Point(8, 64)
        Me.rdoSelectSIG.Size = New System.Drawing.Size(64, 24)
        Me.rdoSelectSIG.Text = "Select"
        '
        'rdoBuildSIG
        '
        Me.rdoBuildSIG.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.rdoBuildSIG.Location = New System.Drawing.Point(84, 64)
        Me.rdoBuildSIG.Size = New System.Drawing.Size(68, 24)
        Me.rdoBuildSIG.Text = "Build"
        '
        'lvwRxNotes
        '
        Me.lvwRxNotes.CheckBoxes = True
        Me.lvwRxNotes.Columns.Add(Me.colhRxNotes)
        Me.lvwRxNotes.FullRowSelect = True
        Me.lvwRxNotes.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwRxNotes.Location = New System.Drawing.Point(0, 64)
        Me.lvwRxNotes.Size = New System.Drawing.Size(232, 96)
        Me.lvwRxNotes.View = System.Windows.Forms.View.Details
        '
        'colhRxNotes
        '
        Me.colhRxNotes.Text = "Rx Notes"
        Me.colhRxNotes.Width = 212
        '
        'pnlBuildSIG
        '
        Me.pnlBuildSIG.BorderColor = System.Drawing.Color.White
        Me.pnlBuildSIG.Controls.Add(Me.txtQuantity)
        Me.pnlBuildSIG.Controls.Add(Me.cbxMethod)
        Me.pnlBuildSIG.Controls.Add(Me.cbxMeasure)
        Me.pnlBuildSIG.Controls.Add(Me.cbxLocation)
        Me.pnlBuildSIG.Controls.Add(Me.cbxSIGFrequency)
        Me.pnlBuildSIG.Location = New System.Drawing.Point(0, 88)
        Me.pnlBuildSIG.Size = New System.Drawing.Size(232, 72)
        Me.pnlBuildSIG.Visible = False
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(0, 24)
        Me.txtQuantity.MaxLength = 4
        Me.txtQuantity.Size = New System.Drawing.Size(84, 22)
        Me.txtQuantity.strHelpText = Nothing
        Me.txtQuantity.Text = ""
        Me.txtQuantity.Validation = "Int"
        Me.txtQuantity.WordWrap = False
        '
        'cbxMethod
        '
        Me.cbxMethod.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxMethod.ListBoxHeight = 60
        Me.cbxMethod.SelectedRow = -1
        Me.cbxMethod.Size = New System.Drawing.Size(232, 20)
        '
        'cbxMeasure
        '
        Me.cbxMeasure.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxMeasure.ListBoxHeight = 60
        Me.cbxMeasure.Location = New System.Drawing.Point(88, 24)
        Me.cbxMeasure.SelectedRow = -1
        Me.cbxMeasure.Size = New System.Drawing.Size(144, 22)
        '
        'cbxLocation
        '
        Me.cbxLocation.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxLocation.ListBoxHeight = 60
        Me.cbxLocation.ListBoxHPlacement = RENBEBEX.Classes.Controls.ComboBoxListHPlacement.LeftComboLeft
        Me.cbxLocation.ListBoxWidth = 150
        Me.cbxLocation.Location = New System.Drawing.Point(0, 48)
        Me.cbxLocation.SelectedRow = -1
        Me.cbxLocation.Size = New System.Drawing.Size(84, 20)
        '
        'cbxSIGFrequency
        '
        Me.cbxSIGFrequency.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxSIGFrequency.ListBoxHeight = 60
        Me.cbxSIGFrequency.Location = New System.Drawing.Point(88, 48)
        Me.cbxSIGFrequency.SelectedRow = -1
        Me.cbxSIGFrequency.Size = New System.Drawing.Size(144, 20)
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(60, 244)
        Me.btnCancel.Size = New System.Drawing.Size(48, 20)
        Me.btnCancel.Text = "Cancel"
        '
        'btnDUR
        '
        Me.btnDUR.BackColor = System.Drawing.SystemColors.Control
        Me.btnDUR.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDUR.Enabled = False
        Me.btnDUR.Location = New System.Drawing.Point(112, 244)
        Me.btnDUR.Size = New System.Drawing.Size(36, 20)
        Me.btnDUR.Text = "DUR"
        '
        'btnAlt
        '
        Me.btnAlt.BackColor = System.Drawing.SystemColors.Control
        Me.btnAlt.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnAlt.Enabled = False
        Me.btnAlt.Location = New System.Drawing.Point(152, 244)
        Me.btnAlt.Size = New System.Drawing.Size(32, 20)
        Me.btnAlt.Text = "Alt"
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Location = New System.Drawing.Point(188, 244)
        Me.btnNext.Size = New System.Drawing.Size(48, 20)
        Me.btnNext.Text = "Next"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabSIGDetail)
        Me.tabMain.Controls.Add(Me.tabProtMon)
        Me.tabMain.Controls.Add(Me.tabSched)
        Me.tabMain.Controls.Add(Me.tabDxFindings)
        Me.tabMain.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tabMain.Location = New System.Drawing.Point(-4, -4)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(248, 240)
        '
        'tabSIGDetail
        '
        Me.tabSIGDetail.BackColor = System.Drawing.Color.White
        Me.tabSIGDetail.Controls.Add(Me.pnlNonMedDetail)
        Me.tabSIGDetail.Controls.Add(Me.pnlMedDetail)
        Me.tabSIGDetail.Location = New System.Drawing.Point(4, 4)
        Me.tabSIGDetail.Size = New System.Drawing.Size(240, 213)
        Me.tabSIGDetail.Text = "Details"
        '
        'tabProtMon
        '
        Me.tabProtMon.BackColor = System.Drawing.Color.White
        Me.tabProtMon.Controls.Add(Me.pnlProtocol)
        Me.tabProtMon.Controls.Add(Me.rdoProtocol)
        Me.tabProtMon.Controls.Add(Me.rdoMonitoring)
        Me.tabProtMon.Controls.Add(Me.pnlMonitoring)
        Me.tabProtMon.Location = New System.Drawing.Point(4, 4)
        Me.tabProtMon.Size = New System.Drawing.Size(240, 213)
        Me.tabProtMon.Text = "Protocol"
        '
        'pnlProtocol
        '
        Me.pnlProtocol.BorderColor = System.Drawing.Color.White
        Me.pnlProtocol.Controls.Add(Me.lbxProtSelect)
        Me.pnlProtocol.Controls.Add(Me.btnProtClear)
        Me.pnlProtocol.Controls.Add(Me.btnProtSearch)
        Me.pnlProtocol.Controls.Add(Me.cbxProtMonType)
        Me.pnlProtocol.Controls.Add(Me.txtProtText)
        Me.pnlProtocol.Controls.Add(Me.txtProtDesc)
        Me.pnlProtocol.Controls.Add(Me.txtProtocol)
        Me.pnlProtocol.Location = New System.Drawing.Point(4, 72)
        Me.pnlProtocol.Size = New System.Drawing.Size(232, 140)
        '
        'lbxProtSelect
        '
        Me.lbxProtSelect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxProtSelect.Location = New System.Drawing.Point(0, 90)
        Me.lbxProtSelect.Size = New System.Drawing.Size(232, 50)
        '
        'btnProtClear
        '
        Me.btnProtClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnProtClear.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnProtClear.Location = New System.Drawing.Point(118, 66)
        Me.btnProtClear.Size = New System.Drawing.Size(56, 20)
        Me.btnProtClear.Text = "Clear"
        '
        'btnProtSearch
        '
        Me.btnProtSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnProtSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnProtSearch.Location = New System.Drawing.Point(176, 66)
        Me.btnProtSearch.Size = New System.Drawing.Size(56, 20)
        Me.btnProtSearch.Text = "Search"
        '
        'cbxProtMonType
        '
        Me.cbxProtMonType.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxProtMonType.ListBoxHeight = 60
        Me.cbxProtMonType.ListBoxHPlacement = RENBEBEX.Classes.Controls.ComboBoxListHPlacement.LeftComboLeft
        Me.cbxProtMonType.ListBoxWidth = 150
        Me.cbxProtMonType.Location = New System.Drawing.Point(0, 66)
        Me.cbxProtMonType.SelectedRow = -1
        Me.cbxProtMonType.Size = New System.Drawing.Size(114, 20)
        '
        'txtProtText
        '
        Me.txtProtText.Location = New System.Drawing.Point(118, 42)
        Me.txtProtText.MaxLength = 100
        Me.txtProtText.Size = New System.Drawing.Size(114, 22)
        Me.txtProtText.strHelpText = Nothing
        Me.txtProtText.Text = ""
        Me.txtProtText.WordWrap = False
        '
        'txtProtDesc
        '
        Me.txtProtDesc.Location = New System.Drawing.Point(0, 42)
        Me.txtProtDesc.MaxLength = 50
        Me.txtProtDesc.Size = New System.Drawing.Size(114, 22)
        Me.txtProtDesc.strHelpText = Nothing
        Me.txtProtDesc.Text = ""
        Me.txtProtDesc.WordWrap = False
        '
        'txtProtocol
        '
        Me.txtProtocol.AcceptsReturn = True
        Me.txtProtocol.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtProtocol.ForeColor = System.Drawing.Color.Blue
        Me.txtProtocol.MaxLength = 512
        Me.txtProtocol.Multiline = True
        Me.txtProtocol.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProtocol.Size = New System.Drawing.Size(232, 38)
        Me.txtProtocol.strHelpText = Nothing
        Me.txtProtocol.Text = ""
        '
        'rdoProtocol
        '
        Me.rdoProtocol.Checked = True
        Me.rdoProtocol.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.rdoProtocol.Location = New System.Drawing.Point(8, 48)
        Me.rdoProtocol.Size = New System.Drawing.Size(80, 24)
        Me.rdoProtocol.Text = "Protocol"
        '
        'rdoMonitoring
        '
        Me.rdoMonitoring.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.rdoMonitoring.Location = New System.Drawing.Point(92, 48)
        Me.rdoMonitoring.Size = New System.Drawing.Size(140, 24)
        Me.rdoMonitoring.Text = "Clinical Monitoring"
        '
        'pnlMonitoring
        '
        Me.pnlMonitoring.BorderColor = System.Drawing.Color.White
        Me.pnlMonitoring.Controls.Add(Me.btnMonAdd)
        Me.pnlMonitoring.Controls.Add(Me.lblMonType)
        Me.pnlMonitoring.Controls.Add(Me.cbxMonType)
        Me.pnlMonitoring.Controls.Add(Me.lbxMonSelect)
        Me.pnlMonitoring.Controls.Add(Me.lblMonMethod)
        Me.pnlMonitoring.Controls.Add(Me.cbxMonMethod)
        Me.pnlMonitoring.Location = New System.Drawing.Point(4, 72)
        Me.pnlMonitoring.Size = New System.Drawing.Size(232, 140)
        '
        'btnMonAdd
        '
        Me.btnMonAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnMonAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnMonAdd.Enabled = False
        Me.btnMonAdd.Location = New System.Drawing.Point(184, 120)
        Me.btnMonAdd.Size = New System.Drawing.Size(48, 20)
        Me.btnMonAdd.Text = "Add"
        '
        'lblMonType
        '
        Me.lblMonType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMonType.Location = New System.Drawing.Point(4, 64)
        Me.lblMonType.Size = New System.Drawing.Size(60, 16)
        Me.lblMonType.Text = "Type:"
        '
        'cbxMonType
        '
        Me.cbxMonType.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxMonType.ListBoxHeight = 60
        Me.cbxMonType.Location = New System.Drawing.Point(64, 60)
        Me.cbxMonType.SelectedRow = -1
        Me.cbxMonType.Size = New System.Drawing.Size(168, 20)
        '
        'lbxMonSelect
        '
        Me.lbxMonSelect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxMonSelect.Size = New System.Drawing.Size(232, 56)
        '
        'lblMonMethod
        '
        Me.lblMonMethod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMonMethod.Location = New System.Drawing.Point(4, 88)
        Me.lblMonMethod.Size = New System.Drawing.Size(60, 16)
        Me.lblMonMethod.Text = "Method:"
        '
        'cbxMonMethod
        '
        Me.cbxMonMethod.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxMonMethod.ListBoxHeight = 62
        Me.cbxMonMethod.Location = New System.Drawing.Point(64, 84)
        Me.cbxMonMethod.SelectedRow = -1
        Me.cbxMonMethod.Size = New System.Drawing.Size(168, 20)
        '
        'tabSched
        '
        Me.tabSched.BackColor = System.Drawing.Color.White
        Me.tabSched.Controls.Add(Me.rdoSelectSched)
        Me.tabSched.Controls.Add(Me.rdoBuildSched)
        Me.tabSched.Controls.Add(Me.lbxSchedSelect)
        Me.tabSched.Controls.Add(Me.pnlSelectSched)
        Me.tabSched.Controls.Add(Me.pnlBuildSched)
        Me.tabSched.Location = New System.Drawing.Point(4, 4)
        Me.tabSched.Size = New System.Drawing.Size(240, 213)
        Me.tabSched.Text = "Sched"
        '
        'rdoSelectSched
        '
        Me.rdoSelectSched.Checked = True
        Me.rdoSelectSched.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.rdoSelectSched.Location = New System.Drawing.Point(12, 92)
        Me.rdoSelectSched.Size = New System.Drawing.Size(72, 24)
        Me.rdoSelectSched.Text = "Select"
        '
        'rdoBuildSched
        '
        Me.rdoBuildSched.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.rdoBuildSched.Location = New System.Drawing.Point(88, 92)
        Me.rdoBuildSched.Size = New System.Drawing.Size(104, 24)
        Me.rdoBuildSched.Text = "Build"
        '
        'lbxSchedSelect
        '
        Me.lbxSchedSelect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxSchedSelect.Location = New System.Drawing.Point(4, 52)
        Me.lbxSchedSelect.Size = New System.Drawing.Size(232, 40)
        '
        'pnlSelectSched
        '
        Me.pnlSelectSched.BorderColor = System.Drawing.Color.White
        Me.pnlSelectSched.Controls.Add(Me.btnSchedLibrarySearch)
        Me.pnlSelectSched.Controls.Add(Me.cbxSchedFrequency)
        Me.pnlSelectSched.Controls.Add(Me.txtSchedDesc)
        Me.pnlSelectSched.Controls.Add(Me.lbxSchedLibrary)
        Me.pnlSelectSched.Controls.Add(Me.btnSchedLibraryClear)
        Me.pnlSelectSched.Location = New System.Drawing.Point(4, 116)
        Me.pnlSelectSched.Size = New System.Drawing.Size(232, 96)
        '
        'btnSchedLibrarySearch
        '
        Me.btnSchedLibrarySearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSchedLibrarySearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSchedLibrarySearch.Location = New System.Drawing.Point(168, 0)
        Me.btnSchedLibrarySearch.Size = New System.Drawing.Size(64, 20)
        Me.btnSchedLibrarySearch.Text = "Search"
        '
        'cbxSchedFrequency
        '
        Me.cbxSchedFrequency.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxSchedFrequency.ListBoxHeight = 60
        Me.cbxSchedFrequency.Location = New System.Drawing.Point(0, 24)
        Me.cbxSchedFrequency.SelectedRow = -1
        Me.cbxSchedFrequency.Size = New System.Drawing.Size(164, 20)
        '
        'txtSchedDesc
        '
        Me.txtSchedDesc.MaxLength = 50
        Me.txtSchedDesc.Size = New System.Drawing.Size(164, 22)
        Me.txtSchedDesc.strHelpText = Nothing
        Me.txtSchedDesc.Text = ""
        Me.txtSchedDesc.WordWrap = False
        '
        'lbxSchedLibrary
        '
        Me.lbxSchedLibrary.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxSchedLibrary.Location = New System.Drawing.Point(0, 48)
        Me.lbxSchedLibrary.Size = New System.Drawing.Size(232, 48)
        '
        'btnSchedLibraryClear
        '
        Me.btnSchedLibraryClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnSchedLibraryClear.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSchedLibraryClear.Location = New System.Drawing.Point(168, 24)
        Me.btnSchedLibraryClear.Size = New System.Drawing.Size(64, 20)
        Me.btnSchedLibraryClear.Text = "Clear"
        '
        'pnlBuildSched
        '
        Me.pnlBuildSched.BorderColor = System.Drawing.Color.White
        Me.pnlBuildSched.Controls.Add(Me.chkPRNTrigger)
        Me.pnlBuildSched.Controls.Add(Me.lblRotation)
        Me.pnlBuildSched.Controls.Add(Me.txtRotation)
        Me.pnlBuildSched.Controls.Add(Me.btnSchedDetail)
        Me.pnlBuildSched.Controls.Add(Me.cbxSchedAdd)
        Me.pnlBuildSched.Controls.Add(Me.cbxRotation)
        Me.pnlBuildSched.Controls.Add(Me.cbxDuration)
        Me.pnlBuildSched.Controls.Add(Me.cbxSchedType)
        Me.pnlBuildSched.Controls.Add(Me.lblDuration)
        Me.pnlBuildSched.Controls.Add(Me.txtDuration)
        Me.pnlBuildSched.Controls.Add(Me.btnSchedAdd)
        Me.pnlBuildSched.Controls.Add(Me.btnSchedBuildClear)
        Me.pnlBuildSched.Location = New System.Drawing.Point(4, 116)
        Me.pnlBuildSched.Size = New System.Drawing.Size(232, 96)
        '
        'chkPRNTrigger
        '
        Me.chkPRNTrigger.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.chkPRNTrigger.Location = New System.Drawing.Point(4, 76)
        Me.chkPRNTrigger.Size = New System.Drawing.Size(112, 20)
        Me.chkPRNTrigger.Text = "With PRN Trigger?"
        '
        'lblRotation
        '
        Me.lblRotation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRotation.Location = New System.Drawing.Point(2, 26)
        Me.lblRotation.Size = New System.Drawing.Size(60, 16)
        Me.lblRotation.Text = "Rotation:"
        '
        'txtRotation
        '
        Me.txtRotation.Location = New System.Drawing.Point(62, 22)
        Me.txtRotation.MaxLength = 50
        Me.txtRotation.Size = New System.Drawing.Size(34, 22)
        Me.txtRotation.strHelpText = Nothing
        Me.txtRotation.Text = ""
        Me.txtRotation.Validation = "Int"
        Me.txtRotation.WordWrap = False
        '
        'btnSchedDetail
        '
        Me.btnSchedDetail.BackColor = System.Drawing.SystemColors.Control
        Me.btnSchedDetail.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSchedDetail.Location = New System.Drawing.Point(182, 22)
        Me.btnSchedDetail.Size = New System.Drawing.Size(50, 22)
        Me.btnSchedDetail.Text = "Details"
        '
        'cbxSchedAdd
        '
        Me.cbxSchedAdd.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxSchedAdd.ListBoxHeight = 65
        Me.cbxSchedAdd.ListBoxHPlacement = RENBEBEX.Classes.Controls.ComboBoxListHPlacement.LeftComboLeft
        Me.cbxSchedAdd.ListBoxWidth = 172
        Me.cbxSchedAdd.SelectedRow = -1
        Me.cbxSchedAdd.Size = New System.Drawing.Size(96, 20)
        '
        'cbxRotation
        '
        Me.cbxRotation.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxRotation.ListBoxHeight = 60
        Me.cbxRotation.ListBoxHPlacement = RENBEBEX.Classes.Controls.ComboBoxListHPlacement.LeftComboLeft
        Me.cbxRotation.ListBoxWidth = 131
        Me.cbxRotation.Location = New System.Drawing.Point(100, 22)
        Me.cbxRotation.SelectedRow = -1
        Me.cbxRotation.Size = New System.Drawing.Size(80, 22)
        '
        'cbxDuration
        '
        Me.cbxDuration.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxDuration.ListBoxHeight = 60
        Me.cbxDuration.Location = New System.Drawing.Point(100, 46)
        Me.cbxDuration.SelectedRow = -1
        Me.cbxDuration.Size = New System.Drawing.Size(132, 22)
        '
        'cbxSchedType
        '
        Me.cbxSchedType.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxSchedType.ListBoxHeight = 60
        Me.cbxSchedType.ListBoxHPlacement = RENBEBEX.Classes.Controls.ComboBoxListHPlacement.LeftComboLeft
        Me.cbxSchedType.Location = New System.Drawing.Point(100, 0)
        Me.cbxSchedType.SelectedRow = -1
        Me.cbxSchedType.Size = New System.Drawing.Size(132, 20)
        '
        'btnSchedAdd
        '
        Me.btnSchedAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnSchedAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSchedAdd.Location = New System.Drawing.Point(178, 76)
        Me.btnSchedAdd.Size = New System.Drawing.Size(54, 20)
        Me.btnSchedAdd.Text = "Add"
        '
        'btnSchedBuildClear
        '
        Me.btnSchedBuildClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnSchedBuildClear.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSchedBuildClear.Location = New System.Drawing.Point(128, 76)
        Me.btnSchedBuildClear.Size = New System.Drawing.Size(46, 20)
        Me.btnSchedBuildClear.Text = "Clear"
        '
        'tabDxFindings
        '
        Me.tabDxFindings.BackColor = System.Drawing.Color.White
        Me.tabDxFindings.Controls.Add(Me.pnlDx)
        Me.tabDxFindings.Controls.Add(Me.rdoDx)
        Me.tabDxFindings.Controls.Add(Me.rdoFindings)
        Me.tabDxFindings.Controls.Add(Me.pnlFindings)
        Me.tabDxFindings.Location = New System.Drawing.Point(4, 4)
        Me.tabDxFindings.Size = New System.Drawing.Size(240, 213)
        Me.tabDxFindings.Text = "Dx/Find"
        '
        'pnlDx
        '
        Me.pnlDx.BorderColor = System.Drawing.Color.White
        Me.pnlDx.Controls.Add(Me.pnlDxSearch)
        Me.pnlDx.Controls.Add(Me.pnlDxLibrary)
        Me.pnlDx.Controls.Add(Me.pnlDxHx)
        Me.pnlDx.Controls.Add(Me.rdoDxHx)
        Me.pnlDx.Controls.Add(Me.lbxDxSelect)
        Me.pnlDx.Controls.Add(Me.rdoDxLibrary)
        Me.pnlDx.Controls.Add(Me.rdoDxSearch)
        Me.pnlDx.Location = New System.Drawing.Point(4, 72)
        Me.pnlDx.Size = New System.Drawing.Size(232, 140)
        '
        'pnlDxSearch
        '
        Me.pnlDxSearch.BorderColor = System.Drawing.Color.White
        Me.pnlDxSearch.Controls.Add(Me.lbxDxSearch)
        Me.pnlDxSearch.Controls.Add(Me.btnDxSearch)
        Me.pnlDxSearch.Controls.Add(Me.txtDxDesc)
        Me.pnlDxSearch.Controls.Add(Me.txtDxCode)
        Me.pnlDxSearch.Location = New System.Drawing.Point(0, 64)
        Me.pnlDxSearch.Size = New System.Drawing.Size(232, 76)
        '
        'lbxDxSearch
        '
        Me.lbxDxSearch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxDxSearch.Location = New System.Drawing.Point(0, 24)
        Me.lbxDxSearch.Size = New System.Drawing.Size(232, 52)
        '
        'btnDxSearch
        '
        Me.btnDxSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnDxSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDxSearch.Location = New System.Drawing.Point(168, 0)
        Me.btnDxSearch.Size = New System.Drawing.Size(64, 20)
        Me.btnDxSearch.Text = "Search"
        '
        'txtDxDesc
        '
        Me.txtDxDesc.Location = New System.Drawing.Point(56, 0)
        Me.txtDxDesc.MaxLength = 512
        Me.txtDxDesc.Size = New System.Drawing.Size(108, 22)
        Me.txtDxDesc.strHelpText = Nothing
        Me.txtDxDesc.Text = ""
        Me.txtDxDesc.Validation = ""
        Me.txtDxDesc.WordWrap = False
        '
        'txtDxCode
        '
        Me.txtDxCode.MaxLength = 6
        Me.txtDxCode.Size = New System.Drawing.Size(52, 22)
        Me.txtDxCode.strHelpText = Nothing
        Me.txtDxCode.Text = ""
        Me.txtDxCode.Validation = ""
        Me.txtDxCode.WordWrap = False
        '
        'pnlDxLibrary
        '
        Me.pnlDxLibrary.BorderColor = System.Drawing.Color.White
        Me.pnlDxLibrary.Controls.Add(Me.lbxDxLibrary)
        Me.pnlDxLibrary.Location = New System.Drawing.Point(0, 64)
        Me.pnlDxLibrary.Size = New System.Drawing.Size(232, 76)
        '
        'lbxDxLibrary
        '
        Me.lbxDxLibrary.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxDxLibrary.Size = New System.Drawing.Size(232, 76)
        '
        'pnlDxHx
        '
        Me.pnlDxHx.BorderColor = System.Drawing.Color.White
        Me.pnlDxHx.Controls.Add(Me.lbxDxHx)
        Me.pnlDxHx.Location = New System.Drawing.Point(0, 64)
        Me.pnlDxHx.Size = New System.Drawing.Size(232, 76)
        '
        'lbxDxHx
        '
        Me.lbxDxHx.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxDxHx.Size = New System.Drawing.Size(232, 76)
        '
        'rdoDxHx
        '
        Me.rdoDxHx.Checked = True
        Me.rdoDxHx.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoDxHx.Location = New System.Drawing.Point(12, 44)
        Me.rdoDxHx.Size = New System.Drawing.Size(68, 20)
        Me.rdoDxHx.Text = "History"
        '
        'lbxDxSelect
        '
        Me.lbxDxSelect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxDxSelect.Size = New System.Drawing.Size(232, 42)
        '
        'rdoDxLibrary
        '
        Me.rdoDxLibrary.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoDxLibrary.Location = New System.Drawing.Point(84, 44)
        Me.rdoDxLibrary.Size = New System.Drawing.Size(68, 20)
        Me.rdoDxLibrary.Text = "Library"
        '
        'rdoDxSearch
        '
        Me.rdoDxSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoDxSearch.Location = New System.Drawing.Point(156, 44)
        Me.rdoDxSearch.Size = New System.Drawing.Size(68, 20)
        Me.rdoDxSearch.Text = "Search"
        '
        'rdoDx
        '
        Me.rdoDx.Checked = True
        Me.rdoDx.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.rdoDx.Location = New System.Drawing.Point(8, 48)
        Me.rdoDx.Size = New System.Drawing.Size(88, 24)
        Me.rdoDx.Text = "Diagnosis"
        '
        'rdoFindings
        '
        Me.rdoFindings.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.rdoFindings.Location = New System.Drawing.Point(100, 48)
        Me.rdoFindings.Size = New System.Drawing.Size(128, 24)
        Me.rdoFindings.Text = "Clinical Findings"
        '
        'pnlFindings
        '
        Me.pnlFindings.BorderColor = System.Drawing.Color.White
        Me.pnlFindings.Controls.Add(Me.txtFindings)
        Me.pnlFindings.Location = New System.Drawing.Point(4, 72)
        Me.pnlFindings.Size = New System.Drawing.Size(232, 140)
        '
        'txtFindings
        '
        Me.txtFindings.MaxLength = 250
        Me.txtFindings.Multiline = True
        Me.txtFindings.Size = New System.Drawing.Size(232, 112)
        Me.txtFindings.strHelpText = Nothing
        Me.txtFindings.Text = ""
        '
        'pnlSchedDetail
        '
        Me.pnlSchedDetail.BackColor = System.Drawing.Color.White
        Me.pnlSchedDetail.Controls.Add(Me.pnlEnterWeekDate)
        Me.pnlSchedDetail.Controls.Add(Me.pnlEnterMonthDay)
        Me.pnlSchedDetail.Controls.Add(Me.pnlEnterTimeList)
        Me.pnlSchedDetail.Controls.Add(Me.pnlEnterTime)
        Me.pnlSchedDetail.Controls.Add(Me.pnlEnterTimeRange)
        Me.pnlSchedDetail.Controls.Add(Me.pnlDateChoices)
        Me.pnlSchedDetail.Controls.Add(Me.pnlTimeChoices)
        Me.pnlSchedDetail.Controls.Add(Me.pnlEnterMonthDate)
        Me.pnlSchedDetail.Controls.Add(Me.pnlEnterDateList)
        Me.pnlSchedDetail.Controls.Add(Me.pnlEnterDate)
        Me.pnlSchedDetail.Controls.Add(Me.btnSchedDone)
        Me.pnlSchedDetail.Location = New System.Drawing.Point(4, 4)
        Me.pnlSchedDetail.Size = New System.Drawing.Size(232, 260)
        '
        'pnlEnterWeekDate
        '
        Me.pnlEnterWeekDate.BorderColor = System.Drawing.Color.White
        Me.pnlEnterWeekDate.Controls.Add(Me.cbxWeekDayOfWeek)
        Me.pnlEnterWeekDate.Controls.Add(Me.lblDay)
        Me.pnlEnterWeekDate.Controls.Add(Me.btnWeekDayAdd)
        Me.pnlEnterWeekDate.Location = New System.Drawing.Point(4, 8)
        Me.pnlEnterWeekDate.Size = New System.Drawing.Size(224, 40)
        '
        'cbxWeekDayOfWeek
        '
        Me.cbxWeekDayOfWeek.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxWeekDayOfWeek.ListBoxHeight = 60
        Me.cbxWeekDayOfWeek.ListBoxHPlacement = RENBEBEX.Classes.Controls.ComboBoxListHPlacement.LeftComboRight
        Me.cbxWeekDayOfWeek.ListBoxWidth = 115
        Me.cbxWeekDayOfWeek.Location = New System.Drawing.Point(52, 4)
        Me.cbxWeekDayOfWeek.SelectedRow = -1
        Me.cbxWeekDayOfWeek.Size = New System.Drawing.Size(92, 22)
        '
        'lblDay
        '
        Me.lblDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDay.ForeColor = System.Drawing.Color.Red
        Me.lblDay.Location = New System.Drawing.Point(4, 8)
        Me.lblDay.Size = New System.Drawing.Size(48, 16)
        Me.lblDay.Text = "Day:"
        Me.lblDay.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'btnWeekDayAdd
        '
        Me.btnWeekDayAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnWeekDayAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnWeekDayAdd.Location = New System.Drawing.Point(180, 4)
        Me.btnWeekDayAdd.Size = New System.Drawing.Size(40, 20)
        Me.btnWeekDayAdd.Text = "Add"
        '
        'pnlEnterMonthDay
        '
        Me.pnlEnterMonthDay.BorderColor = System.Drawing.Color.White
        Me.pnlEnterMonthDay.Controls.Add(Me.cbxDayOrdinal)
        Me.pnlEnterMonthDay.Controls.Add(Me.lblOnThe)
        Me.pnlEnterMonthDay.Controls.Add(Me.cbxMonthDayOfWeek)
        Me.pnlEnterMonthDay.Location = New System.Drawing.Point(4, 138)
        Me.pnlEnterMonthDay.Size = New System.Drawing.Size(224, 40)
        '
        'cbxDayOrdinal
        '
        Me.cbxDayOrdinal.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxDayOrdinal.ListBoxHeight = 60
        Me.cbxDayOrdinal.ListBoxHPlacement = RENBEBEX.Classes.Controls.ComboBoxListHPlacement.LeftComboLeft
        Me.cbxDayOrdinal.Location = New System.Drawing.Point(52, 4)
        Me.cbxDayOrdinal.SelectedRow = -1
        Me.cbxDayOrdinal.Size = New System.Drawing.Size(72, 22)
        '
        'lblOnThe
        '
        Me.lblOnThe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOnThe.ForeColor = System.Drawing.Color.Red
        Me.lblOnThe.Location = New System.Drawing.Point(4, 8)
        Me.lblOnThe.Size = New System.Drawing.Size(52, 16)
        Me.lblOnThe.Text = "On the:"
        Me.lblOnThe.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'cbxMonthDayOfWeek
        '
        Me.cbxMonthDayOfWeek.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Scrolling_List
        Me.cbxMonthDayOfWeek.ListBoxHeight = 60
        Me.cbxMonthDayOfWeek.ListBoxHPlacement = RENBEBEX.Classes.Controls.ComboBoxListHPlacement.LeftComboRight
        Me.cbxMonthDayOfWeek.ListBoxWidth = 115
        Me.cbxMonthDayOfWeek.Location = New System.Drawing.Point(128, 4)
        Me.cbxMonthDayOfWeek.SelectedRow = -1
        Me.cbxMonthDayOfWeek.Size = New System.Drawing.Size(92, 22)
        '
        'pnlEnterTimeList
        '
        Me.pnlEnterTimeList.Controls.Add(Me.lbxEnterTime)
        Me.pnlEnterTimeList.Location = New System.Drawing.Point(4, 54)
        Me.pnlEnterTimeList.Size = New System.Drawing.Size(222, 40)
        '
        'lbxEnterTime
        '
        Me.lbxEnterTime.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxEnterTime.Size = New System.Drawing.Size(220, 40)
        '
        'pnlEnterTime
        '
        Me.pnlEnterTime.BorderColor = System.Drawing.Color.White
        Me.pnlEnterTime.Controls.Add(Me.txtTime)
        Me.pnlEnterTime.Controls.Add(Me.lblTime)
        Me.pnlEnterTime.Controls.Add(Me.btnTimeAdd)
        Me.pnlEnterTime.Location = New System.Drawing.Point(4, 110)
        Me.pnlEnterTime.Size = New System.Drawing.Size(224, 28)
        '
        'txtTime
        '
        Me.txtTime.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtTime.Location = New System.Drawing.Point(84, 4)
        Me.txtTime.Size = New System.Drawing.Size(64, 22)
        Me.txtTime.strHelpText = Nothing
        Me.txtTime.Text = ""
        Me.txtTime.Validation = "Time"
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTime.ForeColor = System.Drawing.Color.Red
        Me.lblTime.Location = New System.Drawing.Point(4, 8)
        Me.lblTime.Size = New System.Drawing.Size(76, 16)
        Me.lblTime.Text = "Admin Time:"
        Me.lblTime.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'btnTimeAdd
        '
        Me.btnTimeAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnTimeAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnTimeAdd.Location = New System.Drawing.Point(180, 4)
        Me.btnTimeAdd.Size = New System.Drawing.Size(40, 20)
        Me.btnTimeAdd.Text = "Add"
        '
        'pnlEnterTimeRange
        '
        Me.pnlEnterTimeRange.BorderColor = System.Drawing.Color.White
        Me.pnlEnterTimeRange.Controls.Add(Me.txtTimeStart)
        Me.pnlEnterTimeRange.Controls.Add(Me.lblBetween)
        Me.pnlEnterTimeRange.Controls.Add(Me.txtTimeEnd)
        Me.pnlEnterTimeRange.Controls.Add(Me.lblAnd)
        Me.pnlEnterTimeRange.Controls.Add(Me.btnTimeRangeAdd)
        Me.pnlEnterTimeRange.Location = New System.Drawing.Point(4, 90)
        Me.pnlEnterTimeRange.Size = New System.Drawing.Size(224, 48)
        '
        'txtTimeStart
        '
        Me.txtTimeStart.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtTimeStart.Location = New System.Drawing.Point(62, 4)
        Me.txtTimeStart.Size = New System.Drawing.Size(60, 22)
        Me.txtTimeStart.strHelpText = Nothing
        Me.txtTimeStart.Text = ""
        Me.txtTimeStart.Validation = "Time"
        '
        'lblBetween
        '
        Me.lblBetween.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBetween.ForeColor = System.Drawing.Color.Red
        Me.lblBetween.Location = New System.Drawing.Point(4, 8)
        Me.lblBetween.Size = New System.Drawing.Size(56, 16)
        Me.lblBetween.Text = "Between"
        Me.lblBetween.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'txtTimeEnd
        '
        Me.txtTimeEnd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtTimeEnd.Location = New System.Drawing.Point(160, 4)
        Me.txtTimeEnd.Size = New System.Drawing.Size(60, 22)
        Me.txtTimeEnd.strHelpText = Nothing
        Me.txtTimeEnd.Text = ""
        Me.txtTimeEnd.Validation = "Time"
        '
        'lblAnd
        '
        Me.lblAnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAnd.ForeColor = System.Drawing.Color.Red
        Me.lblAnd.Location = New System.Drawing.Point(124, 8)
        Me.lblAnd.Size = New System.Drawing.Size(34, 16)
        Me.lblAnd.Text = "And"
        Me.lblAnd.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleCenter
        '
        'btnTimeRangeAdd
        '
        Me.btnTimeRangeAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnTimeRangeAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnTimeRangeAdd.Location = New System.Drawing.Point(180, 28)
        Me.btnTimeRangeAdd.Size = New System.Drawing.Size(40, 20)
        Me.btnTimeRangeAdd.Text = "Add"
        '
        'pnlDateChoices
        '
        Me.pnlDateChoices.BorderColor = System.Drawing.Color.White
        Me.pnlDateChoices.Controls.Add(Me.lblDateChoices)
        Me.pnlDateChoices.Controls.Add(Me.rdoDate)
        Me.pnlDateChoices.Controls.Add(Me.rdoDay)
        Me.pnlDateChoices.Location = New System.Drawing.Point(4, 4)
        Me.pnlDateChoices.Size = New System.Drawing.Size(220, 24)
        '
        'lblDateChoices
        '
        Me.lblDateChoices.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDateChoices.Location = New System.Drawing.Point(4, 4)
        Me.lblDateChoices.Size = New System.Drawing.Size(80, 16)
        Me.lblDateChoices.Text = "Date/Day:"
        '
        'rdoDate
        '
        Me.rdoDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoDate.Location = New System.Drawing.Point(88, 4)
        Me.rdoDate.Size = New System.Drawing.Size(56, 16)
        Me.rdoDate.Text = "Date"
        '
        'rdoDay
        '
        Me.rdoDay.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoDay.Location = New System.Drawing.Point(148, 4)
        Me.rdoDay.Size = New System.Drawing.Size(60, 16)
        Me.rdoDay.Text = "Day"
        '
        'pnlTimeChoices
        '
        Me.pnlTimeChoices.BorderColor = System.Drawing.Color.White
        Me.pnlTimeChoices.Controls.Add(Me.lblTimeChoices)
        Me.pnlTimeChoices.Controls.Add(Me.rdoSpecific)
        Me.pnlTimeChoices.Controls.Add(Me.rdoRange)
        Me.pnlTimeChoices.Controls.Add(Me.rdoAllDay)
        Me.pnlTimeChoices.Location = New System.Drawing.Point(4, 18)
        Me.pnlTimeChoices.Size = New System.Drawing.Size(224, 44)
        '
        'lblTimeChoices
        '
        Me.lblTimeChoices.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTimeChoices.Location = New System.Drawing.Point(4, 4)
        Me.lblTimeChoices.Size = New System.Drawing.Size(60, 16)
        Me.lblTimeChoices.Text = "Time(s):"
        '
        'rdoSpecific
        '
        Me.rdoSpecific.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoSpecific.Location = New System.Drawing.Point(4, 24)
        Me.rdoSpecific.Size = New System.Drawing.Size(68, 16)
        Me.rdoSpecific.Text = "Specific"
        '
        'rdoRange
        '
        Me.rdoRange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoRange.Location = New System.Drawing.Point(76, 24)
        Me.rdoRange.Size = New System.Drawing.Size(60, 16)
        Me.rdoRange.Text = "Range"
        '
        'rdoAllDay
        '
        Me.rdoAllDay.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoAllDay.Location = New System.Drawing.Point(140, 24)
        Me.rdoAllDay.Size = New System.Drawing.Size(68, 16)
        Me.rdoAllDay.Text = "All Day"
        '
        'pnlEnterMonthDate
        '
        Me.pnlEnterMonthDate.BorderColor = System.Drawing.Color.White
        Me.pnlEnterMonthDate.Controls.Add(Me.txtMonthDay)
        Me.pnlEnterMonthDate.Controls.Add(Me.lblDate)
        Me.pnlEnterMonthDate.Controls.Add(Me.btnMonthDayAdd)
        Me.pnlEnterMonthDate.Location = New System.Drawing.Point(4, 178)
        Me.pnlEnterMonthDate.Size = New System.Drawing.Size(224, 28)
        '
        'txtMonthDay
        '
        Me.txtMonthDay.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtMonthDay.Location = New System.Drawing.Point(52, 4)
        Me.txtMonthDay.Size = New System.Drawing.Size(64, 22)
        Me.txtMonthDay.strHelpText = Nothing
        Me.txtMonthDay.Text = ""
        Me.txtMonthDay.Validation = "Int"
        Me.txtMonthDay.ValidationOptions = "1*31"
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDate.ForeColor = System.Drawing.Color.Red
        Me.lblDate.Location = New System.Drawing.Point(4, 8)
        Me.lblDate.Size = New System.Drawing.Size(48, 16)
        Me.lblDate.Text = "Date:"
        Me.lblDate.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'btnMonthDayAdd
        '
        Me.btnMonthDayAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnMonthDayAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnMonthDayAdd.Location = New System.Drawing.Point(180, 4)
        Me.btnMonthDayAdd.Size = New System.Drawing.Size(40, 20)
        Me.btnMonthDayAdd.Text = "Add"
        '
        'pnlEnterDateList
        '
        Me.pnlEnterDateList.Controls.Add(Me.lbxEnterDate)
        Me.pnlEnterDateList.Location = New System.Drawing.Point(4, 136)
        Me.pnlEnterDateList.Size = New System.Drawing.Size(222, 40)
        '
        'lbxEnterDate
        '
        Me.lbxEnterDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxEnterDate.Size = New System.Drawing.Size(220, 40)
        '
        'pnlEnterDate
        '
        Me.pnlEnterDate.BorderColor = System.Drawing.Color.White
        Me.pnlEnterDate.Controls.Add(Me.txtDate)
        Me.pnlEnterDate.Controls.Add(Me.lblDocumentDate)
        Me.pnlEnterDate.Location = New System.Drawing.Point(4, 22)
        Me.pnlEnterDate.Size = New System.Drawing.Size(148, 26)
        '
        'txtDate
        '
        Me.txtDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDate.Location = New System.Drawing.Point(52, 4)
        Me.txtDate.Size = New System.Drawing.Size(80, 22)
        Me.txtDate.strHelpText = Nothing
        Me.txtDate.Text = ""
        Me.txtDate.Validation = "Date"
        '
        'lblDocumentDate
        '
        Me.lblDocumentDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocumentDate.ForeColor = System.Drawing.Color.Red
        Me.lblDocumentDate.Location = New System.Drawing.Point(4, 8)
        Me.lblDocumentDate.Size = New System.Drawing.Size(44, 16)
        Me.lblDocumentDate.Text = "Date:"
        Me.lblDocumentDate.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'btnSchedDone
        '
        Me.btnSchedDone.BackColor = System.Drawing.SystemColors.Control
        Me.btnSchedDone.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSchedDone.Location = New System.Drawing.Point(170, 236)
        Me.btnSchedDone.Size = New System.Drawing.Size(56, 20)
        Me.btnSchedDone.Text = "Done"
        '
        'frmOrderDetail
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.DrugBarCurrent)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnDUR)
        Me.Controls.Add(Me.btnAlt)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.pnlSchedDetail)
        Me.Controls.Add(Me.lblOrderType)
        Me.Text = "Complete Order"

    End Sub

#End Region

End Class
