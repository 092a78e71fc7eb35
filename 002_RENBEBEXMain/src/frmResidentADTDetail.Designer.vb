Partial Class frmResidentADTDetail
    Inherits RENBEBEX.Classes.Controls.FormExt

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblRoomValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblActionValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRoom As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFacility As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDate As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAction As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblBedValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhysValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblUnitValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFacilityValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDateValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblNotes As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtNotesValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents lblUnit As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblBed As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblPhys As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRequestValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRequest As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEntryDateValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEntryDateLabel As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblADTFromValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblADTFromLabel As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblADTToValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblADTToLabel As RENBEBEX.Classes.Controls.LabelExt
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblBedValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRoomValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhysValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblUnitValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFacilityValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDateValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblActionValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblNotes = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRoom = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFacility = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDate = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAction = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtNotesValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.lblUnit = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblBed = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhys = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRequestValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRequest = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblEntryDateValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblEntryDateLabel = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblADTFromValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblADTFromLabel = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblADTToValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblADTToLabel = New RENBEBEX.Classes.Controls.LabelExt
        '
        'frmResidentADTDetail
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lblADTToValue)
        Me.Controls.Add(Me.lblADTToLabel)
        Me.Controls.Add(Me.lblADTFromValue)
        Me.Controls.Add(Me.lblADTFromLabel)
        Me.Controls.Add(Me.lblEntryDateValue)
        Me.Controls.Add(Me.lblEntryDateLabel)
        Me.Controls.Add(Me.lblPhys)
        Me.Controls.Add(Me.lblBed)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.txtNotesValue)
        Me.Controls.Add(Me.lblBedValue)
        Me.Controls.Add(Me.lblRoomValue)
        Me.Controls.Add(Me.lblPhysValue)
        Me.Controls.Add(Me.lblRequestValue)
        Me.Controls.Add(Me.lblUnitValue)
        Me.Controls.Add(Me.lblFacilityValue)
        Me.Controls.Add(Me.lblDateValue)
        Me.Controls.Add(Me.lblActionValue)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.lblRequest)
        Me.Controls.Add(Me.lblRoom)
        Me.Controls.Add(Me.lblFacility)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblAction)
        Me.Text = "ADT Detail"
        '
        'lblBedValue
        '
        Me.lblBedValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBedValue.ForeColor = System.Drawing.Color.Black
        Me.lblBedValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipsis
        Me.lblBedValue.Location = New System.Drawing.Point(190, 147)
        Me.lblBedValue.Size = New System.Drawing.Size(46, 16)
        '
        'lblRoomValue
        '
        Me.lblRoomValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRoomValue.ForeColor = System.Drawing.Color.Black
        Me.lblRoomValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipsis
        Me.lblRoomValue.Location = New System.Drawing.Point(76, 147)
        Me.lblRoomValue.Size = New System.Drawing.Size(68, 16)
        '
        'lblPhysValue
        '
        Me.lblPhysValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysValue.ForeColor = System.Drawing.Color.Black
        Me.lblPhysValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipsis
        Me.lblPhysValue.Location = New System.Drawing.Point(76, 205)
        Me.lblPhysValue.Size = New System.Drawing.Size(164, 16)
        '
        'lblUnitValue
        '
        Me.lblUnitValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnitValue.ForeColor = System.Drawing.Color.Black
        Me.lblUnitValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipsis
        Me.lblUnitValue.Location = New System.Drawing.Point(76, 128)
        Me.lblUnitValue.Size = New System.Drawing.Size(160, 16)
        '
        'lblFacilityValue
        '
        Me.lblFacilityValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacilityValue.ForeColor = System.Drawing.Color.Black
        Me.lblFacilityValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipsis
        Me.lblFacilityValue.Location = New System.Drawing.Point(76, 106)
        Me.lblFacilityValue.Size = New System.Drawing.Size(160, 16)
        '
        'lblDateValue
        '
        Me.lblDateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDateValue.ForeColor = System.Drawing.Color.Black
        Me.lblDateValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipsis
        Me.lblDateValue.Location = New System.Drawing.Point(76, 28)
        Me.lblDateValue.Size = New System.Drawing.Size(160, 16)
        '
        'lblActionValue
        '
        Me.lblActionValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblActionValue.ForeColor = System.Drawing.Color.Black
        Me.lblActionValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipsis
        Me.lblActionValue.Location = New System.Drawing.Point(76, 48)
        Me.lblActionValue.Size = New System.Drawing.Size(160, 16)
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'lblNotes
        '
        Me.lblNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNotes.Location = New System.Drawing.Point(4, 225)
        Me.lblNotes.Size = New System.Drawing.Size(56, 16)
        Me.lblNotes.Text = "Notes:"
        '
        'lblRoom
        '
        Me.lblRoom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRoom.Location = New System.Drawing.Point(4, 147)
        Me.lblRoom.Size = New System.Drawing.Size(56, 16)
        Me.lblRoom.Text = "Room:"
        '
        'lblFacility
        '
        Me.lblFacility.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacility.Location = New System.Drawing.Point(4, 106)
        Me.lblFacility.Size = New System.Drawing.Size(68, 16)
        Me.lblFacility.Text = "Facility:"
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDate.Location = New System.Drawing.Point(4, 28)
        Me.lblDate.Size = New System.Drawing.Size(56, 16)
        Me.lblDate.Text = "ADT Date:"
        '
        'lblAction
        '
        Me.lblAction.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAction.Location = New System.Drawing.Point(4, 48)
        Me.lblAction.Size = New System.Drawing.Size(56, 16)
        Me.lblAction.Text = "Action:"
        '
        'txtNotesValue
        '
        Me.txtNotesValue.BackColor = System.Drawing.Color.White
        Me.txtNotesValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtNotesValue.ForeColor = System.Drawing.Color.Black
        Me.txtNotesValue.Location = New System.Drawing.Point(72, 225)
        Me.txtNotesValue.Multiline = True
        Me.txtNotesValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotesValue.Size = New System.Drawing.Size(160, 36)
        Me.txtNotesValue.strHelpText = Nothing
        Me.txtNotesValue.SuppressAutoSIP = True
        Me.txtNotesValue.Text = ""
        '
        'ResidentBar
        '
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnit.Location = New System.Drawing.Point(4, 128)
        Me.lblUnit.Size = New System.Drawing.Size(52, 16)
        Me.lblUnit.Text = "Unit:"
        '
        'lblBed
        '
        Me.lblBed.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBed.Location = New System.Drawing.Point(154, 147)
        Me.lblBed.Size = New System.Drawing.Size(32, 16)
        Me.lblBed.Text = "Bed:"
        '
        'lblPhys
        '
        Me.lblPhys.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhys.Location = New System.Drawing.Point(4, 205)
        Me.lblPhys.Size = New System.Drawing.Size(52, 16)
        Me.lblPhys.Text = "Phys:"
        '
        'lblRequestValue
        '
        Me.lblRequestValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRequestValue.ForeColor = System.Drawing.Color.Black
        Me.lblRequestValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipsis
        Me.lblRequestValue.Location = New System.Drawing.Point(76, 166)
        Me.lblRequestValue.Size = New System.Drawing.Size(160, 16)
        '
        'lblRequest
        '
        Me.lblRequest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRequest.Location = New System.Drawing.Point(4, 166)
        Me.lblRequest.Size = New System.Drawing.Size(64, 16)
        Me.lblRequest.Text = "Entry By:"
        '
        'lblEntryDateValue
        '
        Me.lblEntryDateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEntryDateValue.ForeColor = System.Drawing.Color.Black
        Me.lblEntryDateValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipsis
        Me.lblEntryDateValue.Location = New System.Drawing.Point(74, 186)
        Me.lblEntryDateValue.Size = New System.Drawing.Size(162, 16)
        '
        'lblEntryDateLabel
        '
        Me.lblEntryDateLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEntryDateLabel.Location = New System.Drawing.Point(2, 186)
        Me.lblEntryDateLabel.Size = New System.Drawing.Size(64, 16)
        Me.lblEntryDateLabel.Text = "Entry Date:"
        '
        'lblADTFromValue
        '
        Me.lblADTFromValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblADTFromValue.ForeColor = System.Drawing.Color.Black
        Me.lblADTFromValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipsis
        Me.lblADTFromValue.Location = New System.Drawing.Point(76, 67)
        Me.lblADTFromValue.Size = New System.Drawing.Size(160, 16)
        '
        'lblADTFromLabel
        '
        Me.lblADTFromLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblADTFromLabel.Location = New System.Drawing.Point(4, 67)
        Me.lblADTFromLabel.Size = New System.Drawing.Size(68, 16)
        Me.lblADTFromLabel.Text = "From:"
        '
        'lblADTToValue
        '
        Me.lblADTToValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblADTToValue.ForeColor = System.Drawing.Color.Black
        Me.lblADTToValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordEllipsis
        Me.lblADTToValue.Location = New System.Drawing.Point(76, 88)
        Me.lblADTToValue.Size = New System.Drawing.Size(160, 16)
        '
        'lblADTToLabel
        '
        Me.lblADTToLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblADTToLabel.Location = New System.Drawing.Point(4, 88)
        Me.lblADTToLabel.Size = New System.Drawing.Size(68, 16)
        Me.lblADTToLabel.Text = "To:"

    End Sub

End Class
