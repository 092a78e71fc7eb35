<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrderDAW
    Inherits RENBEBEX.Classes.Controls.FormExt

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pictLogo = New RENBEBEX.Classes.Controls.PictureBoxExt()
        Me.lblMessage = New RENBEBEX.Classes.Controls.LabelExt()
        Me.pnlSign = New System.Windows.Forms.Panel()
        Me.btnClear = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.btnContinue = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.pictLogo.ImageName = "ImageZenleZa_42.png"
        Me.pictLogo.Location = New System.Drawing.Point(8, 12)
        Me.pictLogo.Size = New System.Drawing.Size(42, 31)
        Me.lblMessage.BackColor = System.Drawing.Color.Gainsboro
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.AutoEllipsis
        Me.lblMessage.Location = New System.Drawing.Point(56, 12)
        Me.lblMessage.Size = New System.Drawing.Size(176, 76)
        Me.lblMessage.Text = "The state requires you to handwrite ""D.A.W."" when requiring the pharmacy to disp" & _
            "ense brand drugs."
        Me.pnlSign.Location = New System.Drawing.Point(8, 120)
        Me.pnlSign.Size = New System.Drawing.Size(224, 80)
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnClear.Location = New System.Drawing.Point(8, 208)
        Me.btnClear.Size = New System.Drawing.Size(80, 24)
        Me.btnClear.Text = "Clear"
        Me.btnContinue.BackColor = System.Drawing.SystemColors.Control
        Me.btnContinue.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnContinue.Enabled = False
        Me.btnContinue.Location = New System.Drawing.Point(152, 208)
        Me.btnContinue.Size = New System.Drawing.Size(80, 24)
        Me.btnContinue.Text = "Continue"
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.pnlSign)
        Me.Controls.Add(Me.pictLogo)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnContinue)
        Me.Text = "Collect DAW"

    End Sub
    Friend WithEvents pnlSign As System.Windows.Forms.Panel
    Friend WithEvents btnContinue As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnClear As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pictLogo As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblMessage As RENBEBEX.Classes.Controls.LabelExt
End Class
