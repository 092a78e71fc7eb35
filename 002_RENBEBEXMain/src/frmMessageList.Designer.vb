Partial Public Class frmMessageList
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnView As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pnlMessage As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents lblMessageTimeValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMessageTime As System.Windows.Forms.Label
    Friend WithEvents lblMessageSubject As System.Windows.Forms.Label
    Friend WithEvents lbxMessages As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblMessageSubjectValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblDatePeriod As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblSelectScripts As System.Windows.Forms.Label
    Friend WithEvents btnNew As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents cmbDatePeriod As RENBEBEX.Classes.Controls.ComboBoxExt

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbxMessages = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnView = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlMessage = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblMessageTimeValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMessageTime = New System.Windows.Forms.Label
        Me.lblMessageSubjectValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMessageSubject = New System.Windows.Forms.Label
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cmbDatePeriod = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblDatePeriod = New System.Windows.Forms.Label
        Me.cmbStatus = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblSelectScripts = New System.Windows.Forms.Label
        Me.btnNew = New RENBEBEX.Classes.Controls.ButtonExt
        '
        'lbxMessages
        '
        Me.lbxMessages.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxMessages.Location = New System.Drawing.Point(4, 56)
        Me.lbxMessages.Size = New System.Drawing.Size(232, 144)
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.SystemColors.Control
        Me.btnView.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnView.Location = New System.Drawing.Point(192, 244)
        Me.btnView.Size = New System.Drawing.Size(44, 20)
        Me.btnView.Text = "View"
        '
        'pnlMessage
        '
        Me.pnlMessage.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlMessage.Controls.Add(Me.lblMessageTimeValue)
        Me.pnlMessage.Controls.Add(Me.lblMessageTime)
        Me.pnlMessage.Controls.Add(Me.lblMessageSubjectValue)
        Me.pnlMessage.Controls.Add(Me.lblMessageSubject)
        Me.pnlMessage.Location = New System.Drawing.Point(4, 204)
        Me.pnlMessage.Size = New System.Drawing.Size(232, 36)
        '
        'lblMessageTimeValue
        '
        Me.lblMessageTimeValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblMessageTimeValue.Desc = "Phone"
        Me.lblMessageTimeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessageTimeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessageTimeValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.AllowDotDotDot
        Me.lblMessageTimeValue.Location = New System.Drawing.Point(60, 4)
        Me.lblMessageTimeValue.Size = New System.Drawing.Size(170, 12)
        '
        'lblMessageTime
        '
        Me.lblMessageTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessageTime.ForeColor = System.Drawing.Color.Gray
        Me.lblMessageTime.Location = New System.Drawing.Point(2, 4)
        Me.lblMessageTime.Size = New System.Drawing.Size(50, 12)
        Me.lblMessageTime.Text = "Time:"
        '
        'lblMessageSubjectValue
        '
        Me.lblMessageSubjectValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblMessageSubjectValue.Desc = "Message Subject"
        Me.lblMessageSubjectValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessageSubjectValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessageSubjectValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.AllowDotDotDot
        Me.lblMessageSubjectValue.Location = New System.Drawing.Point(60, 20)
        Me.lblMessageSubjectValue.Size = New System.Drawing.Size(170, 12)
        '
        'lblMessageSubject
        '
        Me.lblMessageSubject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessageSubject.ForeColor = System.Drawing.Color.Gray
        Me.lblMessageSubject.Location = New System.Drawing.Point(2, 20)
        Me.lblMessageSubject.Size = New System.Drawing.Size(54, 12)
        Me.lblMessageSubject.Text = "Subject:"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(44, 20)
        Me.btnBack.Text = "Back"
        '
        'cmbDatePeriod
        '
        Me.cmbDatePeriod.ListBoxHeight = 62
        Me.cmbDatePeriod.Location = New System.Drawing.Point(92, 28)
        Me.cmbDatePeriod.SelectedRow = 1
        Me.cmbDatePeriod.Size = New System.Drawing.Size(144, 22)
        '
        'lblDatePeriod
        '
        Me.lblDatePeriod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDatePeriod.ForeColor = System.Drawing.Color.Gray
        Me.lblDatePeriod.Location = New System.Drawing.Point(5, 32)
        Me.lblDatePeriod.Size = New System.Drawing.Size(83, 16)
        Me.lblDatePeriod.Text = "Messages for:"
        '
        'cmbStatus
        '
        Me.cmbStatus.ListBoxHeight = 47
        Me.cmbStatus.Location = New System.Drawing.Point(92, 4)
        Me.cmbStatus.SelectedRow = 1
        Me.cmbStatus.Size = New System.Drawing.Size(144, 22)
        '
        'lblSelectScripts
        '
        Me.lblSelectScripts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSelectScripts.ForeColor = System.Drawing.Color.Gray
        Me.lblSelectScripts.Location = New System.Drawing.Point(7, 8)
        Me.lblSelectScripts.Size = New System.Drawing.Size(56, 16)
        Me.lblSelectScripts.Text = "Status:"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnNew.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNew.Location = New System.Drawing.Point(140, 244)
        Me.btnNew.Size = New System.Drawing.Size(44, 20)
        Me.btnNew.Text = "New"
        '
        'frmMessageList
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.cmbDatePeriod)
        Me.Controls.Add(Me.lblDatePeriod)
        Me.Controls.Add(Me.cmbStatus)
        Me.Controls.Add(Me.lblSelectScripts)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.lbxMessages)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.pnlMessage)
        Me.Text = "Message List"

    End Sub

End Class
