Option Strict On
Option Explicit On

Partial Class frmResidentSearch
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnClear As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents txtFirst As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblFirst As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtLast As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblLast As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtSysID As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblSysID As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnAdvanced As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents cbxUnit As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents cbxFacility As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents cbxStatus As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents txtFacID As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtRoom As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtAdm As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtDOB As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblDOB As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStatus As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblUnit As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRoom As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFacID As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFac As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lbxResident As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblAdm As RENBEBEX.Classes.Controls.LabelExt

    'NOTE: The following procedure is required by the Windows Form Designer
    Private Sub InitializeComponent()
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnClear = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.txtFirst = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblFirst = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtLast = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblLast = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtSysID = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblSysID = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnAdvanced = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxUnit = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxFacility = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxStatus = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.txtFacID = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtRoom = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtAdm = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtDOB = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblDOB = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStatus = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAdm = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblUnit = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRoom = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFac = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFacID = New RENBEBEX.Classes.Controls.LabelExt
        Me.lbxResident = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.SuspendLayout()
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.TabIndex = 16
        Me.btnBack.Text = "Back"
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.TabIndex = 17
        Me.btnNext.Text = "Next"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnClear.Location = New System.Drawing.Point(180, 28)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(56, 22)
        Me.btnClear.TabIndex = 10
        Me.btnClear.Text = "Clear"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSearch.Enabled = False
        Me.btnSearch.Location = New System.Drawing.Point(180, 4)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(56, 22)
        Me.btnSearch.TabIndex = 11
        Me.btnSearch.Text = "Search"
        '
        'txtFirst
        '
        Me.txtFirst.Location = New System.Drawing.Point(40, 28)
        Me.txtFirst.Name = "txtFirst"
        Me.txtFirst.Size = New System.Drawing.Size(136, 21)
        Me.txtFirst.TabIndex = 12
        '
        'lblFirst
        '
        Me.lblFirst.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFirst.Location = New System.Drawing.Point(4, 32)
        Me.lblFirst.Name = "lblFirst"
        Me.lblFirst.Size = New System.Drawing.Size(40, 16)
        Me.lblFirst.TabIndex = 13
        Me.lblFirst.Text = "First:"
        '
        'txtLast
        '
        Me.txtLast.Location = New System.Drawing.Point(40, 4)
        Me.txtLast.Name = "txtLast"
        Me.txtLast.Size = New System.Drawing.Size(136, 21)
        Me.txtLast.TabIndex = 14
        '
        'lblLast
        '
        Me.lblLast.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLast.Location = New System.Drawing.Point(4, 8)
        Me.lblLast.Name = "lblLast"
        Me.lblLast.Size = New System.Drawing.Size(40, 16)
        Me.lblLast.TabIndex = 15
        Me.lblLast.Text = "Last:"
        '
        'txtSysID
        '
        Me.txtSysID.Location = New System.Drawing.Point(40, 52)
        Me.txtSysID.Name = "txtSysID"
        Me.txtSysID.Size = New System.Drawing.Size(124, 21)
        Me.txtSysID.TabIndex = 8
        Me.txtSysID.Validation = "Int"
        '
        'lblSysID
        '
        Me.lblSysID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSysID.Location = New System.Drawing.Point(4, 56)
        Me.lblSysID.Name = "lblSysID"
        Me.lblSysID.Size = New System.Drawing.Size(44, 16)
        Me.lblSysID.TabIndex = 9
        Me.lblSysID.Text = "SysID:"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdvanced.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnAdvanced.Location = New System.Drawing.Point(168, 52)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(68, 22)
        Me.btnAdvanced.TabIndex = 7
        Me.btnAdvanced.Text = "Advanced"
        '
        'cbxUnit
        '
        Me.cbxUnit.ListBoxHeight = 60
        Me.cbxUnit.Location = New System.Drawing.Point(40, 100)
        Me.cbxUnit.Name = "cbxUnit"
        Me.cbxUnit.SelectedRow = 0
        Me.cbxUnit.Size = New System.Drawing.Size(84, 21)
        Me.cbxUnit.TabIndex = 6
        Me.cbxUnit.TextColumnPointer = 1
        Me.cbxUnit.Visible = False
        '
        'cbxFacility
        '
        Me.cbxFacility.ListBoxHeight = 60
        Me.cbxFacility.Location = New System.Drawing.Point(160, 76)
        Me.cbxFacility.Name = "cbxFacility"
        Me.cbxFacility.SelectedRow = 0
        Me.cbxFacility.Size = New System.Drawing.Size(76, 21)
        Me.cbxFacility.TabIndex = 5
        Me.cbxFacility.TextColumnPointer = 1
        Me.cbxFacility.Visible = False
        '
        'cbxStatus
        '
        Me.cbxStatus.ComboBoxOverflowStyle = RENBEBEX.Classes.Controls.ComboBoxOverflowStyle.Ellipsis
        Me.cbxStatus.ListBoxHeight = 60
        Me.cbxStatus.ListBoxVPlacement = RENBEBEX.Classes.Controls.ComboBoxListVPlacement.Above
        Me.cbxStatus.Location = New System.Drawing.Point(40, 148)
        Me.cbxStatus.Name = "cbxStatus"
        Me.cbxStatus.SelectedRow = 3
        Me.cbxStatus.Size = New System.Drawing.Size(84, 21)
        Me.cbxStatus.TabIndex = 4
        Me.cbxStatus.Visible = False
        '
        'txtFacID
        '
        Me.txtFacID.Location = New System.Drawing.Point(40, 76)
        Me.txtFacID.Name = "txtFacID"
        Me.txtFacID.Size = New System.Drawing.Size(84, 21)
        Me.txtFacID.TabIndex = 3
        Me.txtFacID.Visible = False
        '
        'txtRoom
        '
        Me.txtRoom.Location = New System.Drawing.Point(160, 100)
        Me.txtRoom.MaxLength = 50
        Me.txtRoom.Name = "txtRoom"
        Me.txtRoom.Size = New System.Drawing.Size(76, 21)
        Me.txtRoom.TabIndex = 2
        Me.txtRoom.Visible = False
        '
        'txtAdm
        '
        Me.txtAdm.Location = New System.Drawing.Point(40, 124)
        Me.txtAdm.Name = "txtAdm"
        Me.txtAdm.Size = New System.Drawing.Size(84, 21)
        Me.txtAdm.TabIndex = 1
        Me.txtAdm.Validation = "Date"
        Me.txtAdm.Visible = False
        '
        'txtDOB
        '
        Me.txtDOB.Location = New System.Drawing.Point(160, 124)
        Me.txtDOB.Name = "txtDOB"
        Me.txtDOB.Size = New System.Drawing.Size(76, 21)
        Me.txtDOB.TabIndex = 0
        Me.txtDOB.Validation = "Date"
        Me.txtDOB.Visible = False
        '
        'lblDOB
        '
        Me.lblDOB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDOB.Location = New System.Drawing.Point(125, 128)
        Me.lblDOB.Name = "lblDOB"
        Me.lblDOB.Size = New System.Drawing.Size(33, 16)
        Me.lblDOB.TabIndex = 24
        Me.lblDOB.Text = "DOB:"
        Me.lblDOB.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        Me.lblDOB.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(3, 152)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(45, 16)
        Me.lblStatus.TabIndex = 18
        Me.lblStatus.Text = "Status:"
        Me.lblStatus.Visible = False
        '
        'lblAdm
        '
        Me.lblAdm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAdm.Location = New System.Drawing.Point(4, 128)
        Me.lblAdm.Name = "lblAdm"
        Me.lblAdm.Size = New System.Drawing.Size(36, 16)
        Me.lblAdm.TabIndex = 21
        Me.lblAdm.Text = "Adm:"
        Me.lblAdm.Visible = False
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnit.Location = New System.Drawing.Point(4, 104)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(32, 16)
        Me.lblUnit.TabIndex = 20
        Me.lblUnit.Text = "Unit:"
        Me.lblUnit.Visible = False
        '
        'lblRoom
        '
        Me.lblRoom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRoom.Location = New System.Drawing.Point(117, 104)
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.Size = New System.Drawing.Size(41, 16)
        Me.lblRoom.TabIndex = 22
        Me.lblRoom.Text = "Room:"
        Me.lblRoom.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        Me.lblRoom.Visible = False
        '
        'lblFac
        '
        Me.lblFac.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFac.Location = New System.Drawing.Point(130, 80)
        Me.lblFac.Name = "lblFac"
        Me.lblFac.Size = New System.Drawing.Size(28, 16)
        Me.lblFac.TabIndex = 23
        Me.lblFac.Text = "Fac:"
        Me.lblFac.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        Me.lblFac.Visible = False
        '
        'lblFacID
        '
        Me.lblFacID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacID.Location = New System.Drawing.Point(4, 80)
        Me.lblFacID.Name = "lblFacID"
        Me.lblFacID.Size = New System.Drawing.Size(44, 16)
        Me.lblFacID.TabIndex = 19
        Me.lblFacID.Text = "FacID:"
        Me.lblFacID.Visible = False
        '
        'lbxResident
        '
        Me.lbxResident.Location = New System.Drawing.Point(4, 76)
        Me.lbxResident.Name = "lbxResident"
        Me.lbxResident.Size = New System.Drawing.Size(232, 164)
        Me.lbxResident.TabIndex = 25
        '
        'frmResidentSearch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.txtDOB)
        Me.Controls.Add(Me.txtAdm)
        Me.Controls.Add(Me.txtRoom)
        Me.Controls.Add(Me.txtFacID)
        Me.Controls.Add(Me.cbxStatus)
        Me.Controls.Add(Me.cbxFacility)
        Me.Controls.Add(Me.cbxUnit)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.txtSysID)
        Me.Controls.Add(Me.lblSysID)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtFirst)
        Me.Controls.Add(Me.lblFirst)
        Me.Controls.Add(Me.txtLast)
        Me.Controls.Add(Me.lblLast)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblFacID)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.lblAdm)
        Me.Controls.Add(Me.lblRoom)
        Me.Controls.Add(Me.lblFac)
        Me.Controls.Add(Me.lblDOB)
        Me.Controls.Add(Me.lbxResident)
        Me.Name = "frmResidentSearch"
        Me.Text = "Resident Search"
        Me.ResumeLayout(False)

    End Sub

End Class
