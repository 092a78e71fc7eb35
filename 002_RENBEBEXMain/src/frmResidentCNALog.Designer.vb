Partial Class frmResidentCNALog

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Friend WithEvents cbxFacility As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents cbxUnit As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblUnit As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFac As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents chkAllDays As System.Windows.Forms.CheckBox
    Friend WithEvents lblAllDays As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnLOA As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents cbxDocType As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblDocType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblQuestion As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxQuestion As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents cbxShift As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblShift As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxAssign As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblAssign As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnAdvanced As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lbxResident As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents txtSummary As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents btnResDetails As RENBEBEX.Classes.Controls.ButtonExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbxResident = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.cbxShift = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblShift = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxAssign = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblAssign = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnAdvanced = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.txtSummary = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnResDetails = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxFacility = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxUnit = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblUnit = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFac = New RENBEBEX.Classes.Controls.LabelExt
        Me.chkAllDays = New System.Windows.Forms.CheckBox
        Me.lblAllDays = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnLOA = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxDocType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblDocType = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblQuestion = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxQuestion = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.SuspendLayout()
        '
        'lbxResident
        '
        Me.lbxResident.Location = New System.Drawing.Point(4, 55)
        Me.lbxResident.Name = "lbxResident"
        Me.lbxResident.Size = New System.Drawing.Size(232, 125)
        Me.lbxResident.TabIndex = 13
        '
        'cbxShift
        '
        Me.cbxShift.Enabled = False
        Me.cbxShift.ListBoxHeight = 60
        Me.cbxShift.Location = New System.Drawing.Point(48, 3)
        Me.cbxShift.Name = "cbxShift"
        Me.cbxShift.SelectedRow = 0
        Me.cbxShift.Size = New System.Drawing.Size(108, 25)
        Me.cbxShift.TabIndex = 6
        '
        'lblShift
        '
        Me.lblShift.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblShift.Location = New System.Drawing.Point(4, 7)
        Me.lblShift.Name = "lblShift"
        Me.lblShift.Size = New System.Drawing.Size(56, 14)
        Me.lblShift.TabIndex = 7
        Me.lblShift.Text = "Shift:"
        '
        'cbxAssign
        '
        Me.cbxAssign.Enabled = False
        Me.cbxAssign.ListBoxHeight = 60
        Me.cbxAssign.Location = New System.Drawing.Point(48, 29)
        Me.cbxAssign.Name = "cbxAssign"
        Me.cbxAssign.SelectedRow = 0
        Me.cbxAssign.Size = New System.Drawing.Size(108, 25)
        Me.cbxAssign.TabIndex = 7
        '
        'lblAssign
        '
        Me.lblAssign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAssign.Location = New System.Drawing.Point(4, 34)
        Me.lblAssign.Name = "lblAssign"
        Me.lblAssign.Size = New System.Drawing.Size(56, 14)
        Me.lblAssign.TabIndex = 9
        Me.lblAssign.Text = "Assign:"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdvanced.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnAdvanced.Location = New System.Drawing.Point(168, 28)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(68, 25)
        Me.btnAdvanced.TabIndex = 1
        Me.btnAdvanced.Text = "Advanced"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSearch.Location = New System.Drawing.Point(168, 2)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(68, 25)
        Me.btnSearch.TabIndex = 0
        Me.btnSearch.Text = "Search"
        '
        'txtSummary
        '
        Me.txtSummary.BackColor = System.Drawing.Color.White
        Me.txtSummary.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtSummary.ForeColor = System.Drawing.Color.Black
        Me.txtSummary.Location = New System.Drawing.Point(4, 181)
        Me.txtSummary.Multiline = True
        Me.txtSummary.Name = "txtSummary"
        Me.txtSummary.ReadOnly = True
        Me.txtSummary.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSummary.Size = New System.Drawing.Size(232, 50)
        Me.txtSummary.SuppressAutoSIP = True
        Me.txtSummary.TabIndex = 14
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(190, 232)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(46, 32)
        Me.btnNext.TabIndex = 5
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 232)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(46, 32)
        Me.btnBack.TabIndex = 2
        Me.btnBack.Text = "Back"
        '
        'btnResDetails
        '
        Me.btnResDetails.BackColor = System.Drawing.SystemColors.Control
        Me.btnResDetails.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnResDetails.Enabled = False
        Me.btnResDetails.Location = New System.Drawing.Point(51, 232)
        Me.btnResDetails.Name = "btnResDetails"
        Me.btnResDetails.Size = New System.Drawing.Size(68, 32)
        Me.btnResDetails.TabIndex = 3
        Me.btnResDetails.Text = "Resident"
        '
        'cbxFacility
        '
        Me.cbxFacility.ListBoxHeight = 60
        Me.cbxFacility.Location = New System.Drawing.Point(48, 56)
        Me.cbxFacility.Name = "cbxFacility"
        Me.cbxFacility.SelectedRow = 0
        Me.cbxFacility.Size = New System.Drawing.Size(108, 25)
        Me.cbxFacility.TabIndex = 8
        Me.cbxFacility.TextColumnPointer = 1
        Me.cbxFacility.Visible = False
        '
        'cbxUnit
        '
        Me.cbxUnit.Enabled = False
        Me.cbxUnit.ListBoxHeight = 60
        Me.cbxUnit.Location = New System.Drawing.Point(48, 82)
        Me.cbxUnit.Name = "cbxUnit"
        Me.cbxUnit.SelectedRow = 0
        Me.cbxUnit.Size = New System.Drawing.Size(108, 25)
        Me.cbxUnit.TabIndex = 9
        Me.cbxUnit.TextColumnPointer = 1
        Me.cbxUnit.Visible = False
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnit.Location = New System.Drawing.Point(4, 87)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(32, 16)
        Me.lblUnit.TabIndex = 26
        Me.lblUnit.Text = "Unit:"
        Me.lblUnit.Visible = False
        '
        'lblFac
        '
        Me.lblFac.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFac.Location = New System.Drawing.Point(4, 63)
        Me.lblFac.Name = "lblFac"
        Me.lblFac.Size = New System.Drawing.Size(28, 16)
        Me.lblFac.TabIndex = 27
        Me.lblFac.Text = "Fac:"
        Me.lblFac.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        Me.lblFac.Visible = False
        '
        'chkAllDays
        '
        Me.chkAllDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkAllDays.Location = New System.Drawing.Point(50, 108)
        Me.chkAllDays.Name = "chkAllDays"
        Me.chkAllDays.Size = New System.Drawing.Size(16, 20)
        Me.chkAllDays.TabIndex = 28
        Me.chkAllDays.Visible = False
        '
        'lblAllDays
        '
        Me.lblAllDays.BorderColor = System.Drawing.SystemColors.GrayText
        Me.lblAllDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAllDays.Location = New System.Drawing.Point(74, 110)
        Me.lblAllDays.Name = "lblAllDays"
        Me.lblAllDays.Size = New System.Drawing.Size(112, 16)
        Me.lblAllDays.TabIndex = 10
        Me.lblAllDays.Text = "Include All Days?"
        Me.lblAllDays.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        Me.lblAllDays.Visible = False
        '
        'btnLOA
        '
        Me.btnLOA.BackColor = System.Drawing.SystemColors.Control
        Me.btnLOA.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnLOA.Enabled = False
        Me.btnLOA.Location = New System.Drawing.Point(121, 232)
        Me.btnLOA.Name = "btnLOA"
        Me.btnLOA.Size = New System.Drawing.Size(68, 32)
        Me.btnLOA.TabIndex = 4
        Me.btnLOA.Text = "LOA/Hosp"
        '
        'cbxDocType
        '
        Me.cbxDocType.ListBoxHeight = 60
        Me.cbxDocType.Location = New System.Drawing.Point(48, 153)
        Me.cbxDocType.Name = "cbxDocType"
        Me.cbxDocType.SelectedRow = 0
        Me.cbxDocType.Size = New System.Drawing.Size(108, 25)
        Me.cbxDocType.TabIndex = 12
        Me.cbxDocType.TextColumnPointer = 1
        Me.cbxDocType.Visible = False
        '
        'lblDocType
        '
        Me.lblDocType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDocType.Location = New System.Drawing.Point(4, 156)
        Me.lblDocType.Name = "lblDocType"
        Me.lblDocType.Size = New System.Drawing.Size(32, 16)
        Me.lblDocType.TabIndex = 32
        Me.lblDocType.Text = "Show:"
        Me.lblDocType.Visible = False
        '
        'lblQuestion
        '
        Me.lblQuestion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblQuestion.Location = New System.Drawing.Point(4, 130)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(32, 16)
        Me.lblQuestion.TabIndex = 34
        Me.lblQuestion.Text = "Ques:"
        Me.lblQuestion.Visible = False
        '
        'cbxQuestion
        '
        Me.cbxQuestion.ListBoxHeight = 60
        Me.cbxQuestion.Location = New System.Drawing.Point(48, 127)
        Me.cbxQuestion.Name = "cbxQuestion"
        Me.cbxQuestion.SelectedRow = 0
        Me.cbxQuestion.Size = New System.Drawing.Size(108, 25)
        Me.cbxQuestion.TabIndex = 11
        Me.cbxQuestion.TextColumnPointer = 1
        Me.cbxQuestion.Visible = False
        '
        'frmResidentCNALog
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lblQuestion)
        Me.Controls.Add(Me.cbxQuestion)
        Me.Controls.Add(Me.lblDocType)
        Me.Controls.Add(Me.cbxDocType)
        Me.Controls.Add(Me.btnLOA)
        Me.Controls.Add(Me.chkAllDays)
        Me.Controls.Add(Me.lblAllDays)
        Me.Controls.Add(Me.cbxFacility)
        Me.Controls.Add(Me.cbxUnit)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.lblFac)
        Me.Controls.Add(Me.btnResDetails)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.txtSummary)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.cbxShift)
        Me.Controls.Add(Me.lblShift)
        Me.Controls.Add(Me.cbxAssign)
        Me.Controls.Add(Me.lblAssign)
        Me.Controls.Add(Me.lbxResident)
        Me.Name = "frmResidentCNALog"
        Me.Text = "CNA Assignments"
        Me.ResumeLayout(False)

    End Sub

End Class
