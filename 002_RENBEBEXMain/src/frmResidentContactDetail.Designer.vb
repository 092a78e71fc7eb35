Partial Public Class frmResidentContactDetail
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Friend WithEvents lblRoles As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPHIAccess As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCSZ As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAddress As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAddressValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblHomePhone As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblHomePhoneValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblWorkPhone As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMobilePhone As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblNameValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRolesValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRelationshipTypeValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPHIAccessValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCSZValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMobilePhoneValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblWorkPhoneValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents lblRelationshipType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblName As RENBEBEX.Classes.Controls.LabelExt
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar()
        Me.lblName = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblNameValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblRelationshipType = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblRelationshipTypeValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblRoles = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblRolesValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblPHIAccess = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblPHIAccessValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblAddress = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblAddressValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblCSZ = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblCSZValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblHomePhone = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblHomePhoneValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblWorkPhone = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblWorkPhoneValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblMobilePhone = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblMobilePhoneValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.SuspendLayout()
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 2
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblName.Location = New System.Drawing.Point(8, 32)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(72, 16)
        Me.lblName.TabIndex = 19
        Me.lblName.Text = "Name:"
        '
        'lblNameValue
        '
        Me.lblNameValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNameValue.ForeColor = System.Drawing.Color.Black
        Me.lblNameValue.Location = New System.Drawing.Point(84, 32)
        Me.lblNameValue.Name = "lblNameValue"
        Me.lblNameValue.Size = New System.Drawing.Size(148, 16)
        Me.lblNameValue.TabIndex = 11
        Me.lblNameValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblRelationshipType
        '
        Me.lblRelationshipType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRelationshipType.Location = New System.Drawing.Point(8, 52)
        Me.lblRelationshipType.Name = "lblRelationshipType"
        Me.lblRelationshipType.Size = New System.Drawing.Size(72, 16)
        Me.lblRelationshipType.TabIndex = 18
        Me.lblRelationshipType.Text = "Relationship:"
        '
        'lblRelationshipTypeValue
        '
        Me.lblRelationshipTypeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRelationshipTypeValue.ForeColor = System.Drawing.Color.Black
        Me.lblRelationshipTypeValue.Location = New System.Drawing.Point(84, 52)
        Me.lblRelationshipTypeValue.Name = "lblRelationshipTypeValue"
        Me.lblRelationshipTypeValue.Size = New System.Drawing.Size(148, 16)
        Me.lblRelationshipTypeValue.TabIndex = 9
        Me.lblRelationshipTypeValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblRoles
        '
        Me.lblRoles.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRoles.Location = New System.Drawing.Point(8, 92)
        Me.lblRoles.Name = "lblRoles"
        Me.lblRoles.Size = New System.Drawing.Size(72, 16)
        Me.lblRoles.TabIndex = 17
        Me.lblRoles.Text = "Roles:"
        '
        'lblRolesValue
        '
        Me.lblRolesValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRolesValue.ForeColor = System.Drawing.Color.Black
        Me.lblRolesValue.Location = New System.Drawing.Point(84, 90)
        Me.lblRolesValue.Name = "lblRolesValue"
        Me.lblRolesValue.Size = New System.Drawing.Size(148, 53)
        Me.lblRolesValue.TabIndex = 10
        Me.lblRolesValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MultilineWordWrap
        '
        'lblPHIAccess
        '
        Me.lblPHIAccess.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPHIAccess.Location = New System.Drawing.Point(8, 72)
        Me.lblPHIAccess.Name = "lblPHIAccess"
        Me.lblPHIAccess.Size = New System.Drawing.Size(72, 16)
        Me.lblPHIAccess.TabIndex = 16
        Me.lblPHIAccess.Text = "PHI Access:"
        '
        'lblPHIAccessValue
        '
        Me.lblPHIAccessValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPHIAccessValue.ForeColor = System.Drawing.Color.Black
        Me.lblPHIAccessValue.Location = New System.Drawing.Point(84, 72)
        Me.lblPHIAccessValue.Name = "lblPHIAccessValue"
        Me.lblPHIAccessValue.Size = New System.Drawing.Size(148, 16)
        Me.lblPHIAccessValue.TabIndex = 8
        Me.lblPHIAccessValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblAddress
        '
        Me.lblAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAddress.Location = New System.Drawing.Point(8, 144)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(72, 16)
        Me.lblAddress.TabIndex = 1
        Me.lblAddress.Text = "Address:"
        '
        'lblAddressValue
        '
        Me.lblAddressValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAddressValue.ForeColor = System.Drawing.Color.Black
        Me.lblAddressValue.Location = New System.Drawing.Point(84, 144)
        Me.lblAddressValue.Name = "lblAddressValue"
        Me.lblAddressValue.Size = New System.Drawing.Size(148, 16)
        Me.lblAddressValue.TabIndex = 0
        Me.lblAddressValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblCSZ
        '
        Me.lblCSZ.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCSZ.Location = New System.Drawing.Point(8, 164)
        Me.lblCSZ.Name = "lblCSZ"
        Me.lblCSZ.Size = New System.Drawing.Size(72, 16)
        Me.lblCSZ.TabIndex = 15
        Me.lblCSZ.Text = "CSZ:"
        '
        'lblCSZValue
        '
        Me.lblCSZValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCSZValue.ForeColor = System.Drawing.Color.Black
        Me.lblCSZValue.Location = New System.Drawing.Point(84, 164)
        Me.lblCSZValue.Name = "lblCSZValue"
        Me.lblCSZValue.Size = New System.Drawing.Size(148, 16)
        Me.lblCSZValue.TabIndex = 7
        Me.lblCSZValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblHomePhone
        '
        Me.lblHomePhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblHomePhone.Location = New System.Drawing.Point(8, 184)
        Me.lblHomePhone.Name = "lblHomePhone"
        Me.lblHomePhone.Size = New System.Drawing.Size(72, 16)
        Me.lblHomePhone.TabIndex = 4
        Me.lblHomePhone.Text = "Home:"
        '
        'lblHomePhoneValue
        '
        Me.lblHomePhoneValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblHomePhoneValue.ForeColor = System.Drawing.Color.Black
        Me.lblHomePhoneValue.Location = New System.Drawing.Point(84, 184)
        Me.lblHomePhoneValue.Name = "lblHomePhoneValue"
        Me.lblHomePhoneValue.Size = New System.Drawing.Size(148, 16)
        Me.lblHomePhoneValue.TabIndex = 5
        '
        'lblWorkPhone
        '
        Me.lblWorkPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblWorkPhone.Location = New System.Drawing.Point(8, 204)
        Me.lblWorkPhone.Name = "lblWorkPhone"
        Me.lblWorkPhone.Size = New System.Drawing.Size(72, 16)
        Me.lblWorkPhone.TabIndex = 14
        Me.lblWorkPhone.Text = "Work:"
        '
        'lblWorkPhoneValue
        '
        Me.lblWorkPhoneValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblWorkPhoneValue.ForeColor = System.Drawing.Color.Black
        Me.lblWorkPhoneValue.Location = New System.Drawing.Point(84, 204)
        Me.lblWorkPhoneValue.Name = "lblWorkPhoneValue"
        Me.lblWorkPhoneValue.Size = New System.Drawing.Size(148, 16)
        Me.lblWorkPhoneValue.TabIndex = 3
        '
        'lblMobilePhone
        '
        Me.lblMobilePhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMobilePhone.Location = New System.Drawing.Point(8, 224)
        Me.lblMobilePhone.Name = "lblMobilePhone"
        Me.lblMobilePhone.Size = New System.Drawing.Size(72, 16)
        Me.lblMobilePhone.TabIndex = 13
        Me.lblMobilePhone.Text = "Mobile:"
        '
        'lblMobilePhoneValue
        '
        Me.lblMobilePhoneValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMobilePhoneValue.ForeColor = System.Drawing.Color.Black
        Me.lblMobilePhoneValue.Location = New System.Drawing.Point(84, 224)
        Me.lblMobilePhoneValue.Name = "lblMobilePhoneValue"
        Me.lblMobilePhoneValue.Size = New System.Drawing.Size(148, 16)
        Me.lblMobilePhoneValue.TabIndex = 6
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.TabIndex = 12
        Me.btnBack.Text = "Back"
        '
        'frmResidentContactDetail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lblAddressValue)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.lblWorkPhoneValue)
        Me.Controls.Add(Me.lblHomePhone)
        Me.Controls.Add(Me.lblHomePhoneValue)
        Me.Controls.Add(Me.lblMobilePhoneValue)
        Me.Controls.Add(Me.lblCSZValue)
        Me.Controls.Add(Me.lblPHIAccessValue)
        Me.Controls.Add(Me.lblRelationshipTypeValue)
        Me.Controls.Add(Me.lblRolesValue)
        Me.Controls.Add(Me.lblNameValue)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.lblMobilePhone)
        Me.Controls.Add(Me.lblWorkPhone)
        Me.Controls.Add(Me.lblCSZ)
        Me.Controls.Add(Me.lblPHIAccess)
        Me.Controls.Add(Me.lblRoles)
        Me.Controls.Add(Me.lblRelationshipType)
        Me.Controls.Add(Me.lblName)
        Me.Name = "frmResidentContactDetail"
        Me.Text = "Contact Detail"
        Me.ResumeLayout(False)

    End Sub

End Class
