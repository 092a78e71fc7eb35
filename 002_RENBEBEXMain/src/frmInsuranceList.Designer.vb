Partial Public Class frmInsuranceList

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlDetails As Classes.Controls.PanelExt
    Friend WithEvents btnNext As Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As Classes.Controls.ResidentBar
    Friend WithEvents btnBack As Classes.Controls.ButtonExt
    Friend WithEvents rdoActive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents lblAll As System.Windows.Forms.Label
    Friend WithEvents lblActive As System.Windows.Forms.Label
    Friend WithEvents lblPriority As System.Windows.Forms.Label
    Friend WithEvents lblGrayPlanValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayGroupNameValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayGroupNbValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayPlan As System.Windows.Forms.Label
    Friend WithEvents lblGrayGroupName As System.Windows.Forms.Label
    Friend WithEvents lblGrayInsuredIDValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayGroupNb As System.Windows.Forms.Label
    Friend WithEvents lblGrayInsuredID As System.Windows.Forms.Label
    Friend WithEvents lbxInsurance As RENBEBEX.Classes.Controls.ListBoxExt
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbxInsurance = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblGrayPlanValue = New System.Windows.Forms.Label
        Me.lblGrayGroupNameValue = New System.Windows.Forms.Label
        Me.lblGrayGroupNbValue = New System.Windows.Forms.Label
        Me.lblGrayPlan = New System.Windows.Forms.Label
        Me.lblGrayGroupName = New System.Windows.Forms.Label
        Me.lblGrayInsuredIDValue = New System.Windows.Forms.Label
        Me.lblGrayGroupNb = New System.Windows.Forms.Label
        Me.lblGrayInsuredID = New System.Windows.Forms.Label
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.rdoActive = New System.Windows.Forms.RadioButton
        Me.rdoAll = New System.Windows.Forms.RadioButton
        Me.lblAll = New System.Windows.Forms.Label
        Me.lblActive = New System.Windows.Forms.Label
        Me.lblPriority = New System.Windows.Forms.Label
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.rdoActive)
        Me.Controls.Add(Me.rdoAll)
        Me.Controls.Add(Me.lblAll)
        Me.Controls.Add(Me.lblActive)
        Me.Controls.Add(Me.lblPriority)
        Me.Controls.Add(Me.lbxInsurance)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnBack)
        Me.Text = "Insurance"
        '
        'lbxInsurance
        '
        Me.lbxInsurance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxInsurance.Location = New System.Drawing.Point(4, 52)
        Me.lbxInsurance.SelectedRow = -1
        Me.lbxInsurance.Size = New System.Drawing.Size(232, 124)
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblGrayPlanValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayGroupNameValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayGroupNbValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayPlan)
        Me.pnlDetails.Controls.Add(Me.lblGrayGroupName)
        Me.pnlDetails.Controls.Add(Me.lblGrayInsuredIDValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayGroupNb)
        Me.pnlDetails.Controls.Add(Me.lblGrayInsuredID)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 180)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 60)
        '
        'lblGrayPlanValue
        '
        Me.lblGrayPlanValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayPlanValue.Location = New System.Drawing.Point(70, 44)
        Me.lblGrayPlanValue.Size = New System.Drawing.Size(160, 14)
        '
        'lblGrayGroupNameValue
        '
        Me.lblGrayGroupNameValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayGroupNameValue.Location = New System.Drawing.Point(70, 30)
        Me.lblGrayGroupNameValue.Size = New System.Drawing.Size(160, 14)
        '
        'lblGrayGroupNbValue
        '
        Me.lblGrayGroupNbValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayGroupNbValue.Location = New System.Drawing.Point(70, 16)
        Me.lblGrayGroupNbValue.Size = New System.Drawing.Size(160, 14)
        '
        'lblGrayPlan
        '
        Me.lblGrayPlan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayPlan.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayPlan.Location = New System.Drawing.Point(2, 44)
        Me.lblGrayPlan.Size = New System.Drawing.Size(70, 14)
        Me.lblGrayPlan.Text = "Plan:"
        '
        'lblGrayGroupName
        '
        Me.lblGrayGroupName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayGroupName.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayGroupName.Location = New System.Drawing.Point(2, 30)
        Me.lblGrayGroupName.Size = New System.Drawing.Size(70, 14)
        Me.lblGrayGroupName.Text = "Group:"
        '
        'lblGrayInsuredIDValue
        '
        Me.lblGrayInsuredIDValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayInsuredIDValue.Location = New System.Drawing.Point(70, 2)
        Me.lblGrayInsuredIDValue.Size = New System.Drawing.Size(160, 14)
        '
        'lblGrayGroupNb
        '
        Me.lblGrayGroupNb.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayGroupNb.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayGroupNb.Location = New System.Drawing.Point(2, 16)
        Me.lblGrayGroupNb.Size = New System.Drawing.Size(70, 14)
        Me.lblGrayGroupNb.Text = "Group #:"
        '
        'lblGrayInsuredID
        '
        Me.lblGrayInsuredID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayInsuredID.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayInsuredID.Location = New System.Drawing.Point(2, 2)
        Me.lblGrayInsuredID.Size = New System.Drawing.Size(70, 14)
        Me.lblGrayInsuredID.Text = "Insured ID:"
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Text = "Next"
        '
        'ResidentBar
        '
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'rdoActive
        '
        Me.rdoActive.Checked = True
        Me.rdoActive.Location = New System.Drawing.Point(86, 28)
        Me.rdoActive.Size = New System.Drawing.Size(16, 20)
        '
        'rdoAll
        '
        Me.rdoAll.Location = New System.Drawing.Point(164, 28)
        Me.rdoAll.Size = New System.Drawing.Size(16, 20)
        '
        'lblAll
        '
        Me.lblAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAll.ForeColor = System.Drawing.Color.Gray
        Me.lblAll.Location = New System.Drawing.Point(184, 32)
        Me.lblAll.Size = New System.Drawing.Size(32, 16)
        Me.lblAll.Text = "All"
        '
        'lblActive
        '
        Me.lblActive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblActive.ForeColor = System.Drawing.Color.Gray
        Me.lblActive.Location = New System.Drawing.Point(106, 32)
        Me.lblActive.Size = New System.Drawing.Size(48, 16)
        Me.lblActive.Text = "Active"
        '
        'lblPriority
        '
        Me.lblPriority.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPriority.ForeColor = System.Drawing.Color.Gray
        Me.lblPriority.Location = New System.Drawing.Point(4, 32)
        Me.lblPriority.Size = New System.Drawing.Size(68, 16)
        Me.lblPriority.Text = "Insurance:"
    End Sub 'InitializeComponent

End Class
