Partial Class frmResidentOrderHistory

    'Form overrides dispose.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents rdoCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lbxOrders As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents btnDrugInfo As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnDUR As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblShow As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rdoCurrent = New System.Windows.Forms.RadioButton
        Me.lblCurrent = New System.Windows.Forms.Label
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.lbxOrders = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnDrugInfo = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnDUR = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblShow = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'rdoCurrent
        '
        Me.rdoCurrent.Checked = True
        Me.rdoCurrent.Location = New System.Drawing.Point(52, 28)
        Me.rdoCurrent.Name = "rdoCurrent"
        Me.rdoCurrent.Size = New System.Drawing.Size(16, 20)
        Me.rdoCurrent.TabIndex = 10
        '
        'lblCurrent
        '
        Me.lblCurrent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCurrent.ForeColor = System.Drawing.Color.Black
        Me.lblCurrent.Location = New System.Drawing.Point(70, 32)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(60, 16)
        Me.lblCurrent.Text = "Standing"
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 14
        '
        'lbxOrders
        '
        Me.lbxOrders.Location = New System.Drawing.Point(5, 52)
        Me.lbxOrders.Name = "lbxOrders"
        Me.lbxOrders.Size = New System.Drawing.Size(232, 188)
        Me.lbxOrders.TabIndex = 15
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(48, 20)
        Me.btnBack.TabIndex = 9
        Me.btnBack.Text = "Back"
        '
        'btnDrugInfo
        '
        Me.btnDrugInfo.BackColor = System.Drawing.SystemColors.Control
        Me.btnDrugInfo.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDrugInfo.Enabled = False
        Me.btnDrugInfo.Location = New System.Drawing.Point(58, 244)
        Me.btnDrugInfo.Name = "btnDrugInfo"
        Me.btnDrugInfo.Size = New System.Drawing.Size(68, 20)
        Me.btnDrugInfo.TabIndex = 6
        Me.btnDrugInfo.Text = "Drug Info"
        '
        'btnDUR
        '
        Me.btnDUR.BackColor = System.Drawing.SystemColors.Control
        Me.btnDUR.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDUR.Enabled = False
        Me.btnDUR.Location = New System.Drawing.Point(132, 244)
        Me.btnDUR.Name = "btnDUR"
        Me.btnDUR.Size = New System.Drawing.Size(52, 20)
        Me.btnDUR.TabIndex = 5
        Me.btnDUR.Text = "DUR"
        Me.btnDUR.Visible = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(189, 244)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(48, 20)
        Me.btnNext.TabIndex = 4
        Me.btnNext.Text = "Next"
        Me.btnNext.Visible = False
        '
        'lblShow
        '
        Me.lblShow.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblShow.ForeColor = System.Drawing.Color.Gray
        Me.lblShow.Location = New System.Drawing.Point(4, 32)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.Size = New System.Drawing.Size(44, 16)
        Me.lblShow.Text = "Show:"
        '
        'frmResidentOrderHistory
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lblShow)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnDUR)
        Me.Controls.Add(Me.btnDrugInfo)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.rdoCurrent)
        Me.Controls.Add(Me.lblCurrent)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.lbxOrders)
        Me.Name = "frmResidentOrderHistory"
        Me.Text = "Order History"
        Me.ResumeLayout(False)

    End Sub

End Class
