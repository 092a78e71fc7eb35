Partial Class frmUpdateManual
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer required by the Windows Form Designer
    Friend WithEvents pictLogo As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblMessage As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInst1 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInst2 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInst3 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnExit As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblExitInst As RENBEBEX.Classes.Controls.LabelExt

    'NOTE: The Windows Form Designer requires the following procedure
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pictLogo = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblMessage = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInst1 = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInst2 = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInst3 = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblExitInst = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnExit = New RENBEBEX.Classes.Controls.ButtonExt


        '
        'pictLogo
        '
        Me.pictLogo.ImageName = "ImageSigmaCare_42.png"
        Me.pictLogo.Location = New System.Drawing.Point(8, 12)
        Me.pictLogo.Size = New System.Drawing.Size(42, 31)
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Gainsboro
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordWrapScaleFont
        Me.lblMessage.Location = New System.Drawing.Point(56, 12)
        Me.lblMessage.Size = New System.Drawing.Size(176, 76)
        Me.lblMessage.Text = "Use this option if you want to update the application using ActiveSync.  If you wa" & _
            "nt to update now, press the Back button."

        '
        'lblInst1
        '
        Me.lblInst1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblInst1.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordWrapScaleFont
        Me.lblInst1.Location = New System.Drawing.Point(8, 96)
        Me.lblInst1.Size = New System.Drawing.Size(224, 24)
        Me.lblInst1.Text = "1. On your desktop, login to the RENBEBEX application."
        '
        'lblInst2
        '
        Me.lblInst2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblInst2.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordWrapScaleFont
        Me.lblInst2.Location = New System.Drawing.Point(8, 128)
        Me.lblInst2.Size = New System.Drawing.Size(224, 24)
        Me.lblInst2.Text = "2. Click on the Administration link and select the Pocket PC Setup link."
        '
        'lblInst3
        '
        Me.lblInst3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblInst3.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordWrapScaleFont
        Me.lblInst3.Location = New System.Drawing.Point(8, 160)
        Me.lblInst3.Size = New System.Drawing.Size(224, 24)
        Me.lblInst3.Text = "3. Click Pocket PC Handheld Update link and follow the instructions."
        '
        'lblExitInst
        '
        Me.lblExitInst.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblExitInst.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.WordWrapScaleFont
        Me.lblExitInst.Location = New System.Drawing.Point(8, 192)
        Me.lblExitInst.Size = New System.Drawing.Size(224, 32)
        Me.lblExitInst.Text = "Please make sure to press Exit before running the update."

        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnExit.Location = New System.Drawing.Point(184, 244)
        Me.btnExit.Size = New System.Drawing.Size(52, 20)
        Me.btnExit.Text = "Exit"
        '
        'frmUpdateManual
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.lblExitInst)
        Me.Controls.Add(Me.lblInst3)
        Me.Controls.Add(Me.lblInst2)
        Me.Controls.Add(Me.lblInst1)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.pictLogo)
        Me.Text = "ActiveSync Help"

    End Sub

End Class
