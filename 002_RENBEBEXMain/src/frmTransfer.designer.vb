Partial Class frmTransfer
    Inherits RENBEBEX.Classes.Controls.FormExt

    Friend WithEvents cbxBed As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents cbxRoom As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents cbxType As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents txtReason As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtExpReturn As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblExpReturn As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxFacility As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblFacility As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents chkPhone As System.Windows.Forms.CheckBox
    Friend WithEvents lblPhone As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnSwap As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblResidentValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblResident As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblURBValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblURB As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMessage As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblReason As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxUnit As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblUnit As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtTimeValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtDateValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblTime As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDate As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxPhys As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblPhys As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents lblBed As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRoom As RENBEBEX.Classes.Controls.LabelExt

    'Overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblReason = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxUnit = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblUnit = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtTimeValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtDateValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblTime = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDate = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxPhys = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.txtReason = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblPhys = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnSave = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.lblBed = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRoom = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxBed = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxRoom = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblType = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtExpReturn = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblExpReturn = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxFacility = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblFacility = New RENBEBEX.Classes.Controls.LabelExt
        Me.chkPhone = New System.Windows.Forms.CheckBox
        Me.lblPhone = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnSwap = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblResidentValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblResident = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblURBValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblURB = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMessage = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.SuspendLayout()
        '
        'lblReason
        '
        Me.lblReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblReason.ForeColor = System.Drawing.Color.Red
        Me.lblReason.Location = New System.Drawing.Point(4, 199)
        Me.lblReason.Name = "lblReason"
        Me.lblReason.Size = New System.Drawing.Size(48, 14)
        Me.lblReason.TabIndex = 17
        Me.lblReason.Text = "Reason:"
        '
        'cbxUnit
        '
        Me.cbxUnit.Enabled = False
        Me.cbxUnit.ListBoxHeight = 60
        Me.cbxUnit.Location = New System.Drawing.Point(52, 100)
        Me.cbxUnit.Name = "cbxUnit"
        Me.cbxUnit.SelectedRow = 0
        Me.cbxUnit.Size = New System.Drawing.Size(184, 21)
        Me.cbxUnit.TabIndex = 18
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnit.ForeColor = System.Drawing.Color.Red
        Me.lblUnit.Location = New System.Drawing.Point(4, 104)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(56, 14)
        Me.lblUnit.TabIndex = 19
        Me.lblUnit.Text = "Unit:"
        '
        'txtTimeValue
        '
        Me.txtTimeValue.Location = New System.Drawing.Point(164, 52)
        Me.txtTimeValue.Name = "txtTimeValue"
        Me.txtTimeValue.Size = New System.Drawing.Size(72, 21)
        Me.txtTimeValue.TabIndex = 20
        Me.txtTimeValue.Validation = "Time"
        '
        'txtDateValue
        '
        Me.txtDateValue.Location = New System.Drawing.Point(52, 52)
        Me.txtDateValue.Name = "txtDateValue"
        Me.txtDateValue.Size = New System.Drawing.Size(72, 21)
        Me.txtDateValue.TabIndex = 21
        Me.txtDateValue.Validation = "Date"
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTime.ForeColor = System.Drawing.Color.Red
        Me.lblTime.Location = New System.Drawing.Point(128, 56)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(36, 14)
        Me.lblTime.TabIndex = 22
        Me.lblTime.Text = "Time:"
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDate.ForeColor = System.Drawing.Color.Red
        Me.lblDate.Location = New System.Drawing.Point(4, 56)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(56, 14)
        Me.lblDate.TabIndex = 23
        Me.lblDate.Text = "Date:"
        '
        'cbxPhys
        '
        Me.cbxPhys.ListBoxHeight = 60
        Me.cbxPhys.Location = New System.Drawing.Point(52, 76)
        Me.cbxPhys.Name = "cbxPhys"
        Me.cbxPhys.SelectedRow = 0
        Me.cbxPhys.Size = New System.Drawing.Size(184, 21)
        Me.cbxPhys.TabIndex = 24
        '
        'txtReason
        '
        Me.txtReason.BackColor = System.Drawing.Color.White
        Me.txtReason.ForeColor = System.Drawing.Color.Black
        Me.txtReason.Location = New System.Drawing.Point(52, 197)
        Me.txtReason.Multiline = True
        Me.txtReason.Name = "txtReason"
        Me.txtReason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReason.Size = New System.Drawing.Size(184, 42)
        Me.txtReason.TabIndex = 25
        '
        'lblPhys
        '
        Me.lblPhys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhys.ForeColor = System.Drawing.Color.Red
        Me.lblPhys.Location = New System.Drawing.Point(4, 80)
        Me.lblPhys.Name = "lblPhys"
        Me.lblPhys.Size = New System.Drawing.Size(56, 14)
        Me.lblPhys.TabIndex = 26
        Me.lblPhys.Text = "Phys:"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSave.Location = New System.Drawing.Point(184, 243)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(52, 20)
        Me.btnSave.TabIndex = 27
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(4, 243)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 20)
        Me.btnCancel.TabIndex = 28
        Me.btnCancel.Text = "Cancel"
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Location = New System.Drawing.Point(4, 3)
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 29
        '
        'lblBed
        '
        Me.lblBed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBed.ForeColor = System.Drawing.Color.Red
        Me.lblBed.Location = New System.Drawing.Point(140, 128)
        Me.lblBed.Name = "lblBed"
        Me.lblBed.Size = New System.Drawing.Size(36, 14)
        Me.lblBed.TabIndex = 30
        Me.lblBed.Text = "Bed:"
        '
        'lblRoom
        '
        Me.lblRoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRoom.ForeColor = System.Drawing.Color.Red
        Me.lblRoom.Location = New System.Drawing.Point(4, 128)
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.Size = New System.Drawing.Size(56, 14)
        Me.lblRoom.TabIndex = 16
        Me.lblRoom.Text = "Room:"
        '
        'cbxBed
        '
        Me.cbxBed.Enabled = False
        Me.cbxBed.ListBoxHeight = 60
        Me.cbxBed.Location = New System.Drawing.Point(172, 124)
        Me.cbxBed.Name = "cbxBed"
        Me.cbxBed.SelectedRow = 0
        Me.cbxBed.Size = New System.Drawing.Size(64, 21)
        Me.cbxBed.TabIndex = 15
        '
        'cbxRoom
        '
        Me.cbxRoom.Enabled = False
        Me.cbxRoom.ListBoxHeight = 60
        Me.cbxRoom.Location = New System.Drawing.Point(52, 124)
        Me.cbxRoom.Name = "cbxRoom"
        Me.cbxRoom.SelectedRow = 0
        Me.cbxRoom.Size = New System.Drawing.Size(84, 21)
        Me.cbxRoom.TabIndex = 14
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblType.ForeColor = System.Drawing.Color.Red
        Me.lblType.Location = New System.Drawing.Point(4, 32)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(56, 14)
        Me.lblType.TabIndex = 13
        Me.lblType.Text = "Type:"
        '
        'txtExpReturn
        '
        Me.txtExpReturn.Location = New System.Drawing.Point(164, 172)
        Me.txtExpReturn.Name = "txtExpReturn"
        Me.txtExpReturn.Size = New System.Drawing.Size(72, 21)
        Me.txtExpReturn.TabIndex = 10
        Me.txtExpReturn.Validation = "Date"
        '
        'lblExpReturn
        '
        Me.lblExpReturn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblExpReturn.ForeColor = System.Drawing.Color.Red
        Me.lblExpReturn.Location = New System.Drawing.Point(87, 176)
        Me.lblExpReturn.Name = "lblExpReturn"
        Me.lblExpReturn.Size = New System.Drawing.Size(72, 14)
        Me.lblExpReturn.TabIndex = 11
        Me.lblExpReturn.Text = "Exp. Return:"
        Me.lblExpReturn.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'cbxFacility
        '
        Me.cbxFacility.Enabled = False
        Me.cbxFacility.ListBoxHeight = 60
        Me.cbxFacility.Location = New System.Drawing.Point(52, 149)
        Me.cbxFacility.Name = "cbxFacility"
        Me.cbxFacility.SelectedRow = 0
        Me.cbxFacility.Size = New System.Drawing.Size(184, 21)
        Me.cbxFacility.TabIndex = 8
        Me.cbxFacility.Visible = False
        '
        'lblFacility
        '
        Me.lblFacility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacility.ForeColor = System.Drawing.Color.Red
        Me.lblFacility.Location = New System.Drawing.Point(4, 153)
        Me.lblFacility.Name = "lblFacility"
        Me.lblFacility.Size = New System.Drawing.Size(56, 14)
        Me.lblFacility.TabIndex = 9
        Me.lblFacility.Text = "Facility:"
        Me.lblFacility.Visible = False
        '
        'chkPhone
        '
        Me.chkPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkPhone.Location = New System.Drawing.Point(152, 244)
        Me.chkPhone.Name = "chkPhone"
        Me.chkPhone.Size = New System.Drawing.Size(16, 20)
        Me.chkPhone.TabIndex = 6
        Me.chkPhone.Visible = False
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhone.ForeColor = System.Drawing.Color.Red
        Me.lblPhone.Location = New System.Drawing.Point(100, 246)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(44, 14)
        Me.lblPhone.TabIndex = 7
        Me.lblPhone.Text = "Phone:"
        Me.lblPhone.Visible = False
        '
        'btnSwap
        '
        Me.btnSwap.BackColor = System.Drawing.SystemColors.Control
        Me.btnSwap.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSwap.Location = New System.Drawing.Point(4, 172)
        Me.btnSwap.Name = "btnSwap"
        Me.btnSwap.Size = New System.Drawing.Size(52, 20)
        Me.btnSwap.TabIndex = 5
        Me.btnSwap.Text = "Search"
        Me.btnSwap.Visible = False
        '
        'lblResidentValue
        '
        Me.lblResidentValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblResidentValue.ForeColor = System.Drawing.Color.Black
        Me.lblResidentValue.Location = New System.Drawing.Point(60, 151)
        Me.lblResidentValue.Name = "lblResidentValue"
        Me.lblResidentValue.Size = New System.Drawing.Size(176, 16)
        Me.lblResidentValue.TabIndex = 3
        Me.lblResidentValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Clip
        Me.lblResidentValue.Visible = False
        '
        'lblResident
        '
        Me.lblResident.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblResident.ForeColor = System.Drawing.Color.Red
        Me.lblResident.Location = New System.Drawing.Point(4, 151)
        Me.lblResident.Name = "lblResident"
        Me.lblResident.Size = New System.Drawing.Size(56, 16)
        Me.lblResident.TabIndex = 4
        Me.lblResident.Text = "Resident:"
        Me.lblResident.Visible = False
        '
        'lblURBValue
        '
        Me.lblURBValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblURBValue.ForeColor = System.Drawing.Color.Black
        Me.lblURBValue.Location = New System.Drawing.Point(128, 176)
        Me.lblURBValue.Name = "lblURBValue"
        Me.lblURBValue.Size = New System.Drawing.Size(108, 16)
        Me.lblURBValue.TabIndex = 1
        Me.lblURBValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Clip
        Me.lblURBValue.Visible = False
        '
        'lblURB
        '
        Me.lblURB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblURB.ForeColor = System.Drawing.Color.Red
        Me.lblURB.Location = New System.Drawing.Point(60, 176)
        Me.lblURB.Name = "lblURB"
        Me.lblURB.Size = New System.Drawing.Size(60, 16)
        Me.lblURB.TabIndex = 2
        Me.lblURB.Text = "UnitRmBd:"
        Me.lblURB.Visible = False
        '
        'lblMessage
        '
        Me.lblMessage.BorderColor = System.Drawing.Color.White
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.ForeColor = System.Drawing.Color.Red
        Me.lblMessage.Location = New System.Drawing.Point(140, 148)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(92, 48)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap
        Me.lblMessage.Visible = False
        '
        'cbxType
        '
        Me.cbxType.ListBoxHeight = 60
        Me.cbxType.Location = New System.Drawing.Point(52, 28)
        Me.cbxType.Name = "cbxType"
        Me.cbxType.SelectedRow = 0
        Me.cbxType.Size = New System.Drawing.Size(184, 21)
        Me.cbxType.TabIndex = 0
        '
        'frmTransfer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(232, 267)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.lblURBValue)
        Me.Controls.Add(Me.lblURB)
        Me.Controls.Add(Me.lblResidentValue)
        Me.Controls.Add(Me.lblResident)
        Me.Controls.Add(Me.btnSwap)
        Me.Controls.Add(Me.chkPhone)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.cbxFacility)
        Me.Controls.Add(Me.lblFacility)
        Me.Controls.Add(Me.txtExpReturn)
        Me.Controls.Add(Me.lblExpReturn)
        Me.Controls.Add(Me.cbxType)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.cbxRoom)
        Me.Controls.Add(Me.cbxBed)
        Me.Controls.Add(Me.lblRoom)
        Me.Controls.Add(Me.lblReason)
        Me.Controls.Add(Me.cbxUnit)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.txtTimeValue)
        Me.Controls.Add(Me.txtDateValue)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.cbxPhys)
        Me.Controls.Add(Me.txtReason)
        Me.Controls.Add(Me.lblPhys)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.lblBed)
        Me.Name = "frmTransfer"
        Me.Text = "Transfer Resident"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
