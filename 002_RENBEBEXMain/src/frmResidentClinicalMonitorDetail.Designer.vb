Partial Class frmResidentClinicalMonitorDetail
    Inherits RENBEBEX.Classes.Controls.FormExt


    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.lblType = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSave = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblIdentified = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtIdentifiedDate = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtInactivated = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblInactivated = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxMethod = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblMethod = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxValue1 = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblValue1 = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtValue1 = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblValueSlash = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtValue2 = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.cbxUnit = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblUnit = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblNotes = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtIdentifiedTime = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.cbxStatus = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblStatus = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtUnit = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtNotes = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.cbxPainSite = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblPainSite = New RENBEBEX.Classes.Controls.LabelExt
        Me.SuspendLayout()
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 22
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblType.ForeColor = System.Drawing.Color.Red
        Me.lblType.Location = New System.Drawing.Point(4, 32)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(36, 14)
        Me.lblType.TabIndex = 21
        Me.lblType.Text = "Type:"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(4, 244)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 20)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSave.Location = New System.Drawing.Point(184, 244)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(52, 20)
        Me.btnSave.TabIndex = 19
        Me.btnSave.Text = "Save"
        '
        'cbxType
        '
        Me.cbxType.ListBoxHeight = 152
        Me.cbxType.Location = New System.Drawing.Point(56, 28)
        Me.cbxType.Name = "cbxType"
        Me.cbxType.SelectedRow = 0
        Me.cbxType.Size = New System.Drawing.Size(180, 22)
        Me.cbxType.TabIndex = 18
        '
        'lblIdentified
        '
        Me.lblIdentified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblIdentified.ForeColor = System.Drawing.Color.Red
        Me.lblIdentified.Location = New System.Drawing.Point(4, 156)
        Me.lblIdentified.Name = "lblIdentified"
        Me.lblIdentified.Size = New System.Drawing.Size(64, 14)
        Me.lblIdentified.TabIndex = 17
        Me.lblIdentified.Text = "Identified:"
        '
        'txtIdentifiedDate
        '
        Me.txtIdentifiedDate.Location = New System.Drawing.Point(76, 152)
        Me.txtIdentifiedDate.Name = "txtIdentifiedDate"
        Me.txtIdentifiedDate.Size = New System.Drawing.Size(80, 21)
        Me.txtIdentifiedDate.TabIndex = 16
        Me.txtIdentifiedDate.Validation = "Date"
        '
        'txtInactivated
        '
        Me.txtInactivated.Location = New System.Drawing.Point(76, 208)
        Me.txtInactivated.Name = "txtInactivated"
        Me.txtInactivated.Size = New System.Drawing.Size(80, 21)
        Me.txtInactivated.TabIndex = 15
        Me.txtInactivated.Validation = "Date"
        '
        'lblInactivated
        '
        Me.lblInactivated.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInactivated.Location = New System.Drawing.Point(4, 212)
        Me.lblInactivated.Name = "lblInactivated"
        Me.lblInactivated.Size = New System.Drawing.Size(72, 14)
        Me.lblInactivated.TabIndex = 13
        Me.lblInactivated.Text = "Inactivated:"
        '
        'cbxMethod
        '
        Me.cbxMethod.ListBoxHeight = 62
        Me.cbxMethod.Location = New System.Drawing.Point(56, 52)
        Me.cbxMethod.Name = "cbxMethod"
        Me.cbxMethod.SelectedRow = 0
        Me.cbxMethod.Size = New System.Drawing.Size(180, 22)
        Me.cbxMethod.TabIndex = 12
        '
        'lblMethod
        '
        Me.lblMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMethod.ForeColor = System.Drawing.Color.Red
        Me.lblMethod.Location = New System.Drawing.Point(4, 56)
        Me.lblMethod.Name = "lblMethod"
        Me.lblMethod.Size = New System.Drawing.Size(52, 14)
        Me.lblMethod.TabIndex = 11
        Me.lblMethod.Text = "Method:"
        '
        'cbxValue1
        '
        Me.cbxValue1.ListBoxHeight = 108
        Me.cbxValue1.Location = New System.Drawing.Point(56, 76)
        Me.cbxValue1.Name = "cbxValue1"
        Me.cbxValue1.SelectedRow = 0
        Me.cbxValue1.Size = New System.Drawing.Size(76, 21)
        Me.cbxValue1.TabIndex = 10
        '
        'lblValue1
        '
        Me.lblValue1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblValue1.ForeColor = System.Drawing.Color.Red
        Me.lblValue1.Location = New System.Drawing.Point(4, 80)
        Me.lblValue1.Name = "lblValue1"
        Me.lblValue1.Size = New System.Drawing.Size(40, 14)
        Me.lblValue1.TabIndex = 9
        Me.lblValue1.Text = "Value:"
        '
        'txtValue1
        '
        Me.txtValue1.Location = New System.Drawing.Point(56, 76)
        Me.txtValue1.Name = "txtValue1"
        Me.txtValue1.Size = New System.Drawing.Size(76, 21)
        Me.txtValue1.TabIndex = 1
        '
        'lblValueSlash
        '
        Me.lblValueSlash.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblValueSlash.Location = New System.Drawing.Point(132, 80)
        Me.lblValueSlash.Name = "lblValueSlash"
        Me.lblValueSlash.Size = New System.Drawing.Size(24, 14)
        Me.lblValueSlash.TabIndex = 8
        Me.lblValueSlash.Text = "/"
        Me.lblValueSlash.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleCenter
        '
        'txtValue2
        '
        Me.txtValue2.Location = New System.Drawing.Point(156, 76)
        Me.txtValue2.Name = "txtValue2"
        Me.txtValue2.Size = New System.Drawing.Size(80, 21)
        Me.txtValue2.TabIndex = 7
        '
        'cbxUnit
        '
        Me.cbxUnit.ListBoxHeight = 48
        Me.cbxUnit.ListBoxVPlacement = RENBEBEX.Classes.Controls.ComboBoxListVPlacement.Top
        Me.cbxUnit.Location = New System.Drawing.Point(56, 100)
        Me.cbxUnit.Name = "cbxUnit"
        Me.cbxUnit.SelectedRow = 0
        Me.cbxUnit.Size = New System.Drawing.Size(76, 22)
        Me.cbxUnit.TabIndex = 6
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnit.ForeColor = System.Drawing.Color.Red
        Me.lblUnit.Location = New System.Drawing.Point(4, 104)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(32, 14)
        Me.lblUnit.TabIndex = 5
        Me.lblUnit.Text = "Unit:"
        '
        'lblNotes
        '
        Me.lblNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNotes.Location = New System.Drawing.Point(4, 128)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(44, 14)
        Me.lblNotes.TabIndex = 14
        Me.lblNotes.Text = "Notes:"
        '
        'txtIdentifiedTime
        '
        Me.txtIdentifiedTime.Location = New System.Drawing.Point(160, 152)
        Me.txtIdentifiedTime.Name = "txtIdentifiedTime"
        Me.txtIdentifiedTime.Size = New System.Drawing.Size(76, 21)
        Me.txtIdentifiedTime.TabIndex = 4
        Me.txtIdentifiedTime.Validation = "Time"
        '
        'cbxStatus
        '
        Me.cbxStatus.ListBoxHeight = 60
        Me.cbxStatus.Location = New System.Drawing.Point(76, 180)
        Me.cbxStatus.Name = "cbxStatus"
        Me.cbxStatus.SelectedRow = 0
        Me.cbxStatus.Size = New System.Drawing.Size(160, 22)
        Me.cbxStatus.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(4, 184)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(44, 14)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.Text = "Status:"
        '
        'txtUnit
        '
        Me.txtUnit.Location = New System.Drawing.Point(56, 100)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(76, 21)
        Me.txtUnit.TabIndex = 23
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(56, 124)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(180, 21)
        Me.txtNotes.TabIndex = 0
        '
        'cbxPainSite
        '
        Me.cbxPainSite.ListBoxHeight = 48
        Me.cbxPainSite.Location = New System.Drawing.Point(56, 100)
        Me.cbxPainSite.Name = "cbxPainSite"
        Me.cbxPainSite.SelectedRow = 0
        Me.cbxPainSite.Size = New System.Drawing.Size(180, 22)
        Me.cbxPainSite.TabIndex = 24
        Me.cbxPainSite.Visible = False
        '
        'lblPainSite
        '
        Me.lblPainSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPainSite.ForeColor = System.Drawing.Color.Red
        Me.lblPainSite.Location = New System.Drawing.Point(4, 104)
        Me.lblPainSite.Name = "lblPainSite"
        Me.lblPainSite.Size = New System.Drawing.Size(52, 14)
        Me.lblPainSite.TabIndex = 25
        Me.lblPainSite.Text = "PainSite:"
        Me.lblPainSite.Visible = False
        '
        'frmResidentClinicalMonitorDetail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(248, 267)
        Me.Controls.Add(Me.cbxPainSite)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.txtValue1)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cbxStatus)
        Me.Controls.Add(Me.txtIdentifiedTime)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.cbxUnit)
        Me.Controls.Add(Me.txtValue2)
        Me.Controls.Add(Me.lblValueSlash)
        Me.Controls.Add(Me.lblValue1)
        Me.Controls.Add(Me.cbxValue1)
        Me.Controls.Add(Me.lblMethod)
        Me.Controls.Add(Me.cbxMethod)
        Me.Controls.Add(Me.lblInactivated)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.txtInactivated)
        Me.Controls.Add(Me.txtIdentifiedDate)
        Me.Controls.Add(Me.lblIdentified)
        Me.Controls.Add(Me.cbxType)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.lblPainSite)
        Me.Name = "frmResidentClinicalMonitorDetail"
        Me.Text = "Monitoring Detail"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbxPainSite As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblPainSite As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents cbxType As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblNotes As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblIdentified As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtInactivated As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblInactivated As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxMethod As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblMethod As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxValue1 As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblValue1 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtValue1 As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtIdentifiedDate As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblValueSlash As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtValue2 As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents cbxUnit As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents txtIdentifiedTime As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents cbxStatus As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblStatus As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblUnit As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtUnit As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtNotes As RENBEBEX.Classes.Controls.TextBoxExt
End Class
