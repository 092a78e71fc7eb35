Partial Class frmResidentDetails

    'Required by the Windows Form Designer
    'Do not modify it using the code editor. You can modify it using the Windows Form Designer.
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar

    Friend WithEvents lblDOB As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSysID As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFacilityID As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFacility As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblUnit As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInsurance As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblDOBValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSysIDValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFacilityIDValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFacilityValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblUnitValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInsuranceValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAdmission As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAdmissionValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhysician As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhysicianValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRenewal As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRenewalValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlResidentImage As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pbxResidentImage As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents btnViewImage As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pctImageSmall As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents tabControl As System.Windows.Forms.TabControl
    Friend WithEvents tabMain As System.Windows.Forms.TabPage
    Friend WithEvents tabAllergies As System.Windows.Forms.TabPage
    Friend WithEvents tabMedicalAlerts As System.Windows.Forms.TabPage
    Friend WithEvents lbxAlerts As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lbxAllergies As RENBEBEX.Classes.Controls.ListBoxExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.pnlResidentImage = New RENBEBEX.Classes.Controls.PanelExt
        Me.pbxResidentImage = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.tabControl = New System.Windows.Forms.TabControl
        Me.tabMain = New System.Windows.Forms.TabPage
        Me.lblDOB = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDOBValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSysID = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSysIDValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFacilityID = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFacilityIDValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhysician = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhysicianValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFacility = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFacilityValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblUnit = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblUnitValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAdmission = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAdmissionValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInsurance = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInsuranceValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRenewal = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRenewalValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.pctImageSmall = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.tabAllergies = New System.Windows.Forms.TabPage
        Me.lbxAllergies = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.tabMedicalAlerts = New System.Windows.Forms.TabPage
        Me.lbxAlerts = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnViewImage = New RENBEBEX.Classes.Controls.ButtonExt
        '
        'frmResidentDetails
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnViewImage)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.tabControl)
        Me.Controls.Add(Me.pnlResidentImage)
        Me.Text = "Resident Details"
        '
        'ResidentBar
        '
        Me.ResidentBar.DisableResidentInfo = True
        '
        'pnlResidentImage
        '
        Me.pnlResidentImage.Controls.Add(Me.pbxResidentImage)
        Me.pnlResidentImage.Location = New System.Drawing.Point(47, 30)
        Me.pnlResidentImage.Size = New System.Drawing.Size(152, 202)
        Me.pnlResidentImage.Visible = False
        '
        'pbxResidentImage
        '
        Me.pbxResidentImage.Location = New System.Drawing.Point(1, 1)
        Me.pbxResidentImage.Size = New System.Drawing.Size(150, 200)
        '
        'tabControl
        '
        Me.tabControl.Controls.Add(Me.tabMain)
        Me.tabControl.Controls.Add(Me.tabAllergies)
        Me.tabControl.Controls.Add(Me.tabMedicalAlerts)
        Me.tabControl.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tabControl.Location = New System.Drawing.Point(-4, -4)
        Me.tabControl.SelectedIndex = 0
        Me.tabControl.Size = New System.Drawing.Size(248, 240)
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.lblDOB)
        Me.tabMain.Controls.Add(Me.lblDOBValue)
        Me.tabMain.Controls.Add(Me.lblSysID)
        Me.tabMain.Controls.Add(Me.lblSysIDValue)
        Me.tabMain.Controls.Add(Me.lblFacilityID)
        Me.tabMain.Controls.Add(Me.lblFacilityIDValue)
        Me.tabMain.Controls.Add(Me.lblPhysician)
        Me.tabMain.Controls.Add(Me.lblPhysicianValue)
        Me.tabMain.Controls.Add(Me.lblFacility)
        Me.tabMain.Controls.Add(Me.lblFacilityValue)
        Me.tabMain.Controls.Add(Me.lblUnit)
        Me.tabMain.Controls.Add(Me.lblUnitValue)
        Me.tabMain.Controls.Add(Me.lblAdmission)
        Me.tabMain.Controls.Add(Me.lblAdmissionValue)
        Me.tabMain.Controls.Add(Me.lblInsurance)
        Me.tabMain.Controls.Add(Me.lblInsuranceValue)
        Me.tabMain.Controls.Add(Me.lblRenewal)
        Me.tabMain.Controls.Add(Me.lblRenewalValue)
        Me.tabMain.Controls.Add(Me.pctImageSmall)
        Me.tabMain.Location = New System.Drawing.Point(4, 4)
        Me.tabMain.Size = New System.Drawing.Size(240, 211)
        Me.tabMain.Text = "Main"
        '
        'lblDOB
        '
        Me.lblDOB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDOB.Location = New System.Drawing.Point(4, 32)
        Me.lblDOB.Size = New System.Drawing.Size(64, 16)
        Me.lblDOB.Text = "DOB:"
        '
        'lblDOBValue
        '
        Me.lblDOBValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDOBValue.ForeColor = System.Drawing.Color.Black
        Me.lblDOBValue.Location = New System.Drawing.Point(72, 32)
        Me.lblDOBValue.Size = New System.Drawing.Size(84, 16)
        Me.lblDOBValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.TruncateText
        '
        'lblSysID
        '
        Me.lblSysID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSysID.Location = New System.Drawing.Point(4, 52)
        Me.lblSysID.Size = New System.Drawing.Size(64, 16)
        Me.lblSysID.Text = "Sys ID:"
        '
        'lblSysIDValue
        '
        Me.lblSysIDValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSysIDValue.ForeColor = System.Drawing.Color.Black
        Me.lblSysIDValue.Location = New System.Drawing.Point(72, 52)
        Me.lblSysIDValue.Size = New System.Drawing.Size(84, 16)
        Me.lblSysIDValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.TruncateText
        '
        'lblFacilityID
        '
        Me.lblFacilityID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacilityID.Location = New System.Drawing.Point(4, 72)
        Me.lblFacilityID.Size = New System.Drawing.Size(64, 16)
        Me.lblFacilityID.Text = "Facility ID:"
        '
        'lblFacilityIDValue
        '
        Me.lblFacilityIDValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacilityIDValue.ForeColor = System.Drawing.Color.Black
        Me.lblFacilityIDValue.Location = New System.Drawing.Point(72, 72)
        Me.lblFacilityIDValue.Size = New System.Drawing.Size(84, 16)
        Me.lblFacilityIDValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.TruncateText
        '
        'lblPhysician
        '
        Me.lblPhysician.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysician.Location = New System.Drawing.Point(4, 92)
        Me.lblPhysician.Size = New System.Drawing.Size(64, 16)
        Me.lblPhysician.Text = "Physician:"
        '
        'lblPhysicianValue
        '
        Me.lblPhysicianValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysicianValue.ForeColor = System.Drawing.Color.Black
        Me.lblPhysicianValue.Location = New System.Drawing.Point(72, 92)
        Me.lblPhysicianValue.Size = New System.Drawing.Size(164, 16)
        Me.lblPhysicianValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.TruncateText
        '
        'lblFacility
        '
        Me.lblFacility.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacility.Location = New System.Drawing.Point(4, 112)
        Me.lblFacility.Size = New System.Drawing.Size(64, 16)
        Me.lblFacility.Text = "Facility:"
        '
        'lblFacilityValue
        '
        Me.lblFacilityValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacilityValue.ForeColor = System.Drawing.Color.Black
        Me.lblFacilityValue.Location = New System.Drawing.Point(72, 112)
        Me.lblFacilityValue.Size = New System.Drawing.Size(164, 16)
        Me.lblFacilityValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.TruncateText
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnit.Location = New System.Drawing.Point(4, 132)
        Me.lblUnit.Size = New System.Drawing.Size(64, 16)
        Me.lblUnit.Text = "Unit:"
        '
        'lblUnitValue
        '
        Me.lblUnitValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnitValue.ForeColor = System.Drawing.Color.Black
        Me.lblUnitValue.Location = New System.Drawing.Point(72, 132)
        Me.lblUnitValue.Size = New System.Drawing.Size(164, 16)
        Me.lblUnitValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.TruncateText
        '
        'lblAdmission
        '
        Me.lblAdmission.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAdmission.Location = New System.Drawing.Point(4, 152)
        Me.lblAdmission.Size = New System.Drawing.Size(64, 16)
        Me.lblAdmission.Text = "Admission:"
        '
        'lblAdmissionValue
        '
        Me.lblAdmissionValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAdmissionValue.ForeColor = System.Drawing.Color.Black
        Me.lblAdmissionValue.Location = New System.Drawing.Point(72, 152)
        Me.lblAdmissionValue.Size = New System.Drawing.Size(164, 16)
        Me.lblAdmissionValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.TruncateText
        '
        'lblInsurance
        '
        Me.lblInsurance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInsurance.Location = New System.Drawing.Point(4, 172)
        Me.lblInsurance.Size = New System.Drawing.Size(64, 16)
        Me.lblInsurance.Text = "Insurance:"
        '
        'lblInsuranceValue
        '
        Me.lblInsuranceValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInsuranceValue.ForeColor = System.Drawing.Color.Black
        Me.lblInsuranceValue.Location = New System.Drawing.Point(72, 172)
        Me.lblInsuranceValue.Size = New System.Drawing.Size(164, 16)
        Me.lblInsuranceValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.TruncateText
        '
        'lblRenewal
        '
        Me.lblRenewal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRenewal.Location = New System.Drawing.Point(4, 192)
        Me.lblRenewal.Size = New System.Drawing.Size(64, 16)
        Me.lblRenewal.Text = "Renewal:"
        '
        'lblRenewalValue
        '
        Me.lblRenewalValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRenewalValue.ForeColor = System.Drawing.Color.Black
        Me.lblRenewalValue.Location = New System.Drawing.Point(72, 192)
        Me.lblRenewalValue.Size = New System.Drawing.Size(164, 16)
        Me.lblRenewalValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.TruncateText
        '
        'pctImageSmall
        '
        Me.pctImageSmall.Location = New System.Drawing.Point(194, 32)
        Me.pctImageSmall.Size = New System.Drawing.Size(42, 56)
        '
        'tabAllergies
        '
        Me.tabAllergies.Controls.Add(Me.lbxAllergies)
        Me.tabAllergies.Location = New System.Drawing.Point(4, 4)
        Me.tabAllergies.Size = New System.Drawing.Size(240, 211)
        Me.tabAllergies.Text = "Allergies"
        '
        'lbxAllergies
        '
        Me.lbxAllergies.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxAllergies.Location = New System.Drawing.Point(4, 28)
        Me.lbxAllergies.Size = New System.Drawing.Size(232, 184)
        '
        'tabMedicalAlerts
        '
        Me.tabMedicalAlerts.Controls.Add(Me.lbxAlerts)
        Me.tabMedicalAlerts.Location = New System.Drawing.Point(4, 4)
        Me.tabMedicalAlerts.Size = New System.Drawing.Size(240, 211)
        Me.tabMedicalAlerts.Text = "Alerts"
        '
        'lbxAlerts
        '
        Me.lbxAlerts.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxAlerts.Location = New System.Drawing.Point(4, 28)
        Me.lbxAlerts.MinimumRowHeight = 15
        Me.lbxAlerts.Size = New System.Drawing.Size(232, 184)
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'btnViewImage
        '
        Me.btnViewImage.BackColor = System.Drawing.SystemColors.Control
        Me.btnViewImage.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnViewImage.Enabled = False
        Me.btnViewImage.Location = New System.Drawing.Point(146, 244)
        Me.btnViewImage.Size = New System.Drawing.Size(88, 20)
        Me.btnViewImage.Text = "Large Image"

    End Sub

End Class
