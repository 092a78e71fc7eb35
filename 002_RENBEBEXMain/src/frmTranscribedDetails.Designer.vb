Partial Public Class frmTranscribedDetails
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnTranscribeAll As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnTranscribe As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnView As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents lblSIGValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDescValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStatusValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSIG As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDesc As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDateValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStatus As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDate As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lbxOrders As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblSchedValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSched As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblHoldValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblHold As RENBEBEX.Classes.Controls.LabelExt

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.btnTranscribeAll = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnTranscribe = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnView = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblSIGValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDescValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStatusValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSIG = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDesc = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDateValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStatus = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDate = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSchedValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSched = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblHoldValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblHold = New RENBEBEX.Classes.Controls.LabelExt
        Me.lbxOrders = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnlDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 6
        '
        'btnTranscribeAll
        '
        Me.btnTranscribeAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnTranscribeAll.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnTranscribeAll.Location = New System.Drawing.Point(140, 220)
        Me.btnTranscribeAll.Name = "btnTranscribeAll"
        Me.btnTranscribeAll.Size = New System.Drawing.Size(96, 20)
        Me.btnTranscribeAll.TabIndex = 5
        Me.btnTranscribeAll.Text = "Transcribe All"
        '
        'btnTranscribe
        '
        Me.btnTranscribe.BackColor = System.Drawing.SystemColors.Control
        Me.btnTranscribe.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnTranscribe.Location = New System.Drawing.Point(140, 244)
        Me.btnTranscribe.Name = "btnTranscribe"
        Me.btnTranscribe.Size = New System.Drawing.Size(96, 20)
        Me.btnTranscribe.TabIndex = 4
        Me.btnTranscribe.Text = "Transcribe"
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.SystemColors.Control
        Me.btnView.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnView.Location = New System.Drawing.Point(64, 244)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(52, 20)
        Me.btnView.TabIndex = 3
        Me.btnView.Text = "View"
        Me.btnView.Visible = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.TabIndex = 2
        Me.btnBack.Text = "Back"
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblSIGValue)
        Me.pnlDetails.Controls.Add(Me.lblDescValue)
        Me.pnlDetails.Controls.Add(Me.lblStatusValue)
        Me.pnlDetails.Controls.Add(Me.lblSIG)
        Me.pnlDetails.Controls.Add(Me.lblDesc)
        Me.pnlDetails.Controls.Add(Me.lblDateValue)
        Me.pnlDetails.Controls.Add(Me.lblStatus)
        Me.pnlDetails.Controls.Add(Me.lblDate)
        Me.pnlDetails.Controls.Add(Me.lblSchedValue)
        Me.pnlDetails.Controls.Add(Me.lblSched)
        Me.pnlDetails.Controls.Add(Me.lblHoldValue)
        Me.pnlDetails.Controls.Add(Me.lblHold)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 128)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(232, 88)
        '
        'lblSIGValue
        '
        Me.lblSIGValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblSIGValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSIGValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSIGValue.Location = New System.Drawing.Point(52, 72)
        Me.lblSIGValue.Name = "lblSIGValue"
        Me.lblSIGValue.Size = New System.Drawing.Size(178, 14)
        Me.lblSIGValue.TabIndex = 0
        Me.lblSIGValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblDescValue
        '
        Me.lblDescValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDescValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDescValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescValue.Location = New System.Drawing.Point(52, 30)
        Me.lblDescValue.Name = "lblDescValue"
        Me.lblDescValue.Size = New System.Drawing.Size(178, 14)
        Me.lblDescValue.TabIndex = 1
        Me.lblDescValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblStatusValue
        '
        Me.lblStatusValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblStatusValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatusValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatusValue.Location = New System.Drawing.Point(52, 16)
        Me.lblStatusValue.Name = "lblStatusValue"
        Me.lblStatusValue.Size = New System.Drawing.Size(178, 14)
        Me.lblStatusValue.TabIndex = 2
        Me.lblStatusValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblSIG
        '
        Me.lblSIG.BackColor = System.Drawing.Color.Gainsboro
        Me.lblSIG.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSIG.Location = New System.Drawing.Point(2, 72)
        Me.lblSIG.Name = "lblSIG"
        Me.lblSIG.Size = New System.Drawing.Size(48, 14)
        Me.lblSIG.TabIndex = 3
        Me.lblSIG.Text = "SIG:"
        '
        'lblDesc
        '
        Me.lblDesc.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDesc.Location = New System.Drawing.Point(2, 30)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(48, 14)
        Me.lblDesc.TabIndex = 4
        Me.lblDesc.Text = "Desc:"
        '
        'lblDateValue
        '
        Me.lblDateValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDateValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateValue.Location = New System.Drawing.Point(52, 2)
        Me.lblDateValue.Name = "lblDateValue"
        Me.lblDateValue.Size = New System.Drawing.Size(178, 14)
        Me.lblDateValue.TabIndex = 5
        Me.lblDateValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Gainsboro
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(2, 16)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(48, 14)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = "Status:"
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDate.Location = New System.Drawing.Point(2, 2)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(48, 14)
        Me.lblDate.TabIndex = 7
        Me.lblDate.Text = "Date:"
        '
        'lblSchedValue
        '
        Me.lblSchedValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblSchedValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSchedValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSchedValue.Location = New System.Drawing.Point(52, 44)
        Me.lblSchedValue.Name = "lblSchedValue"
        Me.lblSchedValue.Size = New System.Drawing.Size(178, 14)
        Me.lblSchedValue.TabIndex = 8
        Me.lblSchedValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblSched
        '
        Me.lblSched.BackColor = System.Drawing.Color.Gainsboro
        Me.lblSched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSched.Location = New System.Drawing.Point(2, 44)
        Me.lblSched.Name = "lblSched"
        Me.lblSched.Size = New System.Drawing.Size(48, 14)
        Me.lblSched.TabIndex = 9
        Me.lblSched.Text = "Sched:"
        '
        'lblHoldValue
        '
        Me.lblHoldValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblHoldValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblHoldValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHoldValue.Location = New System.Drawing.Point(52, 58)
        Me.lblHoldValue.Name = "lblHoldValue"
        Me.lblHoldValue.Size = New System.Drawing.Size(178, 14)
        Me.lblHoldValue.TabIndex = 10
        Me.lblHoldValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblHold
        '
        Me.lblHold.BackColor = System.Drawing.Color.Gainsboro
        Me.lblHold.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblHold.Location = New System.Drawing.Point(2, 58)
        Me.lblHold.Name = "lblHold"
        Me.lblHold.Size = New System.Drawing.Size(48, 14)
        Me.lblHold.TabIndex = 11
        Me.lblHold.Text = "Hold:"
        '
        'lbxOrders
        '
        Me.lbxOrders.Location = New System.Drawing.Point(4, 28)
        Me.lbxOrders.Name = "lbxOrders"
        Me.lbxOrders.Size = New System.Drawing.Size(232, 98)
        Me.lbxOrders.TabIndex = 0
        '
        'frmTranscribedDetails
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lbxOrders)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnTranscribe)
        Me.Controls.Add(Me.btnTranscribeAll)
        Me.Controls.Add(Me.ResidentBar)
        Me.Name = "frmTranscribedDetails"
        Me.Text = "Transcribed Orders"
        Me.pnlDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
