Partial Class frmEmployerList
    Inherits Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlDetails As Classes.Controls.PanelExt
    Friend WithEvents btnNext As Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As Classes.Controls.ResidentBar
    Friend WithEvents btnBack As Classes.Controls.ButtonExt
    Friend WithEvents lblGrayEndDate As System.Windows.Forms.Label
    Friend WithEvents lblGrayStartDate As System.Windows.Forms.Label
    Friend WithEvents lblGrayJobTitle As System.Windows.Forms.Label
    Friend WithEvents lblGrayStatus As System.Windows.Forms.Label
    Friend WithEvents lblGrayEndDateValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayStartDateValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayJobTitleValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayStatusValue As System.Windows.Forms.Label
    Friend WithEvents lbxEmployer As Classes.Controls.ListBoxExt

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbxEmployer = New Classes.Controls.ListBoxExt
        Me.pnlDetails = New Classes.Controls.PanelExt
        Me.lblGrayEndDateValue = New System.Windows.Forms.Label
        Me.lblGrayStartDateValue = New System.Windows.Forms.Label
        Me.lblGrayJobTitleValue = New System.Windows.Forms.Label
        Me.lblGrayEndDate = New System.Windows.Forms.Label
        Me.lblGrayStartDate = New System.Windows.Forms.Label
        Me.lblGrayStatusValue = New System.Windows.Forms.Label
        Me.lblGrayJobTitle = New System.Windows.Forms.Label
        Me.lblGrayStatus = New System.Windows.Forms.Label
        Me.btnNext = New Classes.Controls.ButtonExt
        Me.ResidentBar = New Classes.Controls.ResidentBar
        Me.btnBack = New Classes.Controls.ButtonExt
        '
        'frmEmployerList
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lbxEmployer)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnBack)
        Me.Text = "Employer"
        '
        'lbxEmployer
        '
        Me.lbxEmployer.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxEmployer.Location = New System.Drawing.Point(4, 28)
        Me.lbxEmployer.SelectedRow = -1
        Me.lbxEmployer.Size = New System.Drawing.Size(232, 148)
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblGrayEndDateValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayStartDateValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayJobTitleValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayEndDate)
        Me.pnlDetails.Controls.Add(Me.lblGrayStartDate)
        Me.pnlDetails.Controls.Add(Me.lblGrayStatusValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayJobTitle)
        Me.pnlDetails.Controls.Add(Me.lblGrayStatus)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 180)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 60)
        '
        'lblGrayEndDateValue
        '
        Me.lblGrayEndDateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayEndDateValue.Location = New System.Drawing.Point(66, 44)
        Me.lblGrayEndDateValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblGrayStartDateValue
        '
        Me.lblGrayStartDateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayStartDateValue.Location = New System.Drawing.Point(66, 30)
        Me.lblGrayStartDateValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblGrayJobTitleValue
        '
        Me.lblGrayJobTitleValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayJobTitleValue.Location = New System.Drawing.Point(66, 16)
        Me.lblGrayJobTitleValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblGrayEndDate
        '
        Me.lblGrayEndDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayEndDate.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayEndDate.Location = New System.Drawing.Point(2, 44)
        Me.lblGrayEndDate.Size = New System.Drawing.Size(64, 14)
        Me.lblGrayEndDate.Text = "End Date:"
        '
        'lblGrayStartDate
        '
        Me.lblGrayStartDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayStartDate.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayStartDate.Location = New System.Drawing.Point(2, 30)
        Me.lblGrayStartDate.Size = New System.Drawing.Size(64, 14)
        Me.lblGrayStartDate.Text = "StartDate:"
        '
        'lblGrayStatusValue
        '
        Me.lblGrayStatusValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayStatusValue.Location = New System.Drawing.Point(66, 2)
        Me.lblGrayStatusValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblGrayJobTitle
        '
        Me.lblGrayJobTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayJobTitle.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayJobTitle.Location = New System.Drawing.Point(2, 16)
        Me.lblGrayJobTitle.Size = New System.Drawing.Size(64, 14)
        Me.lblGrayJobTitle.Text = "Job Title:"
        '
        'lblGrayStatus
        '
        Me.lblGrayStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayStatus.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayStatus.Location = New System.Drawing.Point(2, 2)
        Me.lblGrayStatus.Size = New System.Drawing.Size(64, 14)
        Me.lblGrayStatus.Text = "Status:"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"

    End Sub

End Class
