Partial Class frmPrivatePhysicianDetail
    Inherits RENBEBEX.Classes.Controls.FormExt


    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lblFirst As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMiddle As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblGender As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblTitle As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblState As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAddress2Value As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAddressValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStateValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCountry As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhoneValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFaxValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhone As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFax As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblLast As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPrefix As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPrefixValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblLastValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMiddleValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblTitleValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFirstValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCountryValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblTypeValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSpecialityValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSpeciality As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblCityValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCity As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblZipValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblZip As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSuffixValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSuffix As RENBEBEX.Classes.Controls.LabelExt

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.lblSuffixValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSuffix = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCityValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCity = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCountryValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCountry = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblZipValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStateValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAddressValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFirstValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblTitleValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMiddleValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblLastValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPrefixValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblZip = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblState = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAddress2Value = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFirst = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMiddle = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblLast = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblGender = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblTitle = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPrefix = New RENBEBEX.Classes.Controls.LabelExt
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblFax = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblTypeValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSpecialityValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhoneValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblType = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSpeciality = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFaxValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhone = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        '
        'frmPrivatePhysicianDetail
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.tabMain)
        Me.Text = "Private Physicians"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.TabPage1)
        Me.tabMain.Controls.Add(Me.TabPage2)
        Me.tabMain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tabMain.Location = New System.Drawing.Point(-4, -4)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(248, 240)
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.lblSuffixValue)
        Me.TabPage1.Controls.Add(Me.lblSuffix)
        Me.TabPage1.Controls.Add(Me.lblCityValue)
        Me.TabPage1.Controls.Add(Me.lblCity)
        Me.TabPage1.Controls.Add(Me.lblCountryValue)
        Me.TabPage1.Controls.Add(Me.lblCountry)
        Me.TabPage1.Controls.Add(Me.lblZipValue)
        Me.TabPage1.Controls.Add(Me.lblStateValue)
        Me.TabPage1.Controls.Add(Me.lblAddressValue)
        Me.TabPage1.Controls.Add(Me.lblFirstValue)
        Me.TabPage1.Controls.Add(Me.lblTitleValue)
        Me.TabPage1.Controls.Add(Me.lblMiddleValue)
        Me.TabPage1.Controls.Add(Me.lblLastValue)
        Me.TabPage1.Controls.Add(Me.lblPrefixValue)
        Me.TabPage1.Controls.Add(Me.lblZip)
        Me.TabPage1.Controls.Add(Me.lblState)
        Me.TabPage1.Controls.Add(Me.lblAddress2Value)
        Me.TabPage1.Controls.Add(Me.lblFirst)
        Me.TabPage1.Controls.Add(Me.lblMiddle)
        Me.TabPage1.Controls.Add(Me.lblLast)
        Me.TabPage1.Controls.Add(Me.lblGender)
        Me.TabPage1.Controls.Add(Me.lblTitle)
        Me.TabPage1.Controls.Add(Me.lblPrefix)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(240, 211)
        Me.TabPage1.Text = "Page 1"
        '
        'lblSuffixValue
        '
        Me.lblSuffixValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSuffixValue.ForeColor = System.Drawing.Color.Black
        Me.lblSuffixValue.Location = New System.Drawing.Point(184, 52)
        Me.lblSuffixValue.Size = New System.Drawing.Size(52, 16)
        Me.lblSuffixValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblSuffix
        '
        Me.lblSuffix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSuffix.Location = New System.Drawing.Point(136, 52)
        Me.lblSuffix.Size = New System.Drawing.Size(40, 16)
        Me.lblSuffix.Text = "Suffix:"
        Me.lblSuffix.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'lblCityValue
        '
        Me.lblCityValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCityValue.ForeColor = System.Drawing.Color.Black
        Me.lblCityValue.Location = New System.Drawing.Point(56, 152)
        Me.lblCityValue.Size = New System.Drawing.Size(180, 16)
        Me.lblCityValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCity.Location = New System.Drawing.Point(4, 152)
        Me.lblCity.Size = New System.Drawing.Size(52, 16)
        Me.lblCity.Text = "City:"
        '
        'lblCountryValue
        '
        Me.lblCountryValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCountryValue.ForeColor = System.Drawing.Color.Black
        Me.lblCountryValue.Location = New System.Drawing.Point(56, 192)
        Me.lblCountryValue.Size = New System.Drawing.Size(180, 16)
        Me.lblCountryValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblCountry
        '
        Me.lblCountry.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCountry.Location = New System.Drawing.Point(4, 192)
        Me.lblCountry.Size = New System.Drawing.Size(52, 16)
        Me.lblCountry.Text = "Country:"
        '
        'lblZipValue
        '
        Me.lblZipValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblZipValue.ForeColor = System.Drawing.Color.Black
        Me.lblZipValue.Location = New System.Drawing.Point(184, 172)
        Me.lblZipValue.Size = New System.Drawing.Size(52, 16)
        Me.lblZipValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblStateValue
        '
        Me.lblStateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStateValue.ForeColor = System.Drawing.Color.Black
        Me.lblStateValue.Location = New System.Drawing.Point(56, 172)
        Me.lblStateValue.Size = New System.Drawing.Size(60, 16)
        Me.lblStateValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblAddressValue
        '
        Me.lblAddressValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAddressValue.ForeColor = System.Drawing.Color.Black
        Me.lblAddressValue.Location = New System.Drawing.Point(56, 112)
        Me.lblAddressValue.Size = New System.Drawing.Size(180, 16)
        Me.lblAddressValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblFirstValue
        '
        Me.lblFirstValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFirstValue.ForeColor = System.Drawing.Color.Black
        Me.lblFirstValue.Location = New System.Drawing.Point(56, 72)
        Me.lblFirstValue.Size = New System.Drawing.Size(76, 16)
        Me.lblFirstValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblTitleValue
        '
        Me.lblTitleValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitleValue.ForeColor = System.Drawing.Color.Black
        Me.lblTitleValue.Location = New System.Drawing.Point(56, 32)
        Me.lblTitleValue.Size = New System.Drawing.Size(180, 16)
        Me.lblTitleValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblMiddleValue
        '
        Me.lblMiddleValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMiddleValue.ForeColor = System.Drawing.Color.Black
        Me.lblMiddleValue.Location = New System.Drawing.Point(56, 92)
        Me.lblMiddleValue.Size = New System.Drawing.Size(180, 16)
        Me.lblMiddleValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblLastValue
        '
        Me.lblLastValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLastValue.ForeColor = System.Drawing.Color.Black
        Me.lblLastValue.Location = New System.Drawing.Point(56, 52)
        Me.lblLastValue.Size = New System.Drawing.Size(76, 16)
        Me.lblLastValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblPrefixValue
        '
        Me.lblPrefixValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrefixValue.ForeColor = System.Drawing.Color.Black
        Me.lblPrefixValue.Location = New System.Drawing.Point(184, 72)
        Me.lblPrefixValue.Size = New System.Drawing.Size(52, 16)
        Me.lblPrefixValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblZip
        '
        Me.lblZip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblZip.Location = New System.Drawing.Point(136, 172)
        Me.lblZip.Size = New System.Drawing.Size(40, 16)
        Me.lblZip.Text = "ZIP:"
        Me.lblZip.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'lblState
        '
        Me.lblState.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblState.Location = New System.Drawing.Point(4, 172)
        Me.lblState.Size = New System.Drawing.Size(52, 16)
        Me.lblState.Text = "State:"
        '
        'lblAddress2Value
        '
        Me.lblAddress2Value.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAddress2Value.ForeColor = System.Drawing.Color.Black
        Me.lblAddress2Value.Location = New System.Drawing.Point(56, 132)
        Me.lblAddress2Value.Size = New System.Drawing.Size(180, 16)
        Me.lblAddress2Value.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblFirst
        '
        Me.lblFirst.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFirst.Location = New System.Drawing.Point(4, 72)
        Me.lblFirst.Size = New System.Drawing.Size(52, 16)
        Me.lblFirst.Text = "First:"
        '
        'lblMiddle
        '
        Me.lblMiddle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMiddle.Location = New System.Drawing.Point(4, 92)
        Me.lblMiddle.Size = New System.Drawing.Size(52, 16)
        Me.lblMiddle.Text = "Middle:"
        '
        'lblLast
        '
        Me.lblLast.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLast.Location = New System.Drawing.Point(4, 52)
        Me.lblLast.Size = New System.Drawing.Size(52, 16)
        Me.lblLast.Text = "Last:"
        '
        'lblGender
        '
        Me.lblGender.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGender.Location = New System.Drawing.Point(4, 112)
        Me.lblGender.Size = New System.Drawing.Size(52, 16)
        Me.lblGender.Text = "Street:"
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(4, 32)
        Me.lblTitle.Size = New System.Drawing.Size(52, 16)
        Me.lblTitle.Text = "Title:"
        '
        'lblPrefix
        '
        Me.lblPrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrefix.Location = New System.Drawing.Point(136, 72)
        Me.lblPrefix.Size = New System.Drawing.Size(40, 16)
        Me.lblPrefix.Text = "Prefix:"
        Me.lblPrefix.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.lblFax)
        Me.TabPage2.Controls.Add(Me.lblTypeValue)
        Me.TabPage2.Controls.Add(Me.lblSpecialityValue)
        Me.TabPage2.Controls.Add(Me.lblPhoneValue)
        Me.TabPage2.Controls.Add(Me.lblType)
        Me.TabPage2.Controls.Add(Me.lblSpeciality)
        Me.TabPage2.Controls.Add(Me.lblFaxValue)
        Me.TabPage2.Controls.Add(Me.lblPhone)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(240, 211)
        Me.TabPage2.Text = "Page 2"
        '
        'lblFax
        '
        Me.lblFax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFax.Location = New System.Drawing.Point(4, 52)
        Me.lblFax.Size = New System.Drawing.Size(52, 16)
        Me.lblFax.Text = "Fax:"
        '
        'lblTypeValue
        '
        Me.lblTypeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTypeValue.ForeColor = System.Drawing.Color.Black
        Me.lblTypeValue.Location = New System.Drawing.Point(60, 72)
        Me.lblTypeValue.Size = New System.Drawing.Size(176, 16)
        Me.lblTypeValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblSpecialityValue
        '
        Me.lblSpecialityValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSpecialityValue.ForeColor = System.Drawing.Color.Black
        Me.lblSpecialityValue.Location = New System.Drawing.Point(60, 92)
        Me.lblSpecialityValue.Size = New System.Drawing.Size(176, 16)
        Me.lblSpecialityValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblPhoneValue
        '
        Me.lblPhoneValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhoneValue.ForeColor = System.Drawing.Color.Black
        Me.lblPhoneValue.Location = New System.Drawing.Point(60, 32)
        Me.lblPhoneValue.Size = New System.Drawing.Size(176, 16)
        Me.lblPhoneValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblType.Location = New System.Drawing.Point(4, 72)
        Me.lblType.Size = New System.Drawing.Size(52, 16)
        Me.lblType.Text = "Type:"
        '
        'lblSpeciality
        '
        Me.lblSpeciality.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSpeciality.Location = New System.Drawing.Point(4, 92)
        Me.lblSpeciality.Size = New System.Drawing.Size(52, 16)
        Me.lblSpeciality.Text = "Speclty:"
        '
        'lblFaxValue
        '
        Me.lblFaxValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFaxValue.ForeColor = System.Drawing.Color.Black
        Me.lblFaxValue.Location = New System.Drawing.Point(60, 52)
        Me.lblFaxValue.Size = New System.Drawing.Size(176, 16)
        Me.lblFaxValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhone.Location = New System.Drawing.Point(4, 32)
        Me.lblPhone.Size = New System.Drawing.Size(52, 16)
        Me.lblPhone.Text = "Phone:"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"

    End Sub

End Class
