Partial Public Class frmResidentClinicalMonitorList

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
	Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
	Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
	Friend WithEvents btnAdd As RENBEBEX.Classes.Controls.ButtonExt
	Friend WithEvents btnInactivate As RENBEBEX.Classes.Controls.ButtonExt
	Friend WithEvents lbxClinical As RENBEBEX.Classes.Controls.ListBoxExt
	Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
	Friend WithEvents lblGrayDateInactive As System.Windows.Forms.Label
	Friend WithEvents lblGrayDateInactiveValue As System.Windows.Forms.Label
	Friend WithEvents lblGrayDateActiveValue As System.Windows.Forms.Label
	Friend WithEvents lblGrayDateActive As System.Windows.Forms.Label
	Friend WithEvents lblGrayCommentsValue As System.Windows.Forms.Label
	Friend WithEvents lblGrayComments As System.Windows.Forms.Label
	Friend WithEvents rdoCurrent As System.Windows.Forms.RadioButton
	Friend WithEvents lblStatus As System.Windows.Forms.Label
	Friend WithEvents rdoTrend As System.Windows.Forms.RadioButton
	Friend WithEvents lblTrend As System.Windows.Forms.Label
	Friend WithEvents lblCurrent As System.Windows.Forms.Label
	Friend WithEvents rdoInactive As System.Windows.Forms.RadioButton
	Friend WithEvents lblInactive As System.Windows.Forms.Label
	Friend WithEvents cbxType As RENBEBEX.Classes.Controls.ComboBoxExt
	Friend WithEvents btnSearch As RENBEBEX.Classes.Controls.ButtonExt
	Friend WithEvents lblType As System.Windows.Forms.Label

	'NOTE: The following procedure is required by the Windows Form Designer
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
		Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
		Me.btnAdd = New RENBEBEX.Classes.Controls.ButtonExt
		Me.btnInactivate = New RENBEBEX.Classes.Controls.ButtonExt
		Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
		Me.rdoCurrent = New System.Windows.Forms.RadioButton
		Me.lbxClinical = New RENBEBEX.Classes.Controls.ListBoxExt
		Me.rdoTrend = New System.Windows.Forms.RadioButton
		Me.lblTrend = New System.Windows.Forms.Label
		Me.lblCurrent = New System.Windows.Forms.Label
		Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
		Me.lblGrayDateInactive = New System.Windows.Forms.Label
		Me.lblGrayCommentsValue = New System.Windows.Forms.Label
		Me.lblGrayDateInactiveValue = New System.Windows.Forms.Label
		Me.lblGrayComments = New System.Windows.Forms.Label
		Me.lblGrayDateActiveValue = New System.Windows.Forms.Label
		Me.lblGrayDateActive = New System.Windows.Forms.Label
		Me.lblStatus = New System.Windows.Forms.Label
		Me.rdoInactive = New System.Windows.Forms.RadioButton
		Me.lblInactive = New System.Windows.Forms.Label
		Me.cbxType = New RENBEBEX.Classes.Controls.ComboBoxExt
		Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
		Me.lblType = New System.Windows.Forms.Label
		'
		'btnNext
		'
		Me.btnNext.BackColor = System.Drawing.SystemColors.Control
		Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
		Me.btnNext.Location = New System.Drawing.Point(184, 244)
		Me.btnNext.Size = New System.Drawing.Size(52, 20)
		Me.btnNext.Text = "Next"
		'
		'btnBack
		'
		Me.btnBack.BackColor = System.Drawing.SystemColors.Control
		Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
		Me.btnBack.Location = New System.Drawing.Point(4, 244)
		Me.btnBack.Size = New System.Drawing.Size(52, 20)
		Me.btnBack.Text = "Back"
		'
		'btnAdd
		'
		Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
		Me.btnAdd.BackColorDisabled = System.Drawing.SystemColors.Control
		Me.btnAdd.Location = New System.Drawing.Point(60, 244)
		Me.btnAdd.Size = New System.Drawing.Size(44, 20)
		Me.btnAdd.Text = "Add"
		'
		'btnInactivate
		'
		Me.btnInactivate.BackColor = System.Drawing.SystemColors.Control
		Me.btnInactivate.BackColorDisabled = System.Drawing.SystemColors.Control
		Me.btnInactivate.Location = New System.Drawing.Point(108, 244)
		Me.btnInactivate.Size = New System.Drawing.Size(72, 20)
		Me.btnInactivate.Text = "Inactivate"
		'
		'rdoCurrent
		'
		Me.rdoCurrent.Checked = True
		Me.rdoCurrent.Location = New System.Drawing.Point(54, 28)
		Me.rdoCurrent.Size = New System.Drawing.Size(16, 16)
		'
		'lbxClinical
		'
		Me.lbxClinical.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
		Me.lbxClinical.Location = New System.Drawing.Point(4, 72)
		Me.lbxClinical.Size = New System.Drawing.Size(232, 102)
		'
		'rdoTrend
		'
		Me.rdoTrend.Location = New System.Drawing.Point(117, 28)
		Me.rdoTrend.Size = New System.Drawing.Size(16, 16)
		'
		'lblTrend
		'
		Me.lblTrend.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
		Me.lblTrend.ForeColor = System.Drawing.Color.Gray
		Me.lblTrend.Location = New System.Drawing.Point(136, 28)
		Me.lblTrend.Size = New System.Drawing.Size(36, 16)
		Me.lblTrend.Text = "Trend"
		'
		'lblCurrent
		'
		Me.lblCurrent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
		Me.lblCurrent.ForeColor = System.Drawing.Color.Gray
		Me.lblCurrent.Location = New System.Drawing.Point(72, 28)
		Me.lblCurrent.Size = New System.Drawing.Size(44, 16)
		Me.lblCurrent.Text = "Current"
		'
		'pnlDetails
		'
		Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
		Me.pnlDetails.Controls.Add(Me.lblGrayDateInactive)
		Me.pnlDetails.Controls.Add(Me.lblGrayCommentsValue)
		Me.pnlDetails.Controls.Add(Me.lblGrayDateInactiveValue)
		Me.pnlDetails.Controls.Add(Me.lblGrayComments)
		Me.pnlDetails.Controls.Add(Me.lblGrayDateActiveValue)
		Me.pnlDetails.Controls.Add(Me.lblGrayDateActive)
		Me.pnlDetails.Location = New System.Drawing.Point(4, 176)
		Me.pnlDetails.Size = New System.Drawing.Size(232, 64)
		'
		'lblGrayDateInactive
		'
		Me.lblGrayDateInactive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblGrayDateInactive.ForeColor = System.Drawing.Color.Gray
		Me.lblGrayDateInactive.Location = New System.Drawing.Point(4, 20)
		Me.lblGrayDateInactive.Size = New System.Drawing.Size(78, 14)
		Me.lblGrayDateInactive.Text = "Inactivated:"
		'
		'lblGrayCommentsValue
		'
		Me.lblGrayCommentsValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblGrayCommentsValue.Location = New System.Drawing.Point(84, 36)
		Me.lblGrayCommentsValue.Size = New System.Drawing.Size(144, 26)
		'
		'lblGrayDateInactiveValue
		'
		Me.lblGrayDateInactiveValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblGrayDateInactiveValue.Location = New System.Drawing.Point(84, 20)
		Me.lblGrayDateInactiveValue.Size = New System.Drawing.Size(144, 14)
		'
		'lblGrayComments
		'
		Me.lblGrayComments.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblGrayComments.ForeColor = System.Drawing.Color.Gray
		Me.lblGrayComments.Location = New System.Drawing.Point(4, 36)
		Me.lblGrayComments.Size = New System.Drawing.Size(78, 26)
		Me.lblGrayComments.Text = "Comments:"
		'
		'lblGrayDateActiveValue
		'
		Me.lblGrayDateActiveValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblGrayDateActiveValue.Location = New System.Drawing.Point(84, 4)
		Me.lblGrayDateActiveValue.Size = New System.Drawing.Size(144, 14)
		'
		'lblGrayDateActive
		'
		Me.lblGrayDateActive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblGrayDateActive.ForeColor = System.Drawing.Color.Gray
		Me.lblGrayDateActive.Location = New System.Drawing.Point(4, 4)
		Me.lblGrayDateActive.Size = New System.Drawing.Size(78, 14)
		Me.lblGrayDateActive.Text = "Identified:"
		'
		'lblStatus
		'
		Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lblStatus.ForeColor = System.Drawing.Color.Gray
		Me.lblStatus.Location = New System.Drawing.Point(4, 28)
		Me.lblStatus.Size = New System.Drawing.Size(48, 16)
		Me.lblStatus.Text = "Status:"
		'
		'rdoInactive
		'
		Me.rdoInactive.Location = New System.Drawing.Point(173, 28)
		Me.rdoInactive.Size = New System.Drawing.Size(16, 16)
		'
		'lblInactive
		'
		Me.lblInactive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
		Me.lblInactive.ForeColor = System.Drawing.Color.Gray
		Me.lblInactive.Location = New System.Drawing.Point(192, 28)
		Me.lblInactive.Size = New System.Drawing.Size(44, 16)
		Me.lblInactive.Text = "Inactive"
		'
		'cbxType
		'
		Me.cbxType.ListBoxHeight = 152
		Me.cbxType.Location = New System.Drawing.Point(44, 48)
		Me.cbxType.SelectedRow = 0
		Me.cbxType.Size = New System.Drawing.Size(120, 20)
		'
		'btnSearch
		'
		Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
		Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
		Me.btnSearch.Location = New System.Drawing.Point(172, 48)
		Me.btnSearch.Size = New System.Drawing.Size(64, 20)
		Me.btnSearch.Text = "Search"
		'
		'lblType
		'
		Me.lblType.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lblType.ForeColor = System.Drawing.Color.Gray
		Me.lblType.Location = New System.Drawing.Point(4, 50)
		Me.lblType.Size = New System.Drawing.Size(40, 16)
		Me.lblType.Text = "Type:"
		'
		'frmResidentClinicalMonitorList
		'
		Me.ClientSize = New System.Drawing.Size(240, 267)
		Me.Controls.Add(Me.lblType)
		Me.Controls.Add(Me.btnSearch)
		Me.Controls.Add(Me.cbxType)
		Me.Controls.Add(Me.rdoInactive)
		Me.Controls.Add(Me.lblInactive)
		Me.Controls.Add(Me.lblStatus)
		Me.Controls.Add(Me.pnlDetails)
		Me.Controls.Add(Me.lbxClinical)
		Me.Controls.Add(Me.rdoTrend)
		Me.Controls.Add(Me.lblTrend)
		Me.Controls.Add(Me.lblCurrent)
		Me.Controls.Add(Me.rdoCurrent)
		Me.Controls.Add(Me.ResidentBar)
		Me.Controls.Add(Me.btnInactivate)
		Me.Controls.Add(Me.btnAdd)
		Me.Controls.Add(Me.btnNext)
		Me.Controls.Add(Me.btnBack)
		Me.Text = "Monitoring"

	End Sub

End Class
