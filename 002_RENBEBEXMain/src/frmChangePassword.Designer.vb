<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangePassword
#Region " Windows Form Designer generated code "

    '''<summary>
    '''  Clean up any resources being used.
    '''</summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnContinue As Classes.Controls.ButtonExt
    Friend WithEvents lblNewPassword As Classes.Controls.LabelExt
    Friend WithEvents lblUsername As Classes.Controls.LabelExt
    Friend WithEvents lblVerifyPassword As Classes.Controls.LabelExt
    Friend WithEvents txtNewPassword As Classes.Controls.TextBoxExt
    Friend WithEvents txtVerifyPassword As Classes.Controls.TextBoxExt
    Friend WithEvents lblUser As Classes.Controls.LabelExt
    Friend WithEvents lblAlert As Classes.Controls.LabelExt
    Friend WithEvents lblMessage As Classes.Controls.LabelExt
    Friend WithEvents pictLogo As Classes.Controls.PictureBoxExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'vb designer can be used to modify this procedure.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pictLogo = New RENBEBEX.Classes.Controls.PictureBoxExt()
        Me.lblMessage = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblUsername = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblUser = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblNewPassword = New RENBEBEX.Classes.Controls.LabelExt()
        Me.txtNewPassword = New RENBEBEX.Classes.Controls.TextBoxExt()
        Me.lblVerifyPassword = New RENBEBEX.Classes.Controls.LabelExt()
        Me.txtVerifyPassword = New RENBEBEX.Classes.Controls.TextBoxExt()
        Me.btnClear = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.btnContinue = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.lblAlert = New RENBEBEX.Classes.Controls.LabelExt()
        '
        'pictLogo
        '
        Me.pictLogo.AutoFocus = False
        Me.pictLogo.ImageName = "ImageZenleZa_42.png"
        Me.pictLogo.Location = New System.Drawing.Point(8, 12)
        Me.pictLogo.Size = New System.Drawing.Size(42, 31)
        '
        'lblMessage
        '
        Me.lblMessage.AutoFocus = False
        Me.lblMessage.BackColor = System.Drawing.Color.Gainsboro
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ExtendDownAutomatically
        Me.lblMessage.Location = New System.Drawing.Point(56, 12)
        Me.lblMessage.Size = New System.Drawing.Size(176, 36)
        Me.lblMessage.Text = "For security, please change your password."
        '
        'lblUsername
        '
        Me.lblUsername.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUsername.Location = New System.Drawing.Point(8, 56)
        Me.lblUsername.Size = New System.Drawing.Size(68, 16)
        Me.lblUsername.Text = "Username:"
        '
        'lblUser
        '
        Me.lblUser.AutoFocus = False
        Me.lblUser.BackColor = System.Drawing.Color.Gainsboro
        Me.lblUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUser.Location = New System.Drawing.Point(72, 52)
        Me.lblUser.Size = New System.Drawing.Size(160, 20)
        '
        'lblNewPassword
        '
        Me.lblNewPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNewPassword.Location = New System.Drawing.Point(8, 76)
        Me.lblNewPassword.Size = New System.Drawing.Size(92, 16)
        Me.lblNewPassword.Text = "New Password:"
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Location = New System.Drawing.Point(8, 92)
        CType(Me.txtNewPassword, System.Windows.Forms.TextBox).PasswordChar = CChar("*")
        Me.txtNewPassword.Size = New System.Drawing.Size(224, 20)
        Me.txtNewPassword.strHelpText = Nothing
        Me.txtNewPassword.Text = ""
        '
        'lblVerifyPassword
        '
        Me.lblVerifyPassword.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblVerifyPassword.Location = New System.Drawing.Point(8, 116)
        Me.lblVerifyPassword.Size = New System.Drawing.Size(100, 16)
        Me.lblVerifyPassword.Text = "Verify Password:"
        '
        'txtVerifyPassword
        '
        Me.txtVerifyPassword.Location = New System.Drawing.Point(8, 132)
        CType(Me.txtVerifyPassword, System.Windows.Forms.TextBox).PasswordChar = CChar("*")
        Me.txtVerifyPassword.Size = New System.Drawing.Size(224, 20)
        Me.txtVerifyPassword.strHelpText = Nothing
        Me.txtVerifyPassword.Text = ""
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnClear.Location = New System.Drawing.Point(8, 160)
        Me.btnClear.Size = New System.Drawing.Size(80, 24)
        Me.btnClear.Text = "Clear"
        '
        'btnContinue
        '
        Me.btnContinue.BackColor = System.Drawing.SystemColors.Control
        Me.btnContinue.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnContinue.Enabled = False
        Me.btnContinue.Location = New System.Drawing.Point(152, 160)
        Me.btnContinue.Size = New System.Drawing.Size(80, 24)
        Me.btnContinue.Text = "Continue"
        '
        'lblAlert
        '
        Me.lblAlert.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblAlert.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ExtendDownAutomatically
        Me.lblAlert.Location = New System.Drawing.Point(8, 204)
        Me.lblAlert.Size = New System.Drawing.Size(224, 60)
        '
        'frmChangePassword
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.lblAlert)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.txtVerifyPassword)
        Me.Controls.Add(Me.lblVerifyPassword)
        Me.Controls.Add(Me.pictLogo)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.lblNewPassword)
        Me.Controls.Add(Me.txtNewPassword)
        Me.Controls.Add(Me.lblUsername)
        Me.Text = "Change Password"

    End Sub

#End Region

    Friend WithEvents btnClear As Classes.Controls.ButtonExt
End Class
