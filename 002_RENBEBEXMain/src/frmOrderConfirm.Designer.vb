Partial Class frmOrderConfirm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabPage1 = New System.Windows.Forms.TabPage
        Me.pnlPrecaution = New System.Windows.Forms.Panel
        Me.lblPrecaution = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtPrecaution = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.chkLockSched = New System.Windows.Forms.CheckBox
        Me.txtStartTime = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtStartDate = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtSIGDetail = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblPhysicianValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhysician = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSIGDetail = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSched = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtSched = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblStartDateTime = New RENBEBEX.Classes.Controls.LabelExt
        Me.chkAutoDC = New System.Windows.Forms.CheckBox
        Me.tabPage2 = New System.Windows.Forms.TabPage
        Me.lbxSendTo = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.txtProtocol = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblProtocol = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtMonitor = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblMonitor = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDxFind = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtDxFind = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblSendTo = New RENBEBEX.Classes.Controls.LabelExt
        Me.tabPage3 = New System.Windows.Forms.TabPage
        Me.pnlPage3Checkboxes = New System.Windows.Forms.Panel
        Me.txtEKitID = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.chkLOA = New System.Windows.Forms.CheckBox
        Me.chkPhone = New System.Windows.Forms.CheckBox
        Me.chkCloseBatch = New System.Windows.Forms.CheckBox
        Me.chkStock = New System.Windows.Forms.CheckBox
        Me.chkDAW = New System.Windows.Forms.CheckBox
        Me.chkEKit = New System.Windows.Forms.CheckBox
        Me.chkNight = New System.Windows.Forms.CheckBox
        Me.txtDosage = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.chkBackOrder = New System.Windows.Forms.CheckBox
        Me.txtJustification = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.cbxOffFormulary = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.txtControlNumber = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblOrderType = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnQueueComplete = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnDUR = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnAlt = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.DrugBarCurrent = New RENBEBEX.Classes.Controls.DrugBar
        Me.pnlProtMonitor = New System.Windows.Forms.Panel
        Me.pnlDxSendTo = New System.Windows.Forms.Panel
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabPage1)
        Me.tabMain.Controls.Add(Me.tabPage2)
        Me.tabMain.Controls.Add(Me.tabPage3)
        Me.tabMain.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tabMain.Location = New System.Drawing.Point(-4, -4)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(248, 240)
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.Color.White
        Me.tabPage1.Controls.Add(Me.pnlPrecaution)
        Me.tabPage1.Controls.Add(Me.chkLockSched)
        Me.tabPage1.Controls.Add(Me.txtStartTime)
        Me.tabPage1.Controls.Add(Me.txtStartDate)
        Me.tabPage1.Controls.Add(Me.txtSIGDetail)
        Me.tabPage1.Controls.Add(Me.lblPhysicianValue)
        Me.tabPage1.Controls.Add(Me.lblPhysician)
        Me.tabPage1.Controls.Add(Me.lblSIGDetail)
        Me.tabPage1.Controls.Add(Me.lblSched)
        Me.tabPage1.Controls.Add(Me.txtSched)
        Me.tabPage1.Controls.Add(Me.lblStartDateTime)
        Me.tabPage1.Controls.Add(Me.chkAutoDC)
        Me.tabPage1.Location = New System.Drawing.Point(4, 4)
        Me.tabPage1.Size = New System.Drawing.Size(240, 213)
        Me.tabPage1.Text = "Page 1"
        '
        'pnlPrecaution
        '
        Me.pnlPrecaution.Controls.Add(Me.lblPrecaution)
        Me.pnlPrecaution.Controls.Add(Me.txtPrecaution)
        Me.pnlPrecaution.Location = New System.Drawing.Point(2, 108)
        Me.pnlPrecaution.Size = New System.Drawing.Size(236, 104)
        '
        'lblPrecaution
        '
        Me.lblPrecaution.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrecaution.Location = New System.Drawing.Point(2, 4)
        Me.lblPrecaution.Size = New System.Drawing.Size(70, 16)
        Me.lblPrecaution.Text = "Precaution:"
        '
        'txtPrecaution
        '
        Me.txtPrecaution.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtPrecaution.Location = New System.Drawing.Point(72, 2)
        Me.txtPrecaution.Multiline = True
        Me.txtPrecaution.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPrecaution.Size = New System.Drawing.Size(162, 96)
        Me.txtPrecaution.strHelpText = Nothing
        Me.txtPrecaution.SuppressAutoSIP = True
        Me.txtPrecaution.Text = ""
        '
        'chkLockSched
        '
        Me.chkLockSched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkLockSched.Location = New System.Drawing.Point(74, 168)
        Me.chkLockSched.Size = New System.Drawing.Size(108, 20)
        Me.chkLockSched.Text = "Lock Schedule"
        '
        'txtStartTime
        '
        Me.txtStartTime.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtStartTime.Location = New System.Drawing.Point(154, 144)
        Me.txtStartTime.Size = New System.Drawing.Size(74, 22)
        Me.txtStartTime.strHelpText = Nothing
        Me.txtStartTime.Text = ""
        Me.txtStartTime.Validation = ""
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtStartDate.Location = New System.Drawing.Point(74, 144)
        Me.txtStartDate.Size = New System.Drawing.Size(74, 22)
        Me.txtStartDate.strHelpText = Nothing
        Me.txtStartDate.Text = ""
        Me.txtStartDate.Validation = ""
        '
        'txtSIGDetail
        '
        Me.txtSIGDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtSIGDetail.Location = New System.Drawing.Point(74, 72)
        Me.txtSIGDetail.Multiline = True
        Me.txtSIGDetail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSIGDetail.Size = New System.Drawing.Size(162, 34)
        Me.txtSIGDetail.strHelpText = Nothing
        Me.txtSIGDetail.SuppressAutoSIP = True
        Me.txtSIGDetail.Text = ""
        '
        'lblPhysicianValue
        '
        Me.lblPhysicianValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysicianValue.ForeColor = System.Drawing.Color.Black
        Me.lblPhysicianValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblPhysicianValue.Location = New System.Drawing.Point(76, 52)
        Me.lblPhysicianValue.Size = New System.Drawing.Size(160, 16)
        '
        'lblPhysician
        '
        Me.lblPhysician.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysician.Location = New System.Drawing.Point(4, 52)
        Me.lblPhysician.Size = New System.Drawing.Size(68, 16)
        Me.lblPhysician.Text = "Physician:"
        '
        'lblSIGDetail
        '
        Me.lblSIGDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSIGDetail.Location = New System.Drawing.Point(4, 72)
        Me.lblSIGDetail.Size = New System.Drawing.Size(48, 16)
        Me.lblSIGDetail.Text = "SIG:"
        '
        'lblSched
        '
        Me.lblSched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSched.Location = New System.Drawing.Point(4, 110)
        Me.lblSched.Size = New System.Drawing.Size(68, 16)
        Me.lblSched.Text = "Schedule:"
        '
        'txtSched
        '
        Me.txtSched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtSched.Location = New System.Drawing.Point(74, 108)
        Me.txtSched.Multiline = True
        Me.txtSched.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSched.Size = New System.Drawing.Size(162, 34)
        Me.txtSched.strHelpText = Nothing
        Me.txtSched.SuppressAutoSIP = True
        Me.txtSched.Text = ""
        '
        'lblStartDateTime
        '
        Me.lblStartDateTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStartDateTime.Location = New System.Drawing.Point(4, 148)
        Me.lblStartDateTime.Size = New System.Drawing.Size(48, 16)
        Me.lblStartDateTime.Text = "Start:"
        '
        'chkAutoDC
        '
        Me.chkAutoDC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkAutoDC.Location = New System.Drawing.Point(74, 190)
        Me.chkAutoDC.Size = New System.Drawing.Size(108, 20)
        Me.chkAutoDC.Text = "Auto D/C"
        '
        'tabPage2
        '
        Me.tabPage2.BackColor = System.Drawing.Color.White
        Me.tabPage2.Controls.Add(Me.pnlDxSendTo)
        Me.tabPage2.Controls.Add(Me.pnlProtMonitor)
        Me.tabPage2.Location = New System.Drawing.Point(4, 4)
        Me.tabPage2.Size = New System.Drawing.Size(240, 213)
        Me.tabPage2.Text = "Page 2"
        '
        'lbxSendTo
        '
        Me.lbxSendTo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxSendTo.Location = New System.Drawing.Point(70, 36)
        Me.lbxSendTo.Size = New System.Drawing.Size(164, 50)
        '
        'txtProtocol
        '
        Me.txtProtocol.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtProtocol.Location = New System.Drawing.Point(70, 0)
        Me.txtProtocol.Multiline = True
        Me.txtProtocol.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProtocol.Size = New System.Drawing.Size(164, 34)
        Me.txtProtocol.strHelpText = Nothing
        Me.txtProtocol.SuppressAutoSIP = True
        Me.txtProtocol.Text = ""
        '
        'lblProtocol
        '
        Me.lblProtocol.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProtocol.Location = New System.Drawing.Point(2, 2)
        Me.lblProtocol.Size = New System.Drawing.Size(66, 16)
        Me.lblProtocol.Text = "Protocol:"
        '
        'txtMonitor
        '
        Me.txtMonitor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtMonitor.Location = New System.Drawing.Point(70, 36)
        Me.txtMonitor.Multiline = True
        Me.txtMonitor.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMonitor.Size = New System.Drawing.Size(164, 34)
        Me.txtMonitor.strHelpText = Nothing
        Me.txtMonitor.SuppressAutoSIP = True
        Me.txtMonitor.Text = ""
        '
        'lblMonitor
        '
        Me.lblMonitor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMonitor.Location = New System.Drawing.Point(2, 38)
        Me.lblMonitor.Size = New System.Drawing.Size(66, 16)
        Me.lblMonitor.Text = "Monitor:"
        '
        'lblDxFind
        '
        Me.lblDxFind.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDxFind.Location = New System.Drawing.Point(2, 2)
        Me.lblDxFind.Size = New System.Drawing.Size(66, 16)
        Me.lblDxFind.Text = "Dx/Find:"
        '
        'txtDxFind
        '
        Me.txtDxFind.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtDxFind.Location = New System.Drawing.Point(70, 0)
        Me.txtDxFind.Multiline = True
        Me.txtDxFind.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDxFind.Size = New System.Drawing.Size(164, 34)
        Me.txtDxFind.strHelpText = Nothing
        Me.txtDxFind.SuppressAutoSIP = True
        Me.txtDxFind.Text = ""
        '
        'lblSendTo
        '
        Me.lblSendTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSendTo.Location = New System.Drawing.Point(2, 40)
        Me.lblSendTo.Size = New System.Drawing.Size(66, 16)
        Me.lblSendTo.Text = "Send To:"
        '
        'tabPage3
        '
        Me.tabPage3.BackColor = System.Drawing.Color.White
        Me.tabPage3.Controls.Add(Me.pnlPage3Checkboxes)
        Me.tabPage3.Controls.Add(Me.txtJustification)
        Me.tabPage3.Controls.Add(Me.cbxOffFormulary)
        Me.tabPage3.Controls.Add(Me.txtControlNumber)
        Me.tabPage3.Location = New System.Drawing.Point(4, 4)
        Me.tabPage3.Size = New System.Drawing.Size(240, 213)
        Me.tabPage3.Text = "Page 3"
        '
        'pnlPage3Checkboxes
        '
        Me.pnlPage3Checkboxes.Controls.Add(Me.txtEKitID)
        Me.pnlPage3Checkboxes.Controls.Add(Me.chkLOA)
        Me.pnlPage3Checkboxes.Controls.Add(Me.chkPhone)
        Me.pnlPage3Checkboxes.Controls.Add(Me.chkCloseBatch)
        Me.pnlPage3Checkboxes.Controls.Add(Me.chkStock)
        Me.pnlPage3Checkboxes.Controls.Add(Me.chkDAW)
        Me.pnlPage3Checkboxes.Controls.Add(Me.chkEKit)
        Me.pnlPage3Checkboxes.Controls.Add(Me.chkNight)
        Me.pnlPage3Checkboxes.Controls.Add(Me.txtDosage)
        Me.pnlPage3Checkboxes.Controls.Add(Me.chkBackOrder)
        Me.pnlPage3Checkboxes.Location = New System.Drawing.Point(2, 124)
        Me.pnlPage3Checkboxes.Size = New System.Drawing.Size(236, 88)
        '
        'txtEKitID
        '
        Me.txtEKitID.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtEKitID.Location = New System.Drawing.Point(68, 42)
        Me.txtEKitID.Size = New System.Drawing.Size(116, 22)
        Me.txtEKitID.strHelpText = Nothing
        Me.txtEKitID.Text = ""
        Me.txtEKitID.Validation = ""
        '
        'chkLOA
        '
        Me.chkLOA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkLOA.Location = New System.Drawing.Point(72, 2)
        Me.chkLOA.Size = New System.Drawing.Size(56, 20)
        Me.chkLOA.Text = "LOA"
        '
        'chkPhone
        '
        Me.chkPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkPhone.Location = New System.Drawing.Point(2, 2)
        Me.chkPhone.Size = New System.Drawing.Size(56, 20)
        Me.chkPhone.Text = "Phone"
        '
        'chkCloseBatch
        '
        Me.chkCloseBatch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkCloseBatch.Location = New System.Drawing.Point(142, 2)
        Me.chkCloseBatch.Size = New System.Drawing.Size(89, 20)
        Me.chkCloseBatch.Text = "Close Batch"
        '
        'chkStock
        '
        Me.chkStock.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkStock.Location = New System.Drawing.Point(2, 22)
        Me.chkStock.Size = New System.Drawing.Size(56, 20)
        Me.chkStock.Text = "Stock"
        '
        'chkDAW
        '
        Me.chkDAW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkDAW.Location = New System.Drawing.Point(72, 22)
        Me.chkDAW.Size = New System.Drawing.Size(56, 20)
        Me.chkDAW.Text = "DAW"
        '
        'chkEKit
        '
        Me.chkEKit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkEKit.Location = New System.Drawing.Point(2, 42)
        Me.chkEKit.Size = New System.Drawing.Size(56, 20)
        Me.chkEKit.Text = "E-Kit"
        '
        'chkNight
        '
        Me.chkNight.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkNight.Location = New System.Drawing.Point(2, 64)
        Me.chkNight.Size = New System.Drawing.Size(56, 20)
        Me.chkNight.Text = "Night"
        '
        'txtDosage
        '
        Me.txtDosage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDosage.Location = New System.Drawing.Point(68, 66)
        Me.txtDosage.Size = New System.Drawing.Size(116, 22)
        Me.txtDosage.strHelpText = Nothing
        Me.txtDosage.Text = ""
        Me.txtDosage.Validation = ""
        '
        'chkBackOrder
        '
        Me.chkBackOrder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkBackOrder.Location = New System.Drawing.Point(142, 22)
        Me.chkBackOrder.Size = New System.Drawing.Size(84, 20)
        Me.chkBackOrder.Text = "Back Order"
        '
        'txtJustification
        '
        Me.txtJustification.AcceptsReturn = True
        Me.txtJustification.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtJustification.ForeColor = System.Drawing.Color.Black
        Me.txtJustification.Location = New System.Drawing.Point(2, 76)
        Me.txtJustification.MaxLength = 512
        Me.txtJustification.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtJustification.Size = New System.Drawing.Size(234, 22)
        Me.txtJustification.strHelpText = Nothing
        Me.txtJustification.Text = ""
        '
        'cbxOffFormulary
        '
        Me.cbxOffFormulary.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Ellipsis
        Me.cbxOffFormulary.ListBoxHeight = 60
        Me.cbxOffFormulary.Location = New System.Drawing.Point(2, 52)
        Me.cbxOffFormulary.SelectedRow = -1
        Me.cbxOffFormulary.Size = New System.Drawing.Size(234, 22)
        '
        'txtControlNumber
        '
        Me.txtControlNumber.AcceptsReturn = True
        Me.txtControlNumber.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtControlNumber.ForeColor = System.Drawing.Color.Black
        Me.txtControlNumber.Location = New System.Drawing.Point(2, 100)
        Me.txtControlNumber.MaxLength = 512
        Me.txtControlNumber.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtControlNumber.Size = New System.Drawing.Size(234, 22)
        Me.txtControlNumber.strHelpText = Nothing
        Me.txtControlNumber.Text = ""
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
        'btnQueueComplete
        '
        Me.btnQueueComplete.BackColor = System.Drawing.SystemColors.Control
        Me.btnQueueComplete.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnQueueComplete.Location = New System.Drawing.Point(172, 244)
        Me.btnQueueComplete.Size = New System.Drawing.Size(64, 20)
        Me.btnQueueComplete.Text = "Complete"
        '
        'btnDUR
        '
        Me.btnDUR.BackColor = System.Drawing.SystemColors.Control
        Me.btnDUR.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDUR.Enabled = False
        Me.btnDUR.Location = New System.Drawing.Point(96, 244)
        Me.btnDUR.Size = New System.Drawing.Size(36, 20)
        Me.btnDUR.Text = "DUR"
        '
        'btnAlt
        '
        Me.btnAlt.BackColor = System.Drawing.SystemColors.Control
        Me.btnAlt.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnAlt.Enabled = False
        Me.btnAlt.Location = New System.Drawing.Point(136, 244)
        Me.btnAlt.Size = New System.Drawing.Size(32, 20)
        Me.btnAlt.Text = "Alt"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(44, 244)
        Me.btnCancel.Size = New System.Drawing.Size(48, 20)
        Me.btnCancel.Text = "Cancel"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(36, 20)
        Me.btnBack.Text = "Back"
        '
        'DrugBarCurrent
        '
        Me.DrugBarCurrent.Location = New System.Drawing.Point(4, 28)
        '
        'pnlProtMonitor
        '
        Me.pnlProtMonitor.Controls.Add(Me.lblMonitor)
        Me.pnlProtMonitor.Controls.Add(Me.txtMonitor)
        Me.pnlProtMonitor.Controls.Add(Me.lblProtocol)
        Me.pnlProtMonitor.Controls.Add(Me.txtProtocol)
        Me.pnlProtMonitor.Location = New System.Drawing.Point(2, 50)
        Me.pnlProtMonitor.Size = New System.Drawing.Size(236, 72)
        '
        'pnlDxSendTo
        '
        Me.pnlDxSendTo.Controls.Add(Me.txtDxFind)
        Me.pnlDxSendTo.Controls.Add(Me.lblDxFind)
        Me.pnlDxSendTo.Controls.Add(Me.lbxSendTo)
        Me.pnlDxSendTo.Controls.Add(Me.lblSendTo)
        Me.pnlDxSendTo.Location = New System.Drawing.Point(2, 124)
        Me.pnlDxSendTo.Size = New System.Drawing.Size(236, 88)
        '
        'frmOrderConfirm
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.DrugBarCurrent)
        Me.Controls.Add(Me.lblOrderType)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnQueueComplete)
        Me.Controls.Add(Me.btnDUR)
        Me.Controls.Add(Me.btnAlt)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.tabMain)
        Me.Text = "Confirm Order"
    End Sub

    Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnDUR As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnAlt As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents DrugBarCurrent As RENBEBEX.Classes.Controls.DrugBar
    Friend WithEvents lblPhysician As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnQueueComplete As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblSIGDetail As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblOrderType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhysicianValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtSIGDetail As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblSched As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtSched As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtStartTime As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtStartDate As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblStartDateTime As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents chkLockSched As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoDC As System.Windows.Forms.CheckBox
    Friend WithEvents txtProtocol As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblProtocol As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtMonitor As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblMonitor As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDxFind As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtDxFind As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblSendTo As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lbxSendTo As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents cbxOffFormulary As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents txtJustification As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtControlNumber As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents pnlPage3Checkboxes As System.Windows.Forms.Panel
    Friend WithEvents txtEKitID As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents chkLOA As System.Windows.Forms.CheckBox
    Friend WithEvents chkPhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkCloseBatch As System.Windows.Forms.CheckBox
    Friend WithEvents chkStock As System.Windows.Forms.CheckBox
    Friend WithEvents chkDAW As System.Windows.Forms.CheckBox
    Friend WithEvents chkEKit As System.Windows.Forms.CheckBox
    Friend WithEvents chkNight As System.Windows.Forms.CheckBox
    Friend WithEvents txtDosage As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents chkBackOrder As System.Windows.Forms.CheckBox
    Friend WithEvents pnlPrecaution As System.Windows.Forms.Panel
    Friend WithEvents lblPrecaution As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtPrecaution As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents pnlProtMonitor As System.Windows.Forms.Panel
    Friend WithEvents pnlDxSendTo As System.Windows.Forms.Panel

End Class
