Partial Class frmResidentDiagnosisList
    Inherits RENBEBEX.Classes.Controls.FormExt

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents rdoActiveDx As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAllDx As System.Windows.Forms.RadioButton
    Friend WithEvents lblAllDx As System.Windows.Forms.Label
    Friend WithEvents lblActiveDx As System.Windows.Forms.Label
    Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblGrayDateActive As System.Windows.Forms.Label
    Friend WithEvents lblGrayCommentsValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayDateInactiveValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayComments As System.Windows.Forms.Label
    Friend WithEvents lblGrayDateActiveValue As System.Windows.Forms.Label
    Friend WithEvents btnAdd As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblGrayDateInactive As System.Windows.Forms.Label
    Friend WithEvents lbxDiagnosis As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents btnInactivate As RENBEBEX.Classes.Controls.ButtonExt

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoActiveDx = New System.Windows.Forms.RadioButton
        Me.rdoAllDx = New System.Windows.Forms.RadioButton
        Me.lblAllDx = New System.Windows.Forms.Label
        Me.lblActiveDx = New System.Windows.Forms.Label
        Me.lbxDiagnosis = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblGrayDateInactive = New System.Windows.Forms.Label
        Me.lblGrayCommentsValue = New System.Windows.Forms.Label
        Me.lblGrayDateInactiveValue = New System.Windows.Forms.Label
        Me.lblGrayComments = New System.Windows.Forms.Label
        Me.lblGrayDateActiveValue = New System.Windows.Forms.Label
        Me.lblGrayDateActive = New System.Windows.Forms.Label
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnInactivate = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        '
        'frmResidentDiagnosisList
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lbxDiagnosis)
        Me.Controls.Add(Me.rdoActiveDx)
        Me.Controls.Add(Me.rdoAllDx)
        Me.Controls.Add(Me.lblAllDx)
        Me.Controls.Add(Me.lblActiveDx)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnInactivate)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.pnlDetails)
        Me.Text = "Diagnosis"
        '
        'rdoActiveDx
        '
        Me.rdoActiveDx.Checked = True
        Me.rdoActiveDx.Location = New System.Drawing.Point(64, 28)
        Me.rdoActiveDx.Size = New System.Drawing.Size(16, 20)
        '
        'rdoAllDx
        '
        Me.rdoAllDx.Location = New System.Drawing.Point(140, 28)
        Me.rdoAllDx.Size = New System.Drawing.Size(16, 20)
        '
        'lblAllDx
        '
        Me.lblAllDx.ForeColor = System.Drawing.Color.Gray
        Me.lblAllDx.Location = New System.Drawing.Point(160, 32)
        Me.lblAllDx.Size = New System.Drawing.Size(32, 16)
        Me.lblAllDx.Text = "All"
        '
        'lblActiveDx
        '
        Me.lblActiveDx.ForeColor = System.Drawing.Color.Gray
        Me.lblActiveDx.Location = New System.Drawing.Point(84, 32)
        Me.lblActiveDx.Size = New System.Drawing.Size(48, 16)
        Me.lblActiveDx.Text = "Active"
        '
        'lbxDiagnosis
        '
        Me.lbxDiagnosis.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxDiagnosis.Location = New System.Drawing.Point(4, 52)
        Me.lbxDiagnosis.Size = New System.Drawing.Size(232, 120)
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
        Me.lblGrayDateInactive.Location = New System.Drawing.Point(2, 16)
        Me.lblGrayDateInactive.Size = New System.Drawing.Size(84, 14)
        Me.lblGrayDateInactive.Text = "Date Inactive:"
        '
        'lblGrayCommentsValue
        '
        Me.lblGrayCommentsValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayCommentsValue.Location = New System.Drawing.Point(86, 30)
        Me.lblGrayCommentsValue.Size = New System.Drawing.Size(144, 28)
        '
        'lblGrayDateInactiveValue
        '
        Me.lblGrayDateInactiveValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayDateInactiveValue.Location = New System.Drawing.Point(86, 16)
        Me.lblGrayDateInactiveValue.Size = New System.Drawing.Size(144, 14)
        '
        'lblGrayComments
        '
        Me.lblGrayComments.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayComments.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayComments.Location = New System.Drawing.Point(2, 30)
        Me.lblGrayComments.Size = New System.Drawing.Size(84, 14)
        Me.lblGrayComments.Text = "Comments:"
        '
        'lblGrayDateActiveValue
        '
        Me.lblGrayDateActiveValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayDateActiveValue.Location = New System.Drawing.Point(86, 2)
        Me.lblGrayDateActiveValue.Size = New System.Drawing.Size(144, 14)
        '
        'lblGrayDateActive
        '
        Me.lblGrayDateActive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayDateActive.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayDateActive.Location = New System.Drawing.Point(2, 2)
        Me.lblGrayDateActive.Size = New System.Drawing.Size(84, 14)
        Me.lblGrayDateActive.Text = "Date Active:"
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
        Me.btnBack.Size = New System.Drawing.Size(44, 20)
        Me.btnBack.Text = "Back"
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnAdd.Location = New System.Drawing.Point(56, 244)
        Me.btnAdd.Size = New System.Drawing.Size(40, 20)
        Me.btnAdd.Text = "Add"
        '
        'btnInactivate
        '
        Me.btnInactivate.BackColor = System.Drawing.SystemColors.Control
        Me.btnInactivate.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnInactivate.Location = New System.Drawing.Point(104, 244)
        Me.btnInactivate.Size = New System.Drawing.Size(72, 20)
        Me.btnInactivate.Text = "Inactivate"
    End Sub

End Class
