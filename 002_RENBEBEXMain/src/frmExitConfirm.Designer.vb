<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExitConfirm
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnNo As Classes.Controls.ButtonExt
    Friend WithEvents lblMessage As Classes.Controls.LabelExt
    Friend WithEvents pictLogo As Classes.Controls.PictureBoxExt
    Friend WithEvents lblDataLoss As Classes.Controls.LabelExt
    Friend WithEvents lblReconnection As Classes.Controls.LabelExt
    Friend WithEvents btnYes As Classes.Controls.ButtonExt

    'Windows Form Designer required
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pictLogo = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblMessage = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDataLoss = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblReconnection = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnYes = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNo = New RENBEBEX.Classes.Controls.ButtonExt
        '
        'pictLogo
        '
        Me.pictLogo.ImageName = "ImageZenleZa_42.png"
        Me.pictLogo.Location = New System.Drawing.Point(8, 12)
        Me.pictLogo.Size = New System.Drawing.Size(42, 31)
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Gainsboro
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wordbreak_Ellipsis
        Me.lblMessage.Location = New System.Drawing.Point(56, 12)
        Me.lblMessage.Size = New System.Drawing.Size(176, 36)
        Me.lblMessage.Text = "Are you sure you want to exit?"
        '
        'lblDataLoss
        '
        Me.lblDataLoss.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDataLoss.ForeColor = System.Drawing.Color.Red
        Me.lblDataLoss.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wordbreak_Ellipsis
        Me.lblDataLoss.Location = New System.Drawing.Point(12, 88)
        Me.lblDataLoss.Size = New System.Drawing.Size(220, 48)
        Me.lblDataLoss.Text = "The page you were working with contains data that has not been saved.  Do you want" & _
            " to exit?"
        '
        'lblReconnection
        '
        Me.lblReconnection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblReconnection.ForeColor = System.Drawing.Color.Red
        Me.lblReconnection.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wordbreak_Ellipsis
        Me.lblReconnection.Location = New System.Drawing.Point(12, 52)
        Me.lblReconnection.Size = New System.Drawing.Size(220, 28)
        Me.lblReconnection.Text = "You are about to cancel a reconnection to the network."
        '
        'btnYes
        '
        Me.btnYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnYes.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnYes.Location = New System.Drawing.Point(12, 144)
        Me.btnYes.Size = New System.Drawing.Size(84, 32)
        Me.btnYes.Text = "Yes"
        '
        'btnNo
        '
        Me.btnNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNo.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNo.Location = New System.Drawing.Point(148, 144)
        Me.btnNo.Size = New System.Drawing.Size(84, 32)
        Me.btnNo.Text = "No"
        '
        'frmExitConfirm
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.lblDataLoss)
        Me.Controls.Add(Me.lblReconnection)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.pictLogo)
        Me.Controls.Add(Me.btnNo)
        Me.Text = "Exit Verification"

    End Sub
End Class
