Partial Class frmUpdateNotify
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer required by the Windows Form Designer
    Friend WithEvents lblMessage As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pictLogo As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents btnUpdateNow As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnUpdateAS As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnUpdateLater As RENBEBEX.Classes.Controls.ButtonExt

    'NOTE: The Windows Form Designer requires the following procedure
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pictLogo = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblMessage = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnUpdateNow = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnUpdateAS = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnUpdateLater = New RENBEBEX.Classes.Controls.ButtonExt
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
        Me.lblMessage.Size = New System.Drawing.Size(176, 92)
        Me.lblMessage.Text = "An update is available.  Select ""Update Now"" to install.  Select ""Update with Ac" & _
            "tiveSync"" for directions for updating from your desktop."
        '
        'btnUpdateNow
        '
        Me.btnUpdateNow.BackColor = System.Drawing.SystemColors.Control
        Me.btnUpdateNow.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnUpdateNow.Location = New System.Drawing.Point(16, 128)
        Me.btnUpdateNow.Size = New System.Drawing.Size(208, 24)
        Me.btnUpdateNow.Text = "Update Now"
        '
        'btnUpdateAS
        '
        Me.btnUpdateAS.BackColor = System.Drawing.SystemColors.Control
        Me.btnUpdateAS.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnUpdateAS.Location = New System.Drawing.Point(16, 168)
        Me.btnUpdateAS.Size = New System.Drawing.Size(208, 24)
        Me.btnUpdateAS.Text = "Update with ActiveSync"
        '
        'btnUpdateLater
        '
        Me.btnUpdateLater.BackColor = System.Drawing.SystemColors.Control
        Me.btnUpdateLater.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnUpdateLater.Location = New System.Drawing.Point(16, 208)
        Me.btnUpdateLater.Size = New System.Drawing.Size(208, 24)
        Me.btnUpdateLater.Text = "Update Later"
        '
        'frmUpdateNotify
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnUpdateLater)
        Me.Controls.Add(Me.btnUpdateAS)
        Me.Controls.Add(Me.btnUpdateNow)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.pictLogo)
        Me.Text = "Update Notification"

    End Sub

End Class
