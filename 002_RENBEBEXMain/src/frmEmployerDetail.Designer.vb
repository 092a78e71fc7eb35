Partial Public Class frmEmployerDetail
    Inherits RENBEBEX.Classes.Controls.FormExt

    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lblCity As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCountryValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCountry As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblZipValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStateValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblZip As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblState As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage

    ' Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents lblAddress2Value As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCityValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblNameValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAddressValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStatusValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAddress As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblName As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStatus As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEmailValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEmail As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblTitle As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFax As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhoneValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFaxValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhone As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblTitleValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblmpIDValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblmpID As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDivValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDiv As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDeptValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDept As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEndDateValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEndDate As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStartDateValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStartDate As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblNotes As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtNotesValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblFax = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblPhoneValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblFaxValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblPhone = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblAddress2Value = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblCity = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblCountryValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblCountry = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblZipValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblStateValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblCityValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblNameValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblAddressValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblStatusValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblZip = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblState = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblAddress = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblName = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblStatus = New RENBEBEX.Classes.Controls.LabelExt()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtNotesValue = New RENBEBEX.Classes.Controls.TextBoxExt()
        Me.lblNotes = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblEndDateValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblEndDate = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblStartDateValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblStartDate = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblDivValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblDiv = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblDeptValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblDept = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblmpIDValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblmpID = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblTitleValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblEmailValue = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblEmail = New RENBEBEX.Classes.Controls.LabelExt()
        Me.lblTitle = New RENBEBEX.Classes.Controls.LabelExt()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar()
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.tabMain)
        Me.Text = "Employer Detail"
        Me.tabMain.Controls.Add(Me.TabPage1)
        Me.tabMain.Controls.Add(Me.TabPage2)
        Me.tabMain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tabMain.Location = New System.Drawing.Point(-4, -4)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(248, 240)
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.lblFax)
        Me.TabPage1.Controls.Add(Me.lblPhoneValue)
        Me.TabPage1.Controls.Add(Me.lblFaxValue)
        Me.TabPage1.Controls.Add(Me.lblPhone)
        Me.TabPage1.Controls.Add(Me.lblAddress2Value)
        Me.TabPage1.Controls.Add(Me.lblCity)
        Me.TabPage1.Controls.Add(Me.lblCountryValue)
        Me.TabPage1.Controls.Add(Me.lblCountry)
        Me.TabPage1.Controls.Add(Me.lblZipValue)
        Me.TabPage1.Controls.Add(Me.lblStateValue)
        Me.TabPage1.Controls.Add(Me.lblCityValue)
        Me.TabPage1.Controls.Add(Me.lblNameValue)
        Me.TabPage1.Controls.Add(Me.lblAddressValue)
        Me.TabPage1.Controls.Add(Me.lblStatusValue)
        Me.TabPage1.Controls.Add(Me.lblZip)
        Me.TabPage1.Controls.Add(Me.lblState)
        Me.TabPage1.Controls.Add(Me.lblAddress)
        Me.TabPage1.Controls.Add(Me.lblName)
        Me.TabPage1.Controls.Add(Me.lblStatus)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(240, 211)
        Me.TabPage1.Text = "Page 1"
        Me.lblFax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFax.Location = New System.Drawing.Point(4, 192)
        Me.lblFax.Size = New System.Drawing.Size(52, 16)
        Me.lblFax.Text = "Fax:"
        Me.lblPhoneValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhoneValue.ForeColor = System.Drawing.Color.Black
        Me.lblPhoneValue.Location = New System.Drawing.Point(60, 172)
        Me.lblPhoneValue.Size = New System.Drawing.Size(176, 16)
        Me.lblFaxValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFaxValue.ForeColor = System.Drawing.Color.Black
        Me.lblFaxValue.Location = New System.Drawing.Point(60, 192)
        Me.lblFaxValue.Size = New System.Drawing.Size(176, 16)
        Me.lblPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhone.Location = New System.Drawing.Point(4, 172)
        Me.lblPhone.Size = New System.Drawing.Size(52, 16)
        Me.lblPhone.Text = "Phone:"
        Me.lblAddress2Value.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAddress2Value.ForeColor = System.Drawing.Color.Black
        Me.lblAddress2Value.Location = New System.Drawing.Point(60, 92)
        Me.lblAddress2Value.Size = New System.Drawing.Size(176, 16)
        Me.lblCity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCity.Location = New System.Drawing.Point(4, 112)
        Me.lblCity.Size = New System.Drawing.Size(52, 16)
        Me.lblCity.Text = "City:"
        Me.lblCountryValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCountryValue.ForeColor = System.Drawing.Color.Black
        Me.lblCountryValue.Location = New System.Drawing.Point(60, 152)
        Me.lblCountryValue.Size = New System.Drawing.Size(176, 16)
        Me.lblCountry.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCountry.Location = New System.Drawing.Point(4, 152)
        Me.lblCountry.Size = New System.Drawing.Size(52, 16)
        Me.lblCountry.Text = "Country:"
        Me.lblZipValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblZipValue.ForeColor = System.Drawing.Color.Black
        Me.lblZipValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MiddleEllipsis
        Me.lblZipValue.Location = New System.Drawing.Point(180, 132)
        Me.lblZipValue.Size = New System.Drawing.Size(56, 16)
        Me.lblStateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStateValue.ForeColor = System.Drawing.Color.Black
        Me.lblStateValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MiddleEllipsis
        Me.lblStateValue.Location = New System.Drawing.Point(60, 132)
        Me.lblStateValue.Size = New System.Drawing.Size(56, 16)
        Me.lblCityValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCityValue.ForeColor = System.Drawing.Color.Black
        Me.lblCityValue.Location = New System.Drawing.Point(60, 112)
        Me.lblCityValue.Size = New System.Drawing.Size(176, 16)
        Me.lblNameValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNameValue.ForeColor = System.Drawing.Color.Black
        Me.lblNameValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MiddleEllipsis
        Me.lblNameValue.Location = New System.Drawing.Point(60, 32)
        Me.lblNameValue.Size = New System.Drawing.Size(176, 16)
        Me.lblAddressValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAddressValue.ForeColor = System.Drawing.Color.Black
        Me.lblAddressValue.Location = New System.Drawing.Point(60, 72)
        Me.lblAddressValue.Size = New System.Drawing.Size(176, 16)
        Me.lblStatusValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatusValue.ForeColor = System.Drawing.Color.Black
        Me.lblStatusValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MiddleEllipsis
        Me.lblStatusValue.Location = New System.Drawing.Point(60, 52)
        Me.lblStatusValue.Size = New System.Drawing.Size(176, 16)
        Me.lblZip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblZip.Location = New System.Drawing.Point(124, 132)
        Me.lblZip.Size = New System.Drawing.Size(52, 16)
        Me.lblZip.Text = "ZIP:"
        Me.lblZip.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        Me.lblState.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblState.Location = New System.Drawing.Point(4, 132)
        Me.lblState.Size = New System.Drawing.Size(52, 16)
        Me.lblState.Text = "State:"
        Me.lblAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAddress.Location = New System.Drawing.Point(4, 72)
        Me.lblAddress.Size = New System.Drawing.Size(52, 16)
        Me.lblAddress.Text = "Address:"
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblName.Location = New System.Drawing.Point(4, 32)
        Me.lblName.Size = New System.Drawing.Size(52, 16)
        Me.lblName.Text = "Name:"
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(4, 52)
        Me.lblStatus.Size = New System.Drawing.Size(52, 16)
        Me.lblStatus.Text = "Status:"
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.txtNotesValue)
        Me.TabPage2.Controls.Add(Me.lblNotes)
        Me.TabPage2.Controls.Add(Me.lblEndDateValue)
        Me.TabPage2.Controls.Add(Me.lblEndDate)
        Me.TabPage2.Controls.Add(Me.lblStartDateValue)
        Me.TabPage2.Controls.Add(Me.lblStartDate)
        Me.TabPage2.Controls.Add(Me.lblDivValue)
        Me.TabPage2.Controls.Add(Me.lblDiv)
        Me.TabPage2.Controls.Add(Me.lblDeptValue)
        Me.TabPage2.Controls.Add(Me.lblDept)
        Me.TabPage2.Controls.Add(Me.lblmpIDValue)
        Me.TabPage2.Controls.Add(Me.lblmpID)
        Me.TabPage2.Controls.Add(Me.lblTitleValue)
        Me.TabPage2.Controls.Add(Me.lblEmailValue)
        Me.TabPage2.Controls.Add(Me.lblEmail)
        Me.TabPage2.Controls.Add(Me.lblTitle)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(240, 211)
        Me.TabPage2.Text = "Page 2"
        Me.txtNotesValue.BackColor = System.Drawing.Color.White
        Me.txtNotesValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtNotesValue.ForeColor = System.Drawing.Color.Black
        Me.txtNotesValue.Location = New System.Drawing.Point(48, 152)
        Me.txtNotesValue.Multiline = True
        Me.txtNotesValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotesValue.Size = New System.Drawing.Size(184, 48)
        Me.txtNotesValue.strHelpText = Nothing
        Me.txtNotesValue.SuppressAutoSIP = True
        Me.txtNotesValue.Text = ""
        Me.lblNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNotes.Location = New System.Drawing.Point(4, 152)
        Me.lblNotes.Size = New System.Drawing.Size(52, 16)
        Me.lblNotes.Text = "Notes:"
        Me.lblEndDateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEndDateValue.ForeColor = System.Drawing.Color.Black
        Me.lblEndDateValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MiddleEllipsis
        Me.lblEndDateValue.Location = New System.Drawing.Point(164, 132)
        Me.lblEndDateValue.Size = New System.Drawing.Size(72, 16)
        Me.lblEndDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEndDate.Location = New System.Drawing.Point(128, 132)
        Me.lblEndDate.Size = New System.Drawing.Size(32, 16)
        Me.lblEndDate.Text = "End:"
        Me.lblEndDate.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        Me.lblStartDateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStartDateValue.ForeColor = System.Drawing.Color.Black
        Me.lblStartDateValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MiddleEllipsis
        Me.lblStartDateValue.Location = New System.Drawing.Point(48, 132)
        Me.lblStartDateValue.Size = New System.Drawing.Size(76, 16)
        Me.lblStartDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStartDate.Location = New System.Drawing.Point(4, 132)
        Me.lblStartDate.Size = New System.Drawing.Size(44, 16)
        Me.lblStartDate.Text = "Start:"
        Me.lblDivValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDivValue.ForeColor = System.Drawing.Color.Black
        Me.lblDivValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MiddleEllipsis
        Me.lblDivValue.Location = New System.Drawing.Point(48, 92)
        Me.lblDivValue.Size = New System.Drawing.Size(188, 16)
        Me.lblDiv.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDiv.Location = New System.Drawing.Point(4, 92)
        Me.lblDiv.Size = New System.Drawing.Size(44, 16)
        Me.lblDiv.Text = "Div:"
        Me.lblDeptValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDeptValue.ForeColor = System.Drawing.Color.Black
        Me.lblDeptValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MiddleEllipsis
        Me.lblDeptValue.Location = New System.Drawing.Point(48, 72)
        Me.lblDeptValue.Size = New System.Drawing.Size(188, 16)
        Me.lblDept.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDept.Location = New System.Drawing.Point(4, 72)
        Me.lblDept.Size = New System.Drawing.Size(44, 16)
        Me.lblDept.Text = "Dept:"
        Me.lblmpIDValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblmpIDValue.ForeColor = System.Drawing.Color.Black
        Me.lblmpIDValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MiddleEllipsis
        Me.lblmpIDValue.Location = New System.Drawing.Point(48, 112)
        Me.lblmpIDValue.Size = New System.Drawing.Size(188, 16)
        Me.lblmpID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblmpID.Location = New System.Drawing.Point(4, 112)
        Me.lblmpID.Size = New System.Drawing.Size(44, 16)
        Me.lblmpID.Text = "EmpID:"
        Me.lblTitleValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitleValue.ForeColor = System.Drawing.Color.Black
        Me.lblTitleValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MiddleEllipsis
        Me.lblTitleValue.Location = New System.Drawing.Point(48, 52)
        Me.lblTitleValue.Size = New System.Drawing.Size(188, 16)
        Me.lblEmailValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEmailValue.ForeColor = System.Drawing.Color.Black
        Me.lblEmailValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.MiddleEllipsis
        Me.lblEmailValue.Location = New System.Drawing.Point(48, 32)
        Me.lblEmailValue.Size = New System.Drawing.Size(188, 16)
        Me.lblEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEmail.Location = New System.Drawing.Point(4, 32)
        Me.lblEmail.Size = New System.Drawing.Size(44, 16)
        Me.lblEmail.Text = "Email:"
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(4, 52)
        Me.lblTitle.Size = New System.Drawing.Size(44, 16)
        Me.lblTitle.Text = "Title:"
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"

    End Sub

End Class
