Partial Class frmDURAlert
    Inherits RENBEBEX.Classes.Controls.FormExt

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer  generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.DrugBarCurrent = New RENBEBEX.Classes.Controls.DrugBar
        Me.lblDetails = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtDetails = New System.Windows.Forms.TextBox
        Me.lbxDURAlerts = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnDetails = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnAlt = New RENBEBEX.Classes.Controls.ButtonExt
        '
        'DrugBarCurrent
        '
        Me.DrugBarCurrent.Location = New System.Drawing.Point(4, 28)
        '
        'lblDetails
        '
        Me.lblDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDetails.Location = New System.Drawing.Point(4, 52)
        Me.lblDetails.Size = New System.Drawing.Size(232, 16)
        Me.lblDetails.Text = "DUR Alerts"
        Me.lblDetails.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'txtDetails
        '
        Me.txtDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtDetails.ForeColor = System.Drawing.Color.Black
        Me.txtDetails.Location = New System.Drawing.Point(4, 76)
        Me.txtDetails.Multiline = True
        Me.txtDetails.ReadOnly = True
        Me.txtDetails.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDetails.Size = New System.Drawing.Size(232, 164)
        Me.txtDetails.Text = ""
        Me.txtDetails.Visible = False
        '
        'lbxDURAlerts
        '
        Me.lbxDURAlerts.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxDURAlerts.Location = New System.Drawing.Point(4, 68)
        Me.lbxDURAlerts.Size = New System.Drawing.Size(232, 172)
        Me.lbxDURAlerts.Text = "lbxDURAlerts"
        '
        'btnDetails
        '
        Me.btnDetails.BackColor = System.Drawing.SystemColors.Control
        Me.btnDetails.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDetails.Enabled = False
        Me.btnDetails.Location = New System.Drawing.Point(156, 244)
        Me.btnDetails.Size = New System.Drawing.Size(80, 20)
        Me.btnDetails.Text = "DUR Details"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(53, 20)
        Me.btnBack.Text = "Back"
        '
        'btnAlt
        '
        Me.btnAlt.BackColor = System.Drawing.SystemColors.Control
        Me.btnAlt.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnAlt.Enabled = False
        Me.btnAlt.Location = New System.Drawing.Point(96, 244)
        Me.btnAlt.Size = New System.Drawing.Size(53, 20)
        Me.btnAlt.Text = "Alt"
        '
        'frmDURAlert
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.DrugBarCurrent)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnAlt)
        Me.Controls.Add(Me.btnDetails)
        Me.Controls.Add(Me.lbxDURAlerts)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.txtDetails)
        Me.Controls.Add(Me.lblDetails)
        Me.Text = "DUR Alerts"

    End Sub

#End Region

    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents DrugBarCurrent As RENBEBEX.Classes.Controls.DrugBar
    Friend WithEvents lblDetails As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtDetails As System.Windows.Forms.TextBox
    Friend WithEvents lbxDURAlerts As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents btnDetails As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnAlt As RENBEBEX.Classes.Controls.ButtonExt

End Class
