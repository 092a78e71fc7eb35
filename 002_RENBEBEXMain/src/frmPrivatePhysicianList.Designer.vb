Option Strict On
Option Explicit On

Partial Class frmPrivatePhysicianList
    Inherits RENBEBEX.Classes.Controls.FormExt

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   //DESIGNER INFO
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#Region " Windows Form Designer generated code "

    '   //DESIGNER VARIABLES
    Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblGrayFax As System.Windows.Forms.Label
    Friend WithEvents lblGrayPhone As System.Windows.Forms.Label
    Friend WithEvents lblGraySpecialty As System.Windows.Forms.Label
    Friend WithEvents lblGraytype As System.Windows.Forms.Label
    Friend WithEvents lblGrayFaxValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayPhoneValue As System.Windows.Forms.Label
    Friend WithEvents lblGraySpecialtyValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayTypeValue As System.Windows.Forms.Label
    Friend WithEvents lbxPhysician As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar

    '   //DESIGNER SETUP
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.lbxPhysician = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblGrayFaxValue = New System.Windows.Forms.Label
        Me.lblGrayPhoneValue = New System.Windows.Forms.Label
        Me.lblGraySpecialtyValue = New System.Windows.Forms.Label
        Me.lblGrayFax = New System.Windows.Forms.Label
        Me.lblGrayPhone = New System.Windows.Forms.Label
        Me.lblGrayTypeValue = New System.Windows.Forms.Label
        Me.lblGraySpecialty = New System.Windows.Forms.Label
        Me.lblGraytype = New System.Windows.Forms.Label
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        '
        'frmPrivatePhysicianList
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.lbxPhysician)
        Me.Controls.Add(Me.ResidentBar)
        Me.Text = "Private Physicians"
        '
        'lbxPhysician
        '
        Me.lbxPhysician.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxPhysician.Location = New System.Drawing.Point(4, 28)
        Me.lbxPhysician.SelectedRow = -1
        Me.lbxPhysician.Size = New System.Drawing.Size(232, 148)
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblGrayFaxValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayPhoneValue)
        Me.pnlDetails.Controls.Add(Me.lblGraySpecialtyValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayFax)
        Me.pnlDetails.Controls.Add(Me.lblGrayPhone)
        Me.pnlDetails.Controls.Add(Me.lblGrayTypeValue)
        Me.pnlDetails.Controls.Add(Me.lblGraySpecialty)
        Me.pnlDetails.Controls.Add(Me.lblGraytype)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 180)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 60)
        '
        'lblGrayFaxValue
        '
        Me.lblGrayFaxValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayFaxValue.Location = New System.Drawing.Point(62, 44)
        Me.lblGrayFaxValue.Size = New System.Drawing.Size(168, 14)
        '
        'lblGrayPhoneValue
        '
        Me.lblGrayPhoneValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayPhoneValue.Location = New System.Drawing.Point(62, 30)
        Me.lblGrayPhoneValue.Size = New System.Drawing.Size(168, 14)
        '
        'lblGraySpecialtyValue
        '
        Me.lblGraySpecialtyValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGraySpecialtyValue.Location = New System.Drawing.Point(62, 16)
        Me.lblGraySpecialtyValue.Size = New System.Drawing.Size(168, 14)
        '
        'lblGrayFax
        '
        Me.lblGrayFax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayFax.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayFax.Location = New System.Drawing.Point(2, 44)
        Me.lblGrayFax.Size = New System.Drawing.Size(60, 14)
        Me.lblGrayFax.Text = "Fax:"
        '
        'lblGrayPhone
        '
        Me.lblGrayPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayPhone.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayPhone.Location = New System.Drawing.Point(2, 30)
        Me.lblGrayPhone.Size = New System.Drawing.Size(60, 14)
        Me.lblGrayPhone.Text = "Phone:"
        '
        'lblGrayTypeValue
        '
        Me.lblGrayTypeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayTypeValue.Location = New System.Drawing.Point(62, 2)
        Me.lblGrayTypeValue.Size = New System.Drawing.Size(168, 14)
        '
        'lblGraySpecialty
        '
        Me.lblGraySpecialty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGraySpecialty.ForeColor = System.Drawing.Color.Gray
        Me.lblGraySpecialty.Location = New System.Drawing.Point(2, 16)
        Me.lblGraySpecialty.Size = New System.Drawing.Size(60, 14)
        Me.lblGraySpecialty.Text = "Specialty:"
        '
        'lblGraytype
        '
        Me.lblGraytype.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGraytype.ForeColor = System.Drawing.Color.Gray
        Me.lblGraytype.Location = New System.Drawing.Point(2, 2)
        Me.lblGraytype.Size = New System.Drawing.Size(60, 14)
        Me.lblGraytype.Text = "Type:"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"

    End Sub

#End Region

End Class
