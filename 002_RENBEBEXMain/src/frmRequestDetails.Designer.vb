Partial Class frmRequestDetails
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents lbxOrders As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblPhysician As System.Windows.Forms.Label
    Friend WithEvents lblPhysicianValue As System.Windows.Forms.Label
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnNew As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnDetails As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.lbxOrders = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.lblPhysician = New System.Windows.Forms.Label
        Me.lblPhysicianValue = New System.Windows.Forms.Label
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNew = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnDetails = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.SuspendLayout()
        '
        'ResidentBar
        '
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        '
        'lbxOrders
        '
        Me.lbxOrders.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxOrders.Location = New System.Drawing.Point(4, 24)
        Me.lbxOrders.Size = New System.Drawing.Size(232, 196)
        '
        'lblPhysician
        '
        Me.lblPhysician.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysician.ForeColor = System.Drawing.Color.Gray
        Me.lblPhysician.Location = New System.Drawing.Point(4, 224)
        Me.lblPhysician.Size = New System.Drawing.Size(62, 14)
        Me.lblPhysician.Text = "Physician:"
        '
        'lblPhysicianValue
        '
        Me.lblPhysicianValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysicianValue.Location = New System.Drawing.Point(68, 224)
        Me.lblPhysicianValue.Size = New System.Drawing.Size(168, 14)
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(48, 20)
        Me.btnBack.Text = "Back"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(56, 244)
        Me.btnNew.Size = New System.Drawing.Size(64, 20)
        Me.btnNew.Text = "Request"
        '
        'btnDetails
        '
        Me.btnDetails.Enabled = False
        Me.btnDetails.Location = New System.Drawing.Point(124, 244)
        Me.btnDetails.Size = New System.Drawing.Size(56, 20)
        Me.btnDetails.Text = "Details"
        '
        'btnNext
        '
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Text = "Next"
        '
        'frmRequestDetails
        '
        Me.ClientSize = New System.Drawing.Size(240, 269)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnDetails)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.lblPhysicianValue)
        Me.Controls.Add(Me.lblPhysician)
        Me.Controls.Add(Me.lbxOrders)
        Me.Controls.Add(Me.ResidentBar)
        Me.Text = "Request Details"
        Me.ResumeLayout(False)

    End Sub
End Class
