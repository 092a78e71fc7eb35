Partial Class frmResidentAllergyList
    Inherits RENBEBEX.Classes.Controls.FormExt

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblGrayDateActive As System.Windows.Forms.Label
    Friend WithEvents lblGrayReactionValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayDateInactiveValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayReaction As System.Windows.Forms.Label
    Friend WithEvents lblGrayDateActiveValue As System.Windows.Forms.Label
    Friend WithEvents btnAdd As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblGrayDateInactive As System.Windows.Forms.Label
    Friend WithEvents btnInactivate As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents rdoActive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents lblAll As System.Windows.Forms.Label
    Friend WithEvents lblActive As System.Windows.Forms.Label
    Friend WithEvents lbxAllergy As RENBEBEX.Classes.Controls.ListBoxExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbxAllergy = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblGrayDateInactive = New System.Windows.Forms.Label
        Me.lblGrayReactionValue = New System.Windows.Forms.Label
        Me.lblGrayDateInactiveValue = New System.Windows.Forms.Label
        Me.lblGrayReaction = New System.Windows.Forms.Label
        Me.lblGrayDateActiveValue = New System.Windows.Forms.Label
        Me.lblGrayDateActive = New System.Windows.Forms.Label
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnInactivate = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.rdoActive = New System.Windows.Forms.RadioButton
        Me.rdoAll = New System.Windows.Forms.RadioButton
        Me.lblAll = New System.Windows.Forms.Label
        Me.lblActive = New System.Windows.Forms.Label
        Me.pnlDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbxAllergy
        '
        Me.lbxAllergy.Location = New System.Drawing.Point(4, 52)
        Me.lbxAllergy.Name = "lbxAllergy"
        Me.lbxAllergy.Size = New System.Drawing.Size(232, 140)
        Me.lbxAllergy.TabIndex = 0
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblGrayDateInactive)
        Me.pnlDetails.Controls.Add(Me.lblGrayReactionValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayDateInactiveValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayReaction)
        Me.pnlDetails.Controls.Add(Me.lblGrayDateActiveValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayDateActive)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 193)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(232, 47)
        '
        'lblGrayDateInactive
        '
        Me.lblGrayDateInactive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayDateInactive.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayDateInactive.Location = New System.Drawing.Point(2, 16)
        Me.lblGrayDateInactive.Name = "lblGrayDateInactive"
        Me.lblGrayDateInactive.Size = New System.Drawing.Size(96, 14)
        Me.lblGrayDateInactive.Text = "Date Inactive:"
        '
        'lblGrayReactionValue
        '
        Me.lblGrayReactionValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayReactionValue.Location = New System.Drawing.Point(100, 30)
        Me.lblGrayReactionValue.Name = "lblGrayReactionValue"
        Me.lblGrayReactionValue.Size = New System.Drawing.Size(128, 14)
        '
        'lblGrayDateInactiveValue
        '
        Me.lblGrayDateInactiveValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayDateInactiveValue.Location = New System.Drawing.Point(100, 16)
        Me.lblGrayDateInactiveValue.Name = "lblGrayDateInactiveValue"
        Me.lblGrayDateInactiveValue.Size = New System.Drawing.Size(128, 14)
        '
        'lblGrayReaction
        '
        Me.lblGrayReaction.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayReaction.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayReaction.Location = New System.Drawing.Point(2, 30)
        Me.lblGrayReaction.Name = "lblGrayReaction"
        Me.lblGrayReaction.Size = New System.Drawing.Size(84, 14)
        Me.lblGrayReaction.Text = "Reaction:"
        '
        'lblGrayDateActiveValue
        '
        Me.lblGrayDateActiveValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayDateActiveValue.Location = New System.Drawing.Point(100, 2)
        Me.lblGrayDateActiveValue.Name = "lblGrayDateActiveValue"
        Me.lblGrayDateActiveValue.Size = New System.Drawing.Size(128, 14)
        '
        'lblGrayDateActive
        '
        Me.lblGrayDateActive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayDateActive.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayDateActive.Location = New System.Drawing.Point(2, 2)
        Me.lblGrayDateActive.Name = "lblGrayDateActive"
        Me.lblGrayDateActive.Size = New System.Drawing.Size(98, 14)
        Me.lblGrayDateActive.Text = "Date Identified:"
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.TabIndex = 8
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.TabIndex = 9
        Me.btnBack.Text = "Back"
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnAdd.Location = New System.Drawing.Point(60, 244)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(44, 20)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "Add"
        '
        'btnInactivate
        '
        Me.btnInactivate.BackColor = System.Drawing.SystemColors.Control
        Me.btnInactivate.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnInactivate.Location = New System.Drawing.Point(108, 244)
        Me.btnInactivate.Name = "btnInactivate"
        Me.btnInactivate.Size = New System.Drawing.Size(72, 20)
        Me.btnInactivate.TabIndex = 6
        Me.btnInactivate.Text = "Inactivate"
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Location = New System.Drawing.Point(4, 4)
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 5
        '
        'rdoActive
        '
        Me.rdoActive.Checked = True
        Me.rdoActive.Location = New System.Drawing.Point(64, 28)
        Me.rdoActive.Name = "rdoActive"
        Me.rdoActive.Size = New System.Drawing.Size(16, 20)
        Me.rdoActive.TabIndex = 1
        '
        'rdoAll
        '
        Me.rdoAll.Location = New System.Drawing.Point(140, 28)
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.Size = New System.Drawing.Size(16, 20)
        Me.rdoAll.TabIndex = 2
        '
        'lblAll
        '
        Me.lblAll.ForeColor = System.Drawing.Color.Gray
        Me.lblAll.Location = New System.Drawing.Point(160, 32)
        Me.lblAll.Name = "lblAll"
        Me.lblAll.Size = New System.Drawing.Size(32, 16)
        Me.lblAll.Text = "All"
        '
        'lblActive
        '
        Me.lblActive.ForeColor = System.Drawing.Color.Gray
        Me.lblActive.Location = New System.Drawing.Point(84, 32)
        Me.lblActive.Name = "lblActive"
        Me.lblActive.Size = New System.Drawing.Size(48, 16)
        Me.lblActive.Text = "Active"
        '
        'frmResidentAllergyList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lbxAllergy)
        Me.Controls.Add(Me.rdoActive)
        Me.Controls.Add(Me.rdoAll)
        Me.Controls.Add(Me.lblAll)
        Me.Controls.Add(Me.lblActive)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnInactivate)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.pnlDetails)
        Me.Name = "frmResidentAllergyList"
        Me.Text = "Allergies"
        Me.pnlDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
