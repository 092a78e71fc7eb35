Option Strict Off
Option Explicit On 

Partial Class frmResidentContactList
    Inherits RENBEBEX.Classes.Controls.FormExt

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        'Call the base class's Dispose
        MyBase.Dispose(disposing)

    End Sub

    Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents rdoActive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents lblAll As System.Windows.Forms.Label
    Friend WithEvents lblActive As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblGrayPHIAccess As System.Windows.Forms.Label
    Friend WithEvents lblGrayRelationshipType As System.Windows.Forms.Label
    Friend WithEvents lblGrayPhone As System.Windows.Forms.Label
    Friend WithEvents lbxResidentContact As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblGrayPHIAccessValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblGrayRelationshipTypeValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblGrayPhoneValue As RENBEBEX.Classes.Controls.LabelExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.lbxResidentContact = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblGrayPHIAccessValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblGrayPHIAccess = New System.Windows.Forms.Label
        Me.lblGrayRelationshipType = New System.Windows.Forms.Label
        Me.lblGrayPhone = New System.Windows.Forms.Label
        Me.lblGrayRelationshipTypeValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblGrayPhoneValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblAll = New System.Windows.Forms.Label
        Me.rdoAll = New System.Windows.Forms.RadioButton
        Me.lblActive = New System.Windows.Forms.Label
        Me.rdoActive = New System.Windows.Forms.RadioButton
        '
        'lbxResidentContact
        '
        Me.lbxResidentContact.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxResidentContact.Location = New System.Drawing.Point(4, 52)
        Me.lbxResidentContact.Size = New System.Drawing.Size(232, 140)
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblGrayPHIAccessValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayPHIAccess)
        Me.pnlDetails.Controls.Add(Me.lblGrayRelationshipType)
        Me.pnlDetails.Controls.Add(Me.lblGrayPhone)
        Me.pnlDetails.Controls.Add(Me.lblGrayRelationshipTypeValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayPhoneValue)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 195)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 45)
        '
        'lblGrayPHIAccessValue
        '
        Me.lblGrayPHIAccessValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblGrayPHIAccessValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayPHIAccessValue.ForeColor = System.Drawing.Color.Black
        Me.lblGrayPHIAccessValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.RemovePartialCharacter
        Me.lblGrayPHIAccessValue.Location = New System.Drawing.Point(88, 30)
        Me.lblGrayPHIAccessValue.Size = New System.Drawing.Size(142, 14)
        '
        'lblGrayPHIAccess
        '
        Me.lblGrayPHIAccess.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayPHIAccess.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayPHIAccess.Location = New System.Drawing.Point(2, 30)
        Me.lblGrayPHIAccess.Size = New System.Drawing.Size(70, 14)
        Me.lblGrayPHIAccess.Text = "PHI Access:"
        '
        'lblGrayRelationshipType
        '
        Me.lblGrayRelationshipType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayRelationshipType.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayRelationshipType.Location = New System.Drawing.Point(2, 16)
        Me.lblGrayRelationshipType.Size = New System.Drawing.Size(82, 14)
        Me.lblGrayRelationshipType.Text = "Relationship:"
        '
        'lblGrayPhone
        '
        Me.lblGrayPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayPhone.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayPhone.Location = New System.Drawing.Point(2, 2)
        Me.lblGrayPhone.Size = New System.Drawing.Size(70, 14)
        Me.lblGrayPhone.Text = "Phone:"
        '
        'lblGrayRelationshipTypeValue
        '
        Me.lblGrayRelationshipTypeValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblGrayRelationshipTypeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayRelationshipTypeValue.ForeColor = System.Drawing.Color.Black
        Me.lblGrayRelationshipTypeValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.RemovePartialCharacter
        Me.lblGrayRelationshipTypeValue.Location = New System.Drawing.Point(88, 16)
        Me.lblGrayRelationshipTypeValue.Size = New System.Drawing.Size(142, 14)
        '
        'lblGrayPhoneValue
        '
        Me.lblGrayPhoneValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblGrayPhoneValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayPhoneValue.ForeColor = System.Drawing.Color.Black
        Me.lblGrayPhoneValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.RemovePartialCharacter
        Me.lblGrayPhoneValue.Location = New System.Drawing.Point(88, 2)
        Me.lblGrayPhoneValue.Size = New System.Drawing.Size(142, 14)
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.ForeColor = System.Drawing.Color.Gray
        Me.lblStatus.Location = New System.Drawing.Point(4, 32)
        Me.lblStatus.Size = New System.Drawing.Size(68, 16)
        Me.lblStatus.Text = "Status:"
        '
        'lblAll
        '
        Me.lblAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAll.ForeColor = System.Drawing.Color.Gray
        Me.lblAll.Location = New System.Drawing.Point(184, 32)
        Me.lblAll.Size = New System.Drawing.Size(32, 16)
        Me.lblAll.Text = "All"
        '
        'rdoAll
        '
        Me.rdoAll.Location = New System.Drawing.Point(164, 28)
        Me.rdoAll.Size = New System.Drawing.Size(16, 20)
        '
        'lblActive
        '
        Me.lblActive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblActive.ForeColor = System.Drawing.Color.Gray
        Me.lblActive.Location = New System.Drawing.Point(106, 32)
        Me.lblActive.Size = New System.Drawing.Size(48, 16)
        Me.lblActive.Text = "Active"
        '
        'rdoActive
        '
        Me.rdoActive.Checked = True
        Me.rdoActive.Location = New System.Drawing.Point(86, 28)
        Me.rdoActive.Size = New System.Drawing.Size(16, 20)
        '
        'frmResidentContactList
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.rdoActive)
        Me.Controls.Add(Me.rdoAll)
        Me.Controls.Add(Me.lblAll)
        Me.Controls.Add(Me.lblActive)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lbxResidentContact)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnBack)
        Me.Text = "Contacts"

    End Sub
End Class
