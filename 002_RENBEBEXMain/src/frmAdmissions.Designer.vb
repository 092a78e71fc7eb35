Partial Class frmAdmissions
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblStaffValue = New System.Windows.Forms.Label
        Me.lblStaff = New System.Windows.Forms.Label
        Me.lblFacility = New System.Windows.Forms.Label
        Me.lblPhysicianValue = New System.Windows.Forms.Label
        Me.lblUnitValue = New System.Windows.Forms.Label
        Me.lblFacilityValue = New System.Windows.Forms.Label
        Me.lblPhysician = New System.Windows.Forms.Label
        Me.lblUnit = New System.Windows.Forms.Label
        Me.lblDateValue = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lbxAdmissions = New RENBEBEX.Classes.Controls.ListBoxExt
        '
        'frmAdmissions
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.lbxAdmissions)
        Me.Text = "Admissions"
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblStaffValue)
        Me.pnlDetails.Controls.Add(Me.lblStaff)
        Me.pnlDetails.Controls.Add(Me.lblFacility)
        Me.pnlDetails.Controls.Add(Me.lblPhysicianValue)
        Me.pnlDetails.Controls.Add(Me.lblUnitValue)
        Me.pnlDetails.Controls.Add(Me.lblFacilityValue)
        Me.pnlDetails.Controls.Add(Me.lblPhysician)
        Me.pnlDetails.Controls.Add(Me.lblUnit)
        Me.pnlDetails.Controls.Add(Me.lblDateValue)
        Me.pnlDetails.Controls.Add(Me.lblDate)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 164)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 75)
        '
        'lblStaffValue
        '
        Me.lblStaffValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStaffValue.Location = New System.Drawing.Point(64, 58)
        Me.lblStaffValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblStaff
        '
        Me.lblStaff.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStaff.ForeColor = System.Drawing.Color.Gray
        Me.lblStaff.Location = New System.Drawing.Point(2, 58)
        Me.lblStaff.Size = New System.Drawing.Size(62, 14)
        Me.lblStaff.Text = "Staff:"
        '
        'lblFacility
        '
        Me.lblFacility.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacility.ForeColor = System.Drawing.Color.Gray
        Me.lblFacility.Location = New System.Drawing.Point(2, 16)
        Me.lblFacility.Size = New System.Drawing.Size(62, 14)
        Me.lblFacility.Text = "Facility:"
        '
        'lblPhysicianValue
        '
        Me.lblPhysicianValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysicianValue.Location = New System.Drawing.Point(64, 44)
        Me.lblPhysicianValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblUnitValue
        '
        Me.lblUnitValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnitValue.Location = New System.Drawing.Point(64, 30)
        Me.lblUnitValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblFacilityValue
        '
        Me.lblFacilityValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacilityValue.Location = New System.Drawing.Point(64, 16)
        Me.lblFacilityValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblPhysician
        '
        Me.lblPhysician.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysician.ForeColor = System.Drawing.Color.Gray
        Me.lblPhysician.Location = New System.Drawing.Point(2, 44)
        Me.lblPhysician.Size = New System.Drawing.Size(62, 14)
        Me.lblPhysician.Text = "Physician:"
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnit.ForeColor = System.Drawing.Color.Gray
        Me.lblUnit.Location = New System.Drawing.Point(2, 30)
        Me.lblUnit.Size = New System.Drawing.Size(62, 14)
        Me.lblUnit.Text = "Unit:"
        '
        'lblDateValue
        '
        Me.lblDateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDateValue.Location = New System.Drawing.Point(64, 2)
        Me.lblDateValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDate.ForeColor = System.Drawing.Color.Gray
        Me.lblDate.Location = New System.Drawing.Point(2, 2)
        Me.lblDate.Size = New System.Drawing.Size(62, 14)
        Me.lblDate.Text = "Date:"
        '
        'btnNext
        '
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'lbxAdmissions
        '
        Me.lbxAdmissions.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxAdmissions.Location = New System.Drawing.Point(4, 4)
        Me.lbxAdmissions.SelectedRow = -1
        Me.lbxAdmissions.Size = New System.Drawing.Size(232, 156)

    End Sub

    Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblStaff As System.Windows.Forms.Label
    Friend WithEvents lblFacility As System.Windows.Forms.Label
    Friend WithEvents lblPhysician As System.Windows.Forms.Label
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents lblDateValue As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblStaffValue As System.Windows.Forms.Label
    Friend WithEvents lblPhysicianValue As System.Windows.Forms.Label
    Friend WithEvents lblUnitValue As System.Windows.Forms.Label
    Friend WithEvents lblFacilityValue As System.Windows.Forms.Label
    Friend WithEvents lbxAdmissions As RENBEBEX.Classes.Controls.ListBoxExt

End Class
