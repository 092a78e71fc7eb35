<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResidentGuarantor
    Inherits RENBEBEX.Classes.Controls.FormExt

    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lblFirstValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMiddleValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblLastValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblFirst As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMiddle As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblLast As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.lblDOBValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhoneValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.Label3 = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMobileValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblWorkValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMobile = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblWork = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDOB = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSSNValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblGenderValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPrefixValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFirstValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMiddleValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblLastValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRelatnValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSSN = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblGender = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFirst = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMiddle = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblLast = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPrefix = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRelatn = New RENBEBEX.Classes.Controls.LabelExt
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblStateValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblZipValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblZip = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblState = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCityValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAddressValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCity = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAddress = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.lblSuffix = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSuffixValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.tabMain)
        Me.Text = "Guarantor"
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
        Me.TabPage1.Controls.Add(Me.lblSuffix)
        Me.TabPage1.Controls.Add(Me.lblSuffixValue)
        Me.TabPage1.Controls.Add(Me.lblDOBValue)
        Me.TabPage1.Controls.Add(Me.lblPhoneValue)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.lblMobileValue)
        Me.TabPage1.Controls.Add(Me.lblWorkValue)
        Me.TabPage1.Controls.Add(Me.lblMobile)
        Me.TabPage1.Controls.Add(Me.lblWork)
        Me.TabPage1.Controls.Add(Me.lblDOB)
        Me.TabPage1.Controls.Add(Me.lblSSNValue)
        Me.TabPage1.Controls.Add(Me.lblGenderValue)
        Me.TabPage1.Controls.Add(Me.lblPrefixValue)
        Me.TabPage1.Controls.Add(Me.lblFirstValue)
        Me.TabPage1.Controls.Add(Me.lblMiddleValue)
        Me.TabPage1.Controls.Add(Me.lblLastValue)
        Me.TabPage1.Controls.Add(Me.lblRelatnValue)
        Me.TabPage1.Controls.Add(Me.lblSSN)
        Me.TabPage1.Controls.Add(Me.lblGender)
        Me.TabPage1.Controls.Add(Me.lblFirst)
        Me.TabPage1.Controls.Add(Me.lblMiddle)
        Me.TabPage1.Controls.Add(Me.lblLast)
        Me.TabPage1.Controls.Add(Me.lblPrefix)
        Me.TabPage1.Controls.Add(Me.lblRelatn)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(240, 211)
        Me.TabPage1.Text = "Page 1"
        '
        'lblDOBValue
        '
        Me.lblDOBValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDOBValue.ForeColor = System.Drawing.Color.Black
        Me.lblDOBValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblDOBValue.Location = New System.Drawing.Point(48, 112)
        Me.lblDOBValue.Size = New System.Drawing.Size(188, 16)
        '
        'lblPhoneValue
        '
        Me.lblPhoneValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhoneValue.ForeColor = System.Drawing.Color.Black
        Me.lblPhoneValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblPhoneValue.Location = New System.Drawing.Point(48, 152)
        Me.lblPhoneValue.Size = New System.Drawing.Size(188, 16)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(4, 152)
        Me.Label3.Size = New System.Drawing.Size(44, 16)
        Me.Label3.Text = "Phone:"
        '
        'lblMobileValue
        '
        Me.lblMobileValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMobileValue.ForeColor = System.Drawing.Color.Black
        Me.lblMobileValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblMobileValue.Location = New System.Drawing.Point(48, 192)
        Me.lblMobileValue.Size = New System.Drawing.Size(188, 16)
        '
        'lblWorkValue
        '
        Me.lblWorkValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblWorkValue.ForeColor = System.Drawing.Color.Black
        Me.lblWorkValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblWorkValue.Location = New System.Drawing.Point(48, 172)
        Me.lblWorkValue.Size = New System.Drawing.Size(188, 16)
        '
        'lblMobile
        '
        Me.lblMobile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMobile.Location = New System.Drawing.Point(4, 192)
        Me.lblMobile.Size = New System.Drawing.Size(44, 16)
        Me.lblMobile.Text = "Mobile:"
        '
        'lblWork
        '
        Me.lblWork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblWork.Location = New System.Drawing.Point(4, 172)
        Me.lblWork.Size = New System.Drawing.Size(44, 16)
        Me.lblWork.Text = "Work:"
        '
        'lblDOB
        '
        Me.lblDOB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDOB.Location = New System.Drawing.Point(4, 112)
        Me.lblDOB.Size = New System.Drawing.Size(44, 16)
        Me.lblDOB.Text = "DOB:"
        '
        'lblSSNValue
        '
        Me.lblSSNValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSSNValue.ForeColor = System.Drawing.Color.Black
        Me.lblSSNValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblSSNValue.Location = New System.Drawing.Point(48, 132)
        Me.lblSSNValue.Size = New System.Drawing.Size(188, 16)
        '
        'lblGenderValue
        '
        Me.lblGenderValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGenderValue.ForeColor = System.Drawing.Color.Black
        Me.lblGenderValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblGenderValue.Location = New System.Drawing.Point(200, 92)
        Me.lblGenderValue.Size = New System.Drawing.Size(36, 16)
        '
        'lblPrefixValue
        '
        Me.lblPrefixValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrefixValue.ForeColor = System.Drawing.Color.Black
        Me.lblPrefixValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblPrefixValue.Location = New System.Drawing.Point(200, 72)
        Me.lblPrefixValue.Size = New System.Drawing.Size(36, 16)
        '
        'lblFirstValue
        '
        Me.lblFirstValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFirstValue.ForeColor = System.Drawing.Color.Black
        Me.lblFirstValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblFirstValue.Location = New System.Drawing.Point(48, 72)
        Me.lblFirstValue.Size = New System.Drawing.Size(96, 16)
        '
        'lblMiddleValue
        '
        Me.lblMiddleValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMiddleValue.ForeColor = System.Drawing.Color.Black
        Me.lblMiddleValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblMiddleValue.Location = New System.Drawing.Point(48, 92)
        Me.lblMiddleValue.Size = New System.Drawing.Size(96, 16)
        '
        'lblLastValue
        '
        Me.lblLastValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLastValue.ForeColor = System.Drawing.Color.Black
        Me.lblLastValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblLastValue.Location = New System.Drawing.Point(48, 52)
        Me.lblLastValue.Size = New System.Drawing.Size(96, 16)
        '
        'lblRelatnValue
        '
        Me.lblRelatnValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRelatnValue.ForeColor = System.Drawing.Color.Black
        Me.lblRelatnValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblRelatnValue.Location = New System.Drawing.Point(48, 32)
        Me.lblRelatnValue.Size = New System.Drawing.Size(188, 16)
        '
        'lblSSN
        '
        Me.lblSSN.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSSN.Location = New System.Drawing.Point(4, 132)
        Me.lblSSN.Size = New System.Drawing.Size(44, 16)
        Me.lblSSN.Text = "SSN:"
        '
        'lblGender
        '
        Me.lblGender.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGender.Location = New System.Drawing.Point(144, 92)
        Me.lblGender.Size = New System.Drawing.Size(48, 16)
        Me.lblGender.Text = "Gender:"
        Me.lblGender.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'lblFirst
        '
        Me.lblFirst.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFirst.Location = New System.Drawing.Point(4, 72)
        Me.lblFirst.Size = New System.Drawing.Size(44, 16)
        Me.lblFirst.Text = "First:"
        '
        'lblMiddle
        '
        Me.lblMiddle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMiddle.Location = New System.Drawing.Point(4, 92)
        Me.lblMiddle.Size = New System.Drawing.Size(44, 16)
        Me.lblMiddle.Text = "Middle:"
        '
        'lblLast
        '
        Me.lblLast.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLast.Location = New System.Drawing.Point(4, 52)
        Me.lblLast.Size = New System.Drawing.Size(44, 16)
        Me.lblLast.Text = "Last:"
        '
        'lblPrefix
        '
        Me.lblPrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrefix.Location = New System.Drawing.Point(144, 72)
        Me.lblPrefix.Size = New System.Drawing.Size(48, 16)
        Me.lblPrefix.Text = "Prefix:"
        Me.lblPrefix.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'lblRelatn
        '
        Me.lblRelatn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRelatn.Location = New System.Drawing.Point(4, 32)
        Me.lblRelatn.Size = New System.Drawing.Size(44, 16)
        Me.lblRelatn.Text = "Relatn:"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.lblStateValue)
        Me.TabPage2.Controls.Add(Me.lblZipValue)
        Me.TabPage2.Controls.Add(Me.lblZip)
        Me.TabPage2.Controls.Add(Me.lblState)
        Me.TabPage2.Controls.Add(Me.lblCityValue)
        Me.TabPage2.Controls.Add(Me.lblAddressValue)
        Me.TabPage2.Controls.Add(Me.lblCity)
        Me.TabPage2.Controls.Add(Me.lblAddress)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(240, 211)
        Me.TabPage2.Text = "Page 2"
        '
        'lblStateValue
        '
        Me.lblStateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStateValue.ForeColor = System.Drawing.Color.Black
        Me.lblStateValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblStateValue.Location = New System.Drawing.Point(48, 72)
        Me.lblStateValue.Size = New System.Drawing.Size(68, 16)
        '
        'lblZipValue
        '
        Me.lblZipValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblZipValue.ForeColor = System.Drawing.Color.Black
        Me.lblZipValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblZipValue.Location = New System.Drawing.Point(172, 72)
        Me.lblZipValue.Size = New System.Drawing.Size(64, 16)
        '
        'lblZip
        '
        Me.lblZip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblZip.Location = New System.Drawing.Point(124, 72)
        Me.lblZip.Size = New System.Drawing.Size(44, 16)
        Me.lblZip.Text = "ZIP:"
        Me.lblZip.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'lblState
        '
        Me.lblState.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblState.Location = New System.Drawing.Point(4, 72)
        Me.lblState.Size = New System.Drawing.Size(44, 16)
        Me.lblState.Text = "State:"
        '
        'lblCityValue
        '
        Me.lblCityValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCityValue.ForeColor = System.Drawing.Color.Black
        Me.lblCityValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblCityValue.Location = New System.Drawing.Point(48, 52)
        Me.lblCityValue.Size = New System.Drawing.Size(188, 16)
        '
        'lblAddressValue
        '
        Me.lblAddressValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAddressValue.ForeColor = System.Drawing.Color.Black
        Me.lblAddressValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblAddressValue.Location = New System.Drawing.Point(48, 32)
        Me.lblAddressValue.Size = New System.Drawing.Size(188, 16)
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCity.Location = New System.Drawing.Point(4, 52)
        Me.lblCity.Size = New System.Drawing.Size(44, 16)
        Me.lblCity.Text = "City:"
        '
        'lblAddress
        '
        Me.lblAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAddress.Location = New System.Drawing.Point(4, 32)
        Me.lblAddress.Size = New System.Drawing.Size(44, 16)
        Me.lblAddress.Text = "Street:"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'lblSuffix
        '
        Me.lblSuffix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSuffix.Location = New System.Drawing.Point(144, 52)
        Me.lblSuffix.Size = New System.Drawing.Size(48, 16)
        Me.lblSuffix.Text = "Suffix:"
        Me.lblSuffix.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'lblSuffixValue
        '
        Me.lblSuffixValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSuffixValue.ForeColor = System.Drawing.Color.Black
        Me.lblSuffixValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.ClipText_DeterminedByWord
        Me.lblSuffixValue.Location = New System.Drawing.Point(200, 52)
        Me.lblSuffixValue.Size = New System.Drawing.Size(36, 16)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblGenderValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPrefixValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRelatnValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblGender As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPrefix As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRelatn As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDOB As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMobileValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblWorkValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMobile As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblWork As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSSNValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSSN As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblZipValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblZip As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblState As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCityValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAddressValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCity As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAddress As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents lblStateValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhoneValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents Label3 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDOBValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSuffix As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblSuffixValue As RENBEBEX.Classes.Controls.LabelExt

End Class
