Partial Public Class frmAdminRecordList
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lbxAdminRecord As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cbxType As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents btnSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnResidentDetail As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnAdvanced As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblFacility As System.Windows.Forms.Label
    Friend WithEvents cbxFacility As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents cbxUnit As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents cbxMedicationCart As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblMedicationCart As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtLastName As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents cbxShow As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblShow As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lbxAdminRecord = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.lblType = New System.Windows.Forms.Label
        Me.cbxType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnResidentDetail = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnAdvanced = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblFacility = New System.Windows.Forms.Label
        Me.cbxFacility = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblUnit = New System.Windows.Forms.Label
        Me.cbxUnit = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblMedicationCart = New System.Windows.Forms.Label
        Me.cbxMedicationCart = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.txtFirstName = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.txtLastName = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblLastName = New System.Windows.Forms.Label
        Me.cbxShow = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblShow = New System.Windows.Forms.Label
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 240)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'lbxAdminRecord
        '
        Me.lbxAdminRecord.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxAdminRecord.Location = New System.Drawing.Point(4, 52)
        Me.lbxAdminRecord.Size = New System.Drawing.Size(232, 186)
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblType.ForeColor = System.Drawing.Color.Red
        Me.lblType.Location = New System.Drawing.Point(4, 6)
        Me.lblType.Size = New System.Drawing.Size(40, 16)
        Me.lblType.Text = "View:"
        '
        'cbxType
        '
        Me.cbxType.ListBoxHeight = 62
        Me.cbxType.Location = New System.Drawing.Point(52, 4)
        Me.cbxType.SelectedRow = 0
        Me.cbxType.Size = New System.Drawing.Size(110, 20)
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSearch.Location = New System.Drawing.Point(166, 4)
        Me.btnSearch.Size = New System.Drawing.Size(70, 20)
        Me.btnSearch.Text = "Search"
        '
        'btnResidentDetail
        '
        Me.btnResidentDetail.BackColor = System.Drawing.SystemColors.Control
        Me.btnResidentDetail.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnResidentDetail.Enabled = False
        Me.btnResidentDetail.Location = New System.Drawing.Point(60, 240)
        Me.btnResidentDetail.Size = New System.Drawing.Size(96, 20)
        Me.btnResidentDetail.Text = "Res Details"
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(160, 240)
        Me.btnNext.Size = New System.Drawing.Size(76, 20)
        Me.btnNext.Text = "Next"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdvanced.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnAdvanced.Location = New System.Drawing.Point(166, 28)
        Me.btnAdvanced.Size = New System.Drawing.Size(70, 20)
        Me.btnAdvanced.Text = "Advanced"
        '
        'lblFacility
        '
        Me.lblFacility.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFacility.ForeColor = System.Drawing.Color.Gray
        Me.lblFacility.Location = New System.Drawing.Point(4, 56)
        Me.lblFacility.Size = New System.Drawing.Size(40, 16)
        Me.lblFacility.Text = "Facil:"
        '
        'cbxFacility
        '
        Me.cbxFacility.ListBoxHeight = 62
        Me.cbxFacility.Location = New System.Drawing.Point(44, 52)
        Me.cbxFacility.SelectedRow = 0
        Me.cbxFacility.Size = New System.Drawing.Size(192, 20)
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUnit.ForeColor = System.Drawing.Color.Gray
        Me.lblUnit.Location = New System.Drawing.Point(4, 80)
        Me.lblUnit.Size = New System.Drawing.Size(40, 16)
        Me.lblUnit.Text = "Unit:"
        '
        'cbxUnit
        '
        Me.cbxUnit.ListBoxHeight = 62
        Me.cbxUnit.Location = New System.Drawing.Point(44, 76)
        Me.cbxUnit.SelectedRow = 0
        Me.cbxUnit.Size = New System.Drawing.Size(192, 20)
        '
        'lblMedicationCart
        '
        Me.lblMedicationCart.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMedicationCart.ForeColor = System.Drawing.Color.Gray
        Me.lblMedicationCart.Location = New System.Drawing.Point(4, 104)
        Me.lblMedicationCart.Size = New System.Drawing.Size(40, 16)
        Me.lblMedicationCart.Text = "Cart:"
        '
        'cbxMedicationCart
        '
        Me.cbxMedicationCart.ListBoxHeight = 62
        Me.cbxMedicationCart.Location = New System.Drawing.Point(44, 100)
        Me.cbxMedicationCart.SelectedRow = 0
        Me.cbxMedicationCart.Size = New System.Drawing.Size(192, 20)
        '
        'txtFirstName
        '
        Me.txtFirstName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtFirstName.Location = New System.Drawing.Point(44, 150)
        Me.txtFirstName.MaxLength = 50
        Me.txtFirstName.strHelpText = Nothing
        Me.txtFirstName.Text = ""
        Me.txtFirstName.Validation = ""
        '
        'lblFirstName
        '
        Me.lblFirstName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFirstName.ForeColor = System.Drawing.Color.Gray
        Me.lblFirstName.Location = New System.Drawing.Point(4, 154)
        Me.lblFirstName.Size = New System.Drawing.Size(40, 16)
        Me.lblFirstName.Text = "First:"
        '
        'txtLastName
        '
        Me.txtLastName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtLastName.Location = New System.Drawing.Point(44, 124)
        Me.txtLastName.MaxLength = 50
        Me.txtLastName.strHelpText = Nothing
        Me.txtLastName.Text = ""
        Me.txtLastName.Validation = ""
        '
        'lblLastName
        '
        Me.lblLastName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLastName.ForeColor = System.Drawing.Color.Gray
        Me.lblLastName.Location = New System.Drawing.Point(4, 128)
        Me.lblLastName.Size = New System.Drawing.Size(40, 16)
        Me.lblLastName.Text = "Last:"
        '
        'cbxShow
        '
        Me.cbxShow.ListBoxHeight = 62
        Me.cbxShow.ListBoxHPlacement = RENBEBEX.Classes.Controls.ComboBoxListHPlacement.ListBoxDropLeftExtend
        Me.cbxShow.ListBoxWidth = 150
        Me.cbxShow.Location = New System.Drawing.Point(52, 28)
        Me.cbxShow.SelectedRow = 0
        Me.cbxShow.Size = New System.Drawing.Size(110, 20)
        '
        'lblShow
        '
        Me.lblShow.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblShow.ForeColor = System.Drawing.Color.Gray
        Me.lblShow.Location = New System.Drawing.Point(4, 30)
        Me.lblShow.Size = New System.Drawing.Size(48, 16)
        Me.lblShow.Text = "Show:"
        '
        'frmAdminRecordList
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.lblMedicationCart)
        Me.Controls.Add(Me.cbxMedicationCart)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.cbxUnit)
        Me.Controls.Add(Me.lblFacility)
        Me.Controls.Add(Me.cbxFacility)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.cbxType)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnResidentDetail)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblFirstName)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.lblLastName)
        Me.Controls.Add(Me.lbxAdminRecord)
        Me.Controls.Add(Me.cbxShow)
        Me.Controls.Add(Me.lblShow)
        Me.Text = "Administration"

    End Sub

End Class
