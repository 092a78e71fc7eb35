Partial Public Class frmTransmissionDetails
    Inherits Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlDetails As Classes.Controls.PanelExt
    Friend WithEvents lblDateValue As System.Windows.Forms.Label
    Friend WithEvents lblDestinationValue As System.Windows.Forms.Label
    Friend WithEvents lblDestination As System.Windows.Forms.Label
    Friend WithEvents lblTimeValue As System.Windows.Forms.Label
    Friend WithEvents lblStatusValue As System.Windows.Forms.Label
    Friend WithEvents ResidentBar As Classes.Controls.ResidentBar
    Friend WithEvents btnView As Classes.Controls.ButtonExt
    Friend WithEvents btnResendAll As Classes.Controls.ButtonExt
    Friend WithEvents lbxOrders As Classes.Controls.ListBoxExt
    Friend WithEvents btnBack As Classes.Controls.ButtonExt
    Friend WithEvents btnCancel As Classes.Controls.ButtonExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbxOrders = New Classes.Controls.ListBoxExt
        Me.btnResendAll = New Classes.Controls.ButtonExt
        Me.btnBack = New Classes.Controls.ButtonExt
        Me.pnlDetails = New Classes.Controls.PanelExt
        Me.lblStatusValue = New System.Windows.Forms.Label
        Me.lblTimeValue = New System.Windows.Forms.Label
        Me.lblDateValue = New System.Windows.Forms.Label
        Me.lblDestinationValue = New System.Windows.Forms.Label
        Me.lblDestination = New System.Windows.Forms.Label
        Me.ResidentBar = New Classes.Controls.ResidentBar
        Me.btnView = New Classes.Controls.ButtonExt
        Me.btnCancel = New Classes.Controls.ButtonExt
        '
        'frmTransmissionDetails
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(btnCancel)
        Me.Controls.Add(btnView)
        Me.Controls.Add(ResidentBar)
        Me.Controls.Add(pnlDetails)
        Me.Controls.Add(lbxOrders)
        Me.Controls.Add(btnResendAll)
        Me.Controls.Add(btnBack)
        Me.Text = "Transmission Log"
        '
        'lbxOrders
        '
        Me.lbxOrders.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxOrders.Location = New System.Drawing.Point(4, 64)
        Me.lbxOrders.SelectedRow = -1
        Me.lbxOrders.Size = New System.Drawing.Size(232, 152)
        '
        'btnResendAll
        '
        Me.btnResendAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnResendAll.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnResendAll.Enabled = False
        Me.btnResendAll.Location = New System.Drawing.Point(156, 244)
        Me.btnResendAll.Size = New System.Drawing.Size(80, 20)
        Me.btnResendAll.Text = "Resend All"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(lblStatusValue)
        Me.pnlDetails.Controls.Add(lblTimeValue)
        Me.pnlDetails.Controls.Add(lblDateValue)
        Me.pnlDetails.Controls.Add(lblDestinationValue)
        Me.pnlDetails.Controls.Add(lblDestination)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 28)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 33)
        '
        'lblStatusValue
        '
        Me.lblStatusValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatusValue.Location = New System.Drawing.Point(166, 18)
        Me.lblStatusValue.Size = New System.Drawing.Size(64, 14)
        '
        'lblTimeValue
        '
        Me.lblTimeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTimeValue.Location = New System.Drawing.Point(88, 18)
        Me.lblTimeValue.Size = New System.Drawing.Size(76, 14)
        '
        'lblDateValue
        '
        Me.lblDateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDateValue.Location = New System.Drawing.Point(2, 18)
        Me.lblDateValue.Size = New System.Drawing.Size(84, 14)
        '
        'lblDestinationValue
        '
        Me.lblDestinationValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDestinationValue.Location = New System.Drawing.Point(88, 2)
        Me.lblDestinationValue.Size = New System.Drawing.Size(142, 14)
        '
        'lblDestination
        '
        Me.lblDestination.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDestination.ForeColor = System.Drawing.Color.Gray
        Me.lblDestination.Location = New System.Drawing.Point(2, 2)
        Me.lblDestination.Size = New System.Drawing.Size(74, 14)
        Me.lblDestination.Text = "Destination:"
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.SystemColors.Control
        Me.btnView.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnView.Enabled = False
        Me.btnView.Location = New System.Drawing.Point(60, 244)
        Me.btnView.Size = New System.Drawing.Size(48, 20)
        Me.btnView.Text = "View"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(156, 220)
        Me.btnCancel.Size = New System.Drawing.Size(80, 20)
        Me.btnCancel.Text = "Cancel All"

    End Sub

End Class
