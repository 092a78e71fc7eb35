Partial Class frmMessageDetailStandard

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblMessageDateTimeValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMessageDateTime As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMessageSubjectValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMessageSubject As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMessageFromValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMessageFrom As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtMessage As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents btnDelete As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnReply As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pictPriority As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblTo As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMessageToValue As RENBEBEX.Classes.Controls.LabelExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblMessageDateTimeValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMessageDateTime = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMessageSubjectValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMessageSubject = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMessageFromValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMessageFrom = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtMessage = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.btnDelete = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnReply = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pictPriority = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblMessageToValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblTo = New RENBEBEX.Classes.Controls.LabelExt
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(192, 244)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(44, 20)
        Me.btnNext.TabIndex = 12
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(44, 20)
        Me.btnBack.TabIndex = 13
        Me.btnBack.Text = "Back"
        '
        'lblMessageDateTimeValue
        '
        Me.lblMessageDateTimeValue.BackColor = System.Drawing.Color.Transparent
        Me.lblMessageDateTimeValue.BorderColor = System.Drawing.Color.Transparent
        Me.lblMessageDateTimeValue.Desc = "Phone"
        Me.lblMessageDateTimeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessageDateTimeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessageDateTimeValue.Location = New System.Drawing.Point(57, 4)
        Me.lblMessageDateTimeValue.Name = "lblMessageDateTimeValue"
        Me.lblMessageDateTimeValue.Size = New System.Drawing.Size(163, 12)
        Me.lblMessageDateTimeValue.TabIndex = 7
        Me.lblMessageDateTimeValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap
        '
        'lblMessageDateTime
        '
        Me.lblMessageDateTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessageDateTime.Location = New System.Drawing.Point(4, 4)
        Me.lblMessageDateTime.Name = "lblMessageDateTime"
        Me.lblMessageDateTime.Size = New System.Drawing.Size(50, 12)
        Me.lblMessageDateTime.TabIndex = 8
        Me.lblMessageDateTime.Text = "Date:"
        '
        'lblMessageSubjectValue
        '
        Me.lblMessageSubjectValue.BackColor = System.Drawing.Color.Transparent
        Me.lblMessageSubjectValue.BorderColor = System.Drawing.Color.Transparent
        Me.lblMessageSubjectValue.Desc = "Message Subject"
        Me.lblMessageSubjectValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessageSubjectValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessageSubjectValue.Location = New System.Drawing.Point(57, 52)
        Me.lblMessageSubjectValue.Name = "lblMessageSubjectValue"
        Me.lblMessageSubjectValue.Size = New System.Drawing.Size(178, 12)
        Me.lblMessageSubjectValue.TabIndex = 9
        Me.lblMessageSubjectValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap
        '
        'lblMessageSubject
        '
        Me.lblMessageSubject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessageSubject.Location = New System.Drawing.Point(4, 52)
        Me.lblMessageSubject.Name = "lblMessageSubject"
        Me.lblMessageSubject.Size = New System.Drawing.Size(54, 12)
        Me.lblMessageSubject.TabIndex = 10
        Me.lblMessageSubject.Text = "Subject:"
        '
        'lblMessageFromValue
        '
        Me.lblMessageFromValue.BackColor = System.Drawing.Color.Transparent
        Me.lblMessageFromValue.BorderColor = System.Drawing.Color.Transparent
        Me.lblMessageFromValue.Desc = "Phone"
        Me.lblMessageFromValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessageFromValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessageFromValue.Location = New System.Drawing.Point(57, 20)
        Me.lblMessageFromValue.Name = "lblMessageFromValue"
        Me.lblMessageFromValue.Size = New System.Drawing.Size(178, 12)
        Me.lblMessageFromValue.TabIndex = 5
        Me.lblMessageFromValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap
        '
        'lblMessageFrom
        '
        Me.lblMessageFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessageFrom.Location = New System.Drawing.Point(4, 20)
        Me.lblMessageFrom.Name = "lblMessageFrom"
        Me.lblMessageFrom.Size = New System.Drawing.Size(50, 12)
        Me.lblMessageFrom.TabIndex = 6
        Me.lblMessageFrom.Text = "From:"
        '
        'txtMessage
        '
        Me.txtMessage.BackColor = System.Drawing.Color.White
        Me.txtMessage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtMessage.ForeColor = System.Drawing.Color.Black
        Me.txtMessage.Location = New System.Drawing.Point(4, 68)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(232, 172)
        Me.txtMessage.SuppressAutoSIP = True
        Me.txtMessage.TabIndex = 11
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(60, 244)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(52, 20)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        '
        'btnReply
        '
        Me.btnReply.Location = New System.Drawing.Point(124, 244)
        Me.btnReply.Name = "btnReply"
        Me.btnReply.Size = New System.Drawing.Size(56, 20)
        Me.btnReply.TabIndex = 3
        Me.btnReply.Text = "Reply"
        '
        'pictPriority
        '
        Me.pictPriority.ImageName = "IconDur2.gif"
        Me.pictPriority.Location = New System.Drawing.Point(224, 0)
        Me.pictPriority.Name = "pictPriority"
        Me.pictPriority.Size = New System.Drawing.Size(15, 15)
        Me.pictPriority.TabIndex = 2
        Me.pictPriority.Visible = False
        '
        'lblMessageToValue
        '
        Me.lblMessageToValue.BackColor = System.Drawing.Color.Transparent
        Me.lblMessageToValue.BorderColor = System.Drawing.Color.Transparent
        Me.lblMessageToValue.Desc = "Phone"
        Me.lblMessageToValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMessageToValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessageToValue.Location = New System.Drawing.Point(58, 36)
        Me.lblMessageToValue.Name = "lblMessageToValue"
        Me.lblMessageToValue.Size = New System.Drawing.Size(178, 12)
        Me.lblMessageToValue.TabIndex = 0
        Me.lblMessageToValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap
        '
        'lblTo
        '
        Me.lblTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTo.Location = New System.Drawing.Point(4, 36)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(50, 12)
        Me.lblTo.TabIndex = 1
        Me.lblTo.Text = "To:"
        '
        'frmMessageDetailStandard
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lblMessageToValue)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.pictPriority)
        Me.Controls.Add(Me.btnReply)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.lblMessageFromValue)
        Me.Controls.Add(Me.lblMessageFrom)
        Me.Controls.Add(Me.lblMessageDateTimeValue)
        Me.Controls.Add(Me.lblMessageDateTime)
        Me.Controls.Add(Me.lblMessageSubjectValue)
        Me.Controls.Add(Me.lblMessageSubject)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Name = "frmMessageDetailStandard"
        Me.Text = "Message Details"
        Me.ResumeLayout(False)

    End Sub

End Class
