Partial Class frmDischarge
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Friend WithEvents txtNotes As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblPhys As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents lblDate As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxPhys As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents cbxDisp As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblDisp As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtTimeValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtDateValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblTime As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxFacility As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents chkPhone As System.Windows.Forms.CheckBox
    Friend WithEvents lblPhone As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFacility As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblComment As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents chkPrint As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrint As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cboPrinter As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblBedHoldReason As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtBedHoldReason As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtBedHoldDays As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblBedHoldDays As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAssess As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxAssess As RENBEBEX.Classes.Controls.ComboBoxExt

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.lblComment = New RENBEBEX.Classes.Controls.LabelExt()
        Me.cbxFacility = New RENBEBEX.Classes.Controls.ComboBoxExt()
        Me.lblFacility = New RENBEBEX.Classes.Controls.LabelExt()
        Me.txtTimeValue = New RENBEBEX.Classes.Controls.TextBoxExt()
        Me.txtDateValue = New RENBEBEX.Classes.Controls.TextBoxExt()
        Me.lblTime = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblDate = New RENBEBEX.Classes.Controls.LabelExt()
        Me.cbxPhys = New RENBEBEX.Classes.Controls.ComboBoxExt()
        Me.txtNotes = New RENBEBEX.Classes.Controls.TextBoxExt()
        Me.lblPhys = New RENBEBEX.Classes.Controls.LabelExt()
        Me.cbxDisp = New RENBEBEX.Classes.Controls.ComboBoxExt()
        Me.lblDisp = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblAssess = New RENBEBEX.Classes.Controls.LabelExt()
        Me.cbxAssess = New RENBEBEX.Classes.Controls.ComboBoxExt()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.txtBedHoldDays = New RENBEBEX.Classes.Controls.TextBoxExt()
        Me.lblBedHoldDays = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblBedHoldReason = New RENBEBEX.Classes.Controls.LabelExt()
        Me.txtBedHoldReason = New RENBEBEX.Classes.Controls.TextBoxExt()
        Me.cboPrinter = New RENBEBEX.Classes.Controls.ComboBoxExt()
        Me.chkPrint = New System.Windows.Forms.CheckBox()
        Me.lblPrint = New RENBEBEX.Classes.Controls.LabelExt()
        Me.chkPhone = New System.Windows.Forms.CheckBox()
        Me.lblPhone = New RENBEBEX.Classes.Controls.LabelExt()
        Me.btnSave = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabPage1)
        Me.tabMain.Controls.Add(Me.tabPage2)
        Me.tabMain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tabMain.Location = New System.Drawing.Point(-4, -4)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(248, 240)
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.Color.White
        Me.tabPage1.Controls.Add(Me.lblComment)
        Me.tabPage1.Controls.Add(Me.cbxFacility)
        Me.tabPage1.Controls.Add(Me.lblFacility)
        Me.tabPage1.Controls.Add(Me.txtTimeValue)
        Me.tabPage1.Controls.Add(Me.txtDateValue)
        Me.tabPage1.Controls.Add(Me.lblTime)
        Me.tabPage1.Controls.Add(Me.lblDate)
        Me.tabPage1.Controls.Add(Me.cbxPhys)
        Me.tabPage1.Controls.Add(Me.txtNotes)
        Me.tabPage1.Controls.Add(Me.lblPhys)
        Me.tabPage1.Controls.Add(Me.cbxDisp)
        Me.tabPage1.Controls.Add(Me.lblDisp)
        Me.tabPage1.Controls.Add(Me.lblAssess)
        Me.tabPage1.Controls.Add(Me.cbxAssess)
        Me.tabPage1.Location = New System.Drawing.Point(4, 4)
        Me.tabPage1.Size = New System.Drawing.Size(240, 211)
        Me.tabPage1.Text = "Page 1"
        '
        'lblComment
        '
        Me.lblComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblComment.Location = New System.Drawing.Point(4, 152)
        Me.lblComment.Size = New System.Drawing.Size(56, 14)
        Me.lblComment.Text = "Comment:"
        '
        'cbxFacility
        '
        Me.cbxFacility.Enabled = False
        Me.cbxFacility.ListBoxHeight = 60
        Me.cbxFacility.Location = New System.Drawing.Point(50, 100)
        Me.cbxFacility.SelectedRow = 1
        Me.cbxFacility.Size = New System.Drawing.Size(186, 21)
        Me.cbxFacility.Visible = False
        '
        'lblFacility
        '
        Me.lblFacility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacility.ForeColor = System.Drawing.Color.Red
        Me.lblFacility.Location = New System.Drawing.Point(4, 104)
        Me.lblFacility.Size = New System.Drawing.Size(56, 14)
        Me.lblFacility.Text = "Facility:"
        Me.lblFacility.Visible = False
        '
        'txtTimeValue
        '
        Me.txtTimeValue.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtTimeValue.Location = New System.Drawing.Point(164, 28)
        Me.txtTimeValue.Size = New System.Drawing.Size(72, 22)
        Me.txtTimeValue.strHelpText = Nothing
        Me.txtTimeValue.Text = ""
        Me.txtTimeValue.Validation = "Time"
        '
        'txtDateValue
        '
        Me.txtDateValue.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDateValue.Location = New System.Drawing.Point(50, 28)
        Me.txtDateValue.Size = New System.Drawing.Size(74, 22)
        Me.txtDateValue.strHelpText = Nothing
        Me.txtDateValue.Text = ""
        Me.txtDateValue.Validation = "Date"
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTime.ForeColor = System.Drawing.Color.Red
        Me.lblTime.Location = New System.Drawing.Point(128, 32)
        Me.lblTime.Size = New System.Drawing.Size(36, 14)
        Me.lblTime.Text = "Time:"
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDate.ForeColor = System.Drawing.Color.Red
        Me.lblDate.Location = New System.Drawing.Point(4, 32)
        Me.lblDate.Size = New System.Drawing.Size(56, 14)
        Me.lblDate.Text = "Date:"
        '
        'cbxPhys
        '
        Me.cbxPhys.Enabled = False
        Me.cbxPhys.ListBoxHeight = 60
        Me.cbxPhys.Location = New System.Drawing.Point(50, 52)
        Me.cbxPhys.SelectedRow = 0
        Me.cbxPhys.Size = New System.Drawing.Size(186, 21)
        '
        'txtNotes
        '
        Me.txtNotes.BackColor = System.Drawing.Color.White
        Me.txtNotes.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtNotes.ForeColor = System.Drawing.Color.Black
        Me.txtNotes.Location = New System.Drawing.Point(52, 166)
        Me.txtNotes.Multiline = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(184, 42)
        Me.txtNotes.strHelpText = Nothing
        Me.txtNotes.Text = ""
        '
        'lblPhys
        '
        Me.lblPhys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhys.ForeColor = System.Drawing.Color.Red
        Me.lblPhys.Location = New System.Drawing.Point(4, 56)
        Me.lblPhys.Size = New System.Drawing.Size(56, 14)
        Me.lblPhys.Text = "Phys:"
        '
        'cbxDisp
        '
        Me.cbxDisp.ListBoxHeight = 60
        Me.cbxDisp.Location = New System.Drawing.Point(50, 76)
        Me.cbxDisp.SelectedRow = 1
        Me.cbxDisp.Size = New System.Drawing.Size(186, 21)
        '
        'lblDisp
        '
        Me.lblDisp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDisp.ForeColor = System.Drawing.Color.Red
        Me.lblDisp.Location = New System.Drawing.Point(4, 80)
        Me.lblDisp.Size = New System.Drawing.Size(56, 14)
        Me.lblDisp.Text = "Disp:"
        '
        'lblAssess
        '
        Me.lblAssess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAssess.ForeColor = System.Drawing.Color.Red
        Me.lblAssess.Location = New System.Drawing.Point(4, 128)
        Me.lblAssess.Size = New System.Drawing.Size(46, 14)
        Me.lblAssess.Text = "Assess:"
        '
        'cbxAssess
        '
        Me.cbxAssess.ListBoxHeight = 62
        Me.cbxAssess.Location = New System.Drawing.Point(50, 124)
        Me.cbxAssess.SelectedRow = 0
        Me.cbxAssess.Size = New System.Drawing.Size(186, 21)
        '
        'tabPage2
        '
        Me.tabPage2.BackColor = System.Drawing.Color.White
        Me.tabPage2.Controls.Add(Me.txtBedHoldDays)
        Me.tabPage2.Controls.Add(Me.lblBedHoldDays)
        Me.tabPage2.Controls.Add(Me.lblBedHoldReason)
        Me.tabPage2.Controls.Add(Me.txtBedHoldReason)
        Me.tabPage2.Controls.Add(Me.cboPrinter)
        Me.tabPage2.Controls.Add(Me.chkPrint)
        Me.tabPage2.Controls.Add(Me.lblPrint)
        Me.tabPage2.Controls.Add(Me.chkPhone)
        Me.tabPage2.Controls.Add(Me.lblPhone)
        Me.tabPage2.Location = New System.Drawing.Point(4, 4)
        Me.tabPage2.Size = New System.Drawing.Size(240, 211)
        Me.tabPage2.Text = "Page 2"
        '
        'txtBedHoldDays
        '
        Me.txtBedHoldDays.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtBedHoldDays.Location = New System.Drawing.Point(115, 33)
        Me.txtBedHoldDays.Size = New System.Drawing.Size(76, 22)
        Me.txtBedHoldDays.strHelpText = Nothing
        Me.txtBedHoldDays.Text = ""
        Me.txtBedHoldDays.Validation = "Int"
        Me.txtBedHoldDays.ValidationOptions = "0*999"
        Me.txtBedHoldDays.Visible = False
        '
        'lblBedHoldDays
        '
        Me.lblBedHoldDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBedHoldDays.Location = New System.Drawing.Point(4, 37)
        Me.lblBedHoldDays.Size = New System.Drawing.Size(88, 14)
        Me.lblBedHoldDays.Text = "Bed Hold Days:"
        Me.lblBedHoldDays.Visible = False
        '
        'lblBedHoldReason
        '
        Me.lblBedHoldReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBedHoldReason.Location = New System.Drawing.Point(4, 62)
        Me.lblBedHoldReason.Size = New System.Drawing.Size(108, 14)
        Me.lblBedHoldReason.Text = "Bed Hold Reason:"
        Me.lblBedHoldReason.Visible = False
        '
        'txtBedHoldReason
        '
        Me.txtBedHoldReason.BackColor = System.Drawing.Color.White
        Me.txtBedHoldReason.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtBedHoldReason.ForeColor = System.Drawing.Color.Black
        Me.txtBedHoldReason.Location = New System.Drawing.Point(48, 78)
        Me.txtBedHoldReason.Multiline = True
        Me.txtBedHoldReason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBedHoldReason.Size = New System.Drawing.Size(188, 48)
        Me.txtBedHoldReason.strHelpText = Nothing
        Me.txtBedHoldReason.Text = ""
        Me.txtBedHoldReason.Visible = False
        '
        'cboPrinter
        '
        Me.cboPrinter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cboPrinter.ListBoxHeight = 60
        Me.cboPrinter.Location = New System.Drawing.Point(72, 179)
        Me.cboPrinter.SelectedRow = -1
        Me.cboPrinter.Size = New System.Drawing.Size(164, 21)
        Me.cboPrinter.Visible = False
        '
        'chkPrint
        '
        Me.chkPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkPrint.Location = New System.Drawing.Point(48, 181)
        Me.chkPrint.Size = New System.Drawing.Size(16, 20)
        Me.chkPrint.Visible = False
        '
        'lblPrint
        '
        Me.lblPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrint.Location = New System.Drawing.Point(4, 183)
        Me.lblPrint.Size = New System.Drawing.Size(40, 14)
        Me.lblPrint.Text = "Print:"
        Me.lblPrint.Visible = False
        '
        'chkPhone
        '
        Me.chkPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkPhone.Location = New System.Drawing.Point(48, 157)
        Me.chkPhone.Size = New System.Drawing.Size(16, 20)
        Me.chkPhone.Visible = False
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhone.ForeColor = System.Drawing.Color.Red
        Me.lblPhone.Location = New System.Drawing.Point(4, 159)
        Me.lblPhone.Size = New System.Drawing.Size(44, 14)
        Me.lblPhone.Text = "Phone:"
        Me.lblPhone.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSave.Location = New System.Drawing.Point(184, 244)
        Me.btnSave.Size = New System.Drawing.Size(52, 20)
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(4, 244)
        Me.btnCancel.Size = New System.Drawing.Size(52, 20)
        Me.btnCancel.Text = "Cancel"
        '
        'frmDischarge
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Text = "Discharge Resident"

    End Sub

End Class
