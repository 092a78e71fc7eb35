Partial Class frmLogin
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Friend WithEvents btnLogin As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pictLogin As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pnlLogin As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents txtAccount As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblAccount As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblUserName As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtUserName As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtPassword As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblPassword As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCopyright As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblLogin As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents MenuItemExit As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents lblAlert As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents Timer As System.Windows.Forms.Timer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.MenuItemExit = New System.Windows.Forms.MenuItem
        Me.btnLogin = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pictLogin = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pnlLogin = New RENBEBEX.Classes.Controls.PanelExt
        Me.txtAccount = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblAccount = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtPassword = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblPassword = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtUserName = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblUserName = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblLogin = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCopyright = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAlert = New RENBEBEX.Classes.Controls.LabelExt
        Me.Timer = New System.Windows.Forms.Timer
        Me.pnlLogin.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.Add(Me.MenuItemExit)
        '
        'MenuItemExit
        '
        Me.MenuItemExit.Text = "Exit"
        '
        'btnLogin
        '
        Me.btnLogin.BackColor = System.Drawing.SystemColors.Control
        Me.btnLogin.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnLogin.Enabled = False
        Me.btnLogin.Location = New System.Drawing.Point(40, 148)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(64, 24)
        Me.btnLogin.TabIndex = 4
        Me.btnLogin.Text = "Login"
        '
        'pictLogin
        '
        Me.pictLogin.ImageName = "ImageSigmaCareLogin.png"
        Me.pictLogin.Location = New System.Drawing.Point(8, 8)
        Me.pictLogin.Name = "pictLogin"
        Me.pictLogin.Size = New System.Drawing.Size(103, 179)
        Me.pictLogin.TabIndex = 0
        '
        'pnlLogin
        '
        Me.pnlLogin.Controls.Add(Me.txtAccount)
        Me.pnlLogin.Controls.Add(Me.lblAccount)
        Me.pnlLogin.Controls.Add(Me.txtPassword)
        Me.pnlLogin.Controls.Add(Me.lblPassword)
        Me.pnlLogin.Controls.Add(Me.txtUserName)
        Me.pnlLogin.Controls.Add(Me.lblUserName)
        Me.pnlLogin.Controls.Add(Me.btnLogin)
        Me.pnlLogin.Controls.Add(Me.lblLogin)
        Me.pnlLogin.Location = New System.Drawing.Point(120, 8)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Size = New System.Drawing.Size(112, 179)
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(16, 44)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(88, 21)
        Me.txtAccount.TabIndex = 0
        '
        'lblAccount
        '
        Me.lblAccount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblAccount.Location = New System.Drawing.Point(16, 28)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(80, 16)
        Me.lblAccount.TabIndex = 8
        Me.lblAccount.Text = "account"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(16, 124)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(88, 21)
        Me.txtPassword.TabIndex = 2
        '
        'lblPassword
        '
        Me.lblPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblPassword.Location = New System.Drawing.Point(16, 108)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(80, 16)
        Me.lblPassword.TabIndex = 2
        Me.lblPassword.Text = "password"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(16, 84)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(88, 21)
        Me.txtUserName.TabIndex = 1
        '
        'lblUserName
        '
        Me.lblUserName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblUserName.Location = New System.Drawing.Point(16, 68)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(80, 16)
        Me.lblUserName.TabIndex = 4
        Me.lblUserName.Text = "username"
        '
        'lblLogin
        '
        Me.lblLogin.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblLogin.Location = New System.Drawing.Point(8, 4)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(72, 24)
        Me.lblLogin.TabIndex = 6
        Me.lblLogin.Text = "Login:"
        '
        'lblCopyright
        '
        Me.lblCopyright.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.lblCopyright.Location = New System.Drawing.Point(0, 257)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(240, 16)
        Me.lblCopyright.TabIndex = 3
        Me.lblCopyright.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.BottomCenter
        '
        'lblAlert
        '
        Me.lblAlert.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblAlert.Location = New System.Drawing.Point(8, 196)
        Me.lblAlert.Name = "lblAlert"
        Me.lblAlert.Size = New System.Drawing.Size(224, 60)
        Me.lblAlert.TabIndex = 1
        Me.lblAlert.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MultipleLines
        '
        'frmLogin
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.pictLogin)
        Me.Controls.Add(Me.lblAlert)
        Me.Controls.Add(Me.pnlLogin)
        Me.Controls.Add(Me.lblCopyright)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.Name = "frmLogin"
        Me.Text = "Login"
        Me.pnlLogin.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
