Partial Class frmEULA

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        'Windows Form Designer generated dispose method
    End Sub

    Friend WithEvents lblMessage As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pictLogo As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents txtLicense As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents btnAccept As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnDecline As RENBEBEX.Classes.Controls.ButtonExt

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblMessage = New RENBEBEX.Classes.Controls.LabelExt()
        Me.pictLogo = New RENBEBEX.Classes.Controls.PictureBoxExt()
        Me.txtLicense = New RENBEBEX.Classes.Controls.TextBoxExt()
        Me.btnAccept = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.btnDecline = New RENBEBEX.Classes.Controls.ButtonExt()
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Gainsboro
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ExpandToFitWord
        Me.lblMessage.Location = New System.Drawing.Point(44, 8)
        Me.lblMessage.Size = New System.Drawing.Size(192, 44)
        Me.lblMessage.Text = "To use the SigmaCare application, you must Accept the End User License Agreement"
        '
        'pictLogo
        '
        Me.pictLogo.ImageName = "ImageSigmaCare_42.png"
        Me.pictLogo.Location = New System.Drawing.Point(4, 12)
        Me.pictLogo.Size = New System.Drawing.Size(42, 31)
        '
        'txtLicense
        '
        Me.txtLicense.BackColor = System.Drawing.Color.White
        Me.txtLicense.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtLicense.ForeColor = System.Drawing.Color.Black
        Me.txtLicense.Location = New System.Drawing.Point(4, 56)
        Me.txtLicense.Multiline = True
        Me.txtLicense.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLicense.Size = New System.Drawing.Size(232, 184)
        Me.txtLicense.strHelpText = Nothing
        Me.txtLicense.SuppressAutoSIP = True
        Me.txtLicense.Text = ""
        '
        'btnAccept
        '
        Me.btnAccept.BackColor = System.Drawing.SystemColors.Control
        Me.btnAccept.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnAccept.Location = New System.Drawing.Point(180, 244)
        Me.btnAccept.Size = New System.Drawing.Size(56, 20)
        Me.btnAccept.Text = "Accept"
        '
        'btnDecline
        '
        Me.btnDecline.BackColor = System.Drawing.SystemColors.Control
        Me.btnDecline.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDecline.Location = New System.Drawing.Point(4, 244)
        Me.btnDecline.Size = New System.Drawing.Size(56, 20)
        Me.btnDecline.Text = "Decline"
        '
        'frmEULA
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.btnDecline)
        Me.Controls.Add(Me.txtLicense)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.pictLogo)
        Me.Text = "EULA"

    End Sub

End Class
