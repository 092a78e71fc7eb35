Partial Class frmRoomDetail
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblRoomValue As System.Windows.Forms.Label
    Friend WithEvents lblUnitValue As System.Windows.Forms.Label
    Friend WithEvents lblUnitLabel As System.Windows.Forms.Label
    Friend WithEvents lblFacilityValue As System.Windows.Forms.Label
    Friend WithEvents lblFacilityLabel As System.Windows.Forms.Label
    Friend WithEvents lblMaleValue As System.Windows.Forms.Label
    Friend WithEvents lblMaleLabel As System.Windows.Forms.Label
    Friend WithEvents lblFemaleValue As System.Windows.Forms.Label
    Friend WithEvents lblFemaleLabel As System.Windows.Forms.Label
    Friend WithEvents lblUnoccupiedValue As System.Windows.Forms.Label
    Friend WithEvents lblUnoccupiedLabel As System.Windows.Forms.Label
    Friend WithEvents lblRoomLabel As System.Windows.Forms.Label
    Friend WithEvents lbxBedInfo As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents lblGrayGenderValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayGender As System.Windows.Forms.Label
    Friend WithEvents lblGrayTypeValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayType As System.Windows.Forms.Label
    Friend WithEvents lblGrayAgeValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayAge As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.lblRoomValue = New System.Windows.Forms.Label()
        Me.lblRoomLabel = New System.Windows.Forms.Label()
        Me.lblUnitValue = New System.Windows.Forms.Label()
        Me.lblUnitLabel = New System.Windows.Forms.Label()
        Me.lblFacilityValue = New System.Windows.Forms.Label()
        Me.lblFacilityLabel = New System.Windows.Forms.Label()
        Me.lblMaleValue = New System.Windows.Forms.Label()
        Me.lblMaleLabel = New System.Windows.Forms.Label()
        Me.lblFemaleValue = New System.Windows.Forms.Label()
        Me.lblFemaleLabel = New System.Windows.Forms.Label()
        Me.lblUnoccupiedValue = New System.Windows.Forms.Label()
        Me.lblUnoccupiedLabel = New System.Windows.Forms.Label()
        Me.lbxBedInfo = New RENBEBEX.Classes.Controls.ListBoxExt()
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt()
        Me.lblGrayAgeValue = New System.Windows.Forms.Label()
        Me.lblGrayAge = New System.Windows.Forms.Label()
        Me.lblGrayGenderValue = New System.Windows.Forms.Label()
        Me.lblGrayTypeValue = New System.Windows.Forms.Label()
        Me.lblGrayGender = New System.Windows.Forms.Label()
        Me.lblGrayType = New System.Windows.Forms.Label()
        '
        'frmRoomDetail
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.lbxBedInfo)
        Me.Controls.Add(Me.lblUnoccupiedValue)
        Me.Controls.Add(Me.lblUnoccupiedLabel)
        Me.Controls.Add(Me.lblFemaleValue)
        Me.Controls.Add(Me.lblFemaleLabel)
        Me.Controls.Add(Me.lblMaleValue)
        Me.Controls.Add(Me.lblMaleLabel)
        Me.Controls.Add(Me.lblFacilityValue)
        Me.Controls.Add(Me.lblFacilityLabel)
        Me.Controls.Add(Me.lblUnitValue)
        Me.Controls.Add(Me.lblUnitLabel)
        Me.Controls.Add(Me.lblRoomValue)
        Me.Controls.Add(Me.lblRoomLabel)
        Me.Controls.Add(Me.btnBack)
        Me.Text = "Room Detail"

        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'lblRoomValue
        '
        Me.lblRoomValue.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblRoomValue.ForeColor = System.Drawing.Color.Black
        Me.lblRoomValue.Location = New System.Drawing.Point(56, 2)
        Me.lblRoomValue.Size = New System.Drawing.Size(176, 18)
        '
        'lblRoomLabel
        '
        Me.lblRoomLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblRoomLabel.ForeColor = System.Drawing.Color.Gray
        Me.lblRoomLabel.Location = New System.Drawing.Point(4, 2)
        Me.lblRoomLabel.Size = New System.Drawing.Size(46, 18)
        Me.lblRoomLabel.Text = "Room:"
        '
        'lblUnitValue
        '
        Me.lblUnitValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnitValue.ForeColor = System.Drawing.Color.Black
        Me.lblUnitValue.Location = New System.Drawing.Point(56, 22)
        Me.lblUnitValue.Size = New System.Drawing.Size(176, 16)
        '
        'lblUnitLabel
        '
        Me.lblUnitLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnitLabel.ForeColor = System.Drawing.Color.Gray
        Me.lblUnitLabel.Location = New System.Drawing.Point(4, 22)
        Me.lblUnitLabel.Size = New System.Drawing.Size(46, 16)
        Me.lblUnitLabel.Text = "Unit:"
        '
        'lblFacilityValue
        '
        Me.lblFacilityValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacilityValue.ForeColor = System.Drawing.Color.Black
        Me.lblFacilityValue.Location = New System.Drawing.Point(56, 40)
        Me.lblFacilityValue.Size = New System.Drawing.Size(176, 16)
        '
        'lblFacilityLabel
        '
        Me.lblFacilityLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacilityLabel.ForeColor = System.Drawing.Color.Gray
        Me.lblFacilityLabel.Location = New System.Drawing.Point(4, 40)
        Me.lblFacilityLabel.Size = New System.Drawing.Size(53, 16)
        Me.lblFacilityLabel.Text = "Facility:"
        '
        'lblMaleValue
        '
        Me.lblMaleValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMaleValue.ForeColor = System.Drawing.Color.Black
        Me.lblMaleValue.Location = New System.Drawing.Point(44, 58)
        Me.lblMaleValue.Size = New System.Drawing.Size(16, 16)
        '
        'lblMaleLabel
        '
        Me.lblMaleLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMaleLabel.ForeColor = System.Drawing.Color.Gray
        Me.lblMaleLabel.Location = New System.Drawing.Point(4, 58)
        Me.lblMaleLabel.Size = New System.Drawing.Size(37, 16)
        Me.lblMaleLabel.Text = "Men:"
        '
        'lblFemaleValue
        '
        Me.lblFemaleValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFemaleValue.ForeColor = System.Drawing.Color.Black
        Me.lblFemaleValue.Location = New System.Drawing.Point(128, 58)
        Me.lblFemaleValue.Size = New System.Drawing.Size(16, 16)
        '
        'lblFemaleLabel
        '
        Me.lblFemaleLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFemaleLabel.ForeColor = System.Drawing.Color.Gray
        Me.lblFemaleLabel.Location = New System.Drawing.Point(71, 58)
        Me.lblFemaleLabel.Size = New System.Drawing.Size(59, 16)
        Me.lblFemaleLabel.Text = "Women:"
        '
        'lblUnoccupiedValue
        '
        Me.lblUnoccupiedValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnoccupiedValue.ForeColor = System.Drawing.Color.Black
        Me.lblUnoccupiedValue.Location = New System.Drawing.Point(216, 58)
        Me.lblUnoccupiedValue.Size = New System.Drawing.Size(16, 16)
        '
        'lblUnoccupiedLabel
        '
        Me.lblUnoccupiedLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnoccupiedLabel.ForeColor = System.Drawing.Color.Gray
        Me.lblUnoccupiedLabel.Location = New System.Drawing.Point(160, 58)
        Me.lblUnoccupiedLabel.Size = New System.Drawing.Size(59, 16)
        Me.lblUnoccupiedLabel.Text = "Empty:"
        '
        'lbxBedInfo
        '
        Me.lbxBedInfo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxBedInfo.Location = New System.Drawing.Point(4, 80)
        Me.lbxBedInfo.SelectedRow = -1
        Me.lbxBedInfo.Size = New System.Drawing.Size(232, 128)
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblGrayAgeValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayAge)
        Me.pnlDetails.Controls.Add(Me.lblGrayGenderValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayTypeValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayGender)
        Me.pnlDetails.Controls.Add(Me.lblGrayType)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 210)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 31)
        '
        'lblGrayAgeValue
        '
        Me.lblGrayAgeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayAgeValue.Location = New System.Drawing.Point(140, 16)
        Me.lblGrayAgeValue.Size = New System.Drawing.Size(28, 14)
        '
        'lblGrayAge
        '
        Me.lblGrayAge.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayAge.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayAge.Location = New System.Drawing.Point(105, 16)
        Me.lblGrayAge.Size = New System.Drawing.Size(35, 14)
        Me.lblGrayAge.Text = "Age:"
        '
        'lblGrayGenderValue
        '
        Me.lblGrayGenderValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayGenderValue.Location = New System.Drawing.Point(66, 16)
        Me.lblGrayGenderValue.Size = New System.Drawing.Size(28, 14)
        '
        'lblGrayTypeValue
        '
        Me.lblGrayTypeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayTypeValue.Location = New System.Drawing.Point(66, 2)
        Me.lblGrayTypeValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblGrayGender
        '
        Me.lblGrayGender.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayGender.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayGender.Location = New System.Drawing.Point(2, 16)
        Me.lblGrayGender.Size = New System.Drawing.Size(64, 14)
        Me.lblGrayGender.Text = "Gender:"
        '
        'lblGrayType
        '
        Me.lblGrayType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayType.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayType.Location = New System.Drawing.Point(2, 2)
        Me.lblGrayType.Size = New System.Drawing.Size(64, 14)
        Me.lblGrayType.Text = "Type:"

    End Sub

End Class
