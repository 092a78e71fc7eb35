Partial Class frmResidentDemographics
    Inherits RENBEBEX.Classes.Controls.FormExt

    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents ResidentBar As Classes.Controls.ResidentBar
    Friend WithEvents lblSysID As Classes.Controls.LabelExt
    Friend WithEvents Label3 As Classes.Controls.LabelExt
    Friend WithEvents lblMiddle As Classes.Controls.LabelExt
    Friend WithEvents lblActive As Classes.Controls.LabelExt
    Friend WithEvents lblDOB As Classes.Controls.LabelExt
    Friend WithEvents lblFirst As Classes.Controls.LabelExt
    Friend WithEvents lblGender As Classes.Controls.LabelExt
    Friend WithEvents lblFacID As Classes.Controls.LabelExt
    Friend WithEvents lblPrefix As Classes.Controls.LabelExt
    Friend WithEvents Label1 As Classes.Controls.LabelExt
    Friend WithEvents lblDOD As Classes.Controls.LabelExt
    Friend WithEvents lblPhone As Classes.Controls.LabelExt
    Friend WithEvents lblState As Classes.Controls.LabelExt
    Friend WithEvents lblLang As Classes.Controls.LabelExt
    Friend WithEvents lblMarital As Classes.Controls.LabelExt
    Friend WithEvents lblZip As Classes.Controls.LabelExt
    Friend WithEvents lblEngSp As Classes.Controls.LabelExt
    Friend WithEvents lblNickName As Classes.Controls.LabelExt
    Friend WithEvents lblCity As Classes.Controls.LabelExt
    Friend WithEvents lblStreet As Classes.Controls.LabelExt
    Friend WithEvents lblSystemEncounter As Classes.Controls.LabelExt
    Friend WithEvents lblFacilityEncounter As Classes.Controls.LabelExt
    Friend WithEvents Label2 As Classes.Controls.LabelExt
    Friend WithEvents lblReligion As Classes.Controls.LabelExt
    Friend WithEvents btnBack As Classes.Controls.ButtonExt
    Friend WithEvents lblSysIDValue As Classes.Controls.LabelExt
    Friend WithEvents lblLastValue As Classes.Controls.LabelExt
    Friend WithEvents lblMiddleValue As Classes.Controls.LabelExt
    Friend WithEvents lblDOBValue As Classes.Controls.LabelExt
    Friend WithEvents lblRaceValue As Classes.Controls.LabelExt
    Friend WithEvents lblFacIDValue As Classes.Controls.LabelExt
    Friend WithEvents lblFirstValue As Classes.Controls.LabelExt
    Friend WithEvents lblPrefixValue As Classes.Controls.LabelExt
    Friend WithEvents lblGenderValue As Classes.Controls.LabelExt
    Friend WithEvents lblSSNValue As Classes.Controls.LabelExt
    Friend WithEvents lblDODValue As Classes.Controls.LabelExt
    Friend WithEvents lblReligionValue As Classes.Controls.LabelExt
    Friend WithEvents lblFacilityEncounterValue As Classes.Controls.LabelExt
    Friend WithEvents lblSystemEncounterValue As Classes.Controls.LabelExt
    Friend WithEvents lblNickNameValue As Classes.Controls.LabelExt
    Friend WithEvents lblEngSpValue As Classes.Controls.LabelExt
    Friend WithEvents lblAddressValue As Classes.Controls.LabelExt
    Friend WithEvents lblMaritalValue As Classes.Controls.LabelExt
    Friend WithEvents lblLangValue As Classes.Controls.LabelExt
    Friend WithEvents lblCityValue As Classes.Controls.LabelExt
    Friend WithEvents lblStateValue As Classes.Controls.LabelExt
    Friend WithEvents lblAddress2Value As Classes.Controls.LabelExt
    Friend WithEvents lblZipValue As Classes.Controls.LabelExt
    Friend WithEvents lblPhoneValue As Classes.Controls.LabelExt
    Friend WithEvents lblStatusValue As Classes.Controls.LabelExt
    Friend WithEvents lblSuffixValue As Classes.Controls.LabelExt
    Friend WithEvents lblSuffix As Classes.Controls.LabelExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.lblSuffixValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSuffix = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblReligionValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDODValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSSNValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblGenderValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPrefixValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFirstValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFacIDValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRaceValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDOBValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStatusValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMiddleValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblLastValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSysIDValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblReligion = New RENBEBEX.Classes.Controls.LabelExt
        Me.Label2 = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDOD = New RENBEBEX.Classes.Controls.LabelExt
        Me.Label1 = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPrefix = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFirst = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDOB = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblActive = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMiddle = New RENBEBEX.Classes.Controls.LabelExt
        Me.Label3 = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblGender = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFacID = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSysID = New RENBEBEX.Classes.Controls.LabelExt
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblPhoneValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblZipValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAddress2Value = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStateValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCityValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblLangValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMaritalValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAddressValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblEngSpValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblNickNameValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSystemEncounterValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFacilityEncounterValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhone = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblState = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblLang = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblMarital = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblZip = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblEngSp = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblNickName = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCity = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStreet = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblSystemEncounter = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblFacilityEncounter = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.tabMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.TabPage1)
        Me.tabMain.Controls.Add(Me.TabPage2)
        Me.tabMain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(240, 232)
        Me.tabMain.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.lblSuffixValue)
        Me.TabPage1.Controls.Add(Me.lblSuffix)
        Me.TabPage1.Controls.Add(Me.lblReligionValue)
        Me.TabPage1.Controls.Add(Me.lblDODValue)
        Me.TabPage1.Controls.Add(Me.lblSSNValue)
        Me.TabPage1.Controls.Add(Me.lblGenderValue)
        Me.TabPage1.Controls.Add(Me.lblPrefixValue)
        Me.TabPage1.Controls.Add(Me.lblFirstValue)
        Me.TabPage1.Controls.Add(Me.lblFacIDValue)
        Me.TabPage1.Controls.Add(Me.lblRaceValue)
        Me.TabPage1.Controls.Add(Me.lblDOBValue)
        Me.TabPage1.Controls.Add(Me.lblStatusValue)
        Me.TabPage1.Controls.Add(Me.lblMiddleValue)
        Me.TabPage1.Controls.Add(Me.lblLastValue)
        Me.TabPage1.Controls.Add(Me.lblSysIDValue)
        Me.TabPage1.Controls.Add(Me.lblReligion)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.lblDOD)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.lblPrefix)
        Me.TabPage1.Controls.Add(Me.lblFirst)
        Me.TabPage1.Controls.Add(Me.lblDOB)
        Me.TabPage1.Controls.Add(Me.lblActive)
        Me.TabPage1.Controls.Add(Me.lblMiddle)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.lblGender)
        Me.TabPage1.Controls.Add(Me.lblFacID)
        Me.TabPage1.Controls.Add(Me.lblSysID)
        Me.TabPage1.Location = New System.Drawing.Point(0, 0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(240, 206)
        Me.TabPage1.Text = "Page 1"
        '
        'lblSuffixValue
        '
        Me.lblSuffixValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSuffixValue.ForeColor = System.Drawing.Color.Black
        Me.lblSuffixValue.Location = New System.Drawing.Point(164, 56)
        Me.lblSuffixValue.Name = "lblSuffixValue"
        Me.lblSuffixValue.Size = New System.Drawing.Size(72, 16)
        Me.lblSuffixValue.TabIndex = 0
        Me.lblSuffixValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblSuffix
        '
        Me.lblSuffix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSuffix.Location = New System.Drawing.Point(120, 56)
        Me.lblSuffix.Name = "lblSuffix"
        Me.lblSuffix.Size = New System.Drawing.Size(52, 16)
        Me.lblSuffix.TabIndex = 1
        Me.lblSuffix.Text = "Suffix:"
        '
        'lblReligionValue
        '
        Me.lblReligionValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblReligionValue.ForeColor = System.Drawing.Color.Black
        Me.lblReligionValue.Location = New System.Drawing.Point(164, 176)
        Me.lblReligionValue.Name = "lblReligionValue"
        Me.lblReligionValue.Size = New System.Drawing.Size(72, 16)
        Me.lblReligionValue.TabIndex = 2
        Me.lblReligionValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblDODValue
        '
        Me.lblDODValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDODValue.ForeColor = System.Drawing.Color.Black
        Me.lblDODValue.Location = New System.Drawing.Point(164, 152)
        Me.lblDODValue.Name = "lblDODValue"
        Me.lblDODValue.Size = New System.Drawing.Size(72, 16)
        Me.lblDODValue.TabIndex = 3
        Me.lblDODValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblSSNValue
        '
        Me.lblSSNValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSSNValue.ForeColor = System.Drawing.Color.Black
        Me.lblSSNValue.Location = New System.Drawing.Point(164, 128)
        Me.lblSSNValue.Name = "lblSSNValue"
        Me.lblSSNValue.Size = New System.Drawing.Size(72, 16)
        Me.lblSSNValue.TabIndex = 4
        Me.lblSSNValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblGenderValue
        '
        Me.lblGenderValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGenderValue.ForeColor = System.Drawing.Color.Black
        Me.lblGenderValue.Location = New System.Drawing.Point(164, 104)
        Me.lblGenderValue.Name = "lblGenderValue"
        Me.lblGenderValue.Size = New System.Drawing.Size(72, 16)
        Me.lblGenderValue.TabIndex = 5
        Me.lblGenderValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblPrefixValue
        '
        Me.lblPrefixValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrefixValue.ForeColor = System.Drawing.Color.Black
        Me.lblPrefixValue.Location = New System.Drawing.Point(164, 80)
        Me.lblPrefixValue.Name = "lblPrefixValue"
        Me.lblPrefixValue.Size = New System.Drawing.Size(72, 16)
        Me.lblPrefixValue.TabIndex = 6
        Me.lblPrefixValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblFirstValue
        '
        Me.lblFirstValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFirstValue.ForeColor = System.Drawing.Color.Black
        Me.lblFirstValue.Location = New System.Drawing.Point(44, 80)
        Me.lblFirstValue.Name = "lblFirstValue"
        Me.lblFirstValue.Size = New System.Drawing.Size(76, 16)
        Me.lblFirstValue.TabIndex = 7
        Me.lblFirstValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblFacIDValue
        '
        Me.lblFacIDValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacIDValue.ForeColor = System.Drawing.Color.Black
        Me.lblFacIDValue.Location = New System.Drawing.Point(164, 32)
        Me.lblFacIDValue.Name = "lblFacIDValue"
        Me.lblFacIDValue.Size = New System.Drawing.Size(72, 16)
        Me.lblFacIDValue.TabIndex = 8
        Me.lblFacIDValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblRaceValue
        '
        Me.lblRaceValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRaceValue.ForeColor = System.Drawing.Color.Black
        Me.lblRaceValue.Location = New System.Drawing.Point(44, 176)
        Me.lblRaceValue.Name = "lblRaceValue"
        Me.lblRaceValue.Size = New System.Drawing.Size(76, 16)
        Me.lblRaceValue.TabIndex = 9
        Me.lblRaceValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblDOBValue
        '
        Me.lblDOBValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDOBValue.ForeColor = System.Drawing.Color.Black
        Me.lblDOBValue.Location = New System.Drawing.Point(44, 152)
        Me.lblDOBValue.Name = "lblDOBValue"
        Me.lblDOBValue.Size = New System.Drawing.Size(76, 16)
        Me.lblDOBValue.TabIndex = 10
        Me.lblDOBValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblStatusValue
        '
        Me.lblStatusValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatusValue.ForeColor = System.Drawing.Color.Black
        Me.lblStatusValue.Location = New System.Drawing.Point(44, 128)
        Me.lblStatusValue.Name = "lblStatusValue"
        Me.lblStatusValue.Size = New System.Drawing.Size(76, 16)
        Me.lblStatusValue.TabIndex = 11
        Me.lblStatusValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblMiddleValue
        '
        Me.lblMiddleValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMiddleValue.ForeColor = System.Drawing.Color.Black
        Me.lblMiddleValue.Location = New System.Drawing.Point(44, 104)
        Me.lblMiddleValue.Name = "lblMiddleValue"
        Me.lblMiddleValue.Size = New System.Drawing.Size(76, 16)
        Me.lblMiddleValue.TabIndex = 12
        Me.lblMiddleValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblLastValue
        '
        Me.lblLastValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLastValue.ForeColor = System.Drawing.Color.Black
        Me.lblLastValue.Location = New System.Drawing.Point(44, 56)
        Me.lblLastValue.Name = "lblLastValue"
        Me.lblLastValue.Size = New System.Drawing.Size(76, 16)
        Me.lblLastValue.TabIndex = 13
        Me.lblLastValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblSysIDValue
        '
        Me.lblSysIDValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSysIDValue.ForeColor = System.Drawing.Color.Black
        Me.lblSysIDValue.Location = New System.Drawing.Point(44, 32)
        Me.lblSysIDValue.Name = "lblSysIDValue"
        Me.lblSysIDValue.Size = New System.Drawing.Size(76, 16)
        Me.lblSysIDValue.TabIndex = 14
        Me.lblSysIDValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblReligion
        '
        Me.lblReligion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblReligion.Location = New System.Drawing.Point(120, 176)
        Me.lblReligion.Name = "lblReligion"
        Me.lblReligion.Size = New System.Drawing.Size(52, 16)
        Me.lblReligion.TabIndex = 15
        Me.lblReligion.Text = "Relig:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(4, 176)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Race:"
        '
        'lblDOD
        '
        Me.lblDOD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDOD.Location = New System.Drawing.Point(120, 152)
        Me.lblDOD.Name = "lblDOD"
        Me.lblDOD.Size = New System.Drawing.Size(52, 16)
        Me.lblDOD.TabIndex = 17
        Me.lblDOD.Text = "DOD:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(120, 128)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "SSN:"
        '
        'lblPrefix
        '
        Me.lblPrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrefix.Location = New System.Drawing.Point(120, 80)
        Me.lblPrefix.Name = "lblPrefix"
        Me.lblPrefix.Size = New System.Drawing.Size(52, 16)
        Me.lblPrefix.TabIndex = 19
        Me.lblPrefix.Text = "Prefix:"
        '
        'lblFirst
        '
        Me.lblFirst.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFirst.Location = New System.Drawing.Point(4, 80)
        Me.lblFirst.Name = "lblFirst"
        Me.lblFirst.Size = New System.Drawing.Size(52, 16)
        Me.lblFirst.TabIndex = 20
        Me.lblFirst.Text = "First:"
        '
        'lblDOB
        '
        Me.lblDOB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDOB.Location = New System.Drawing.Point(4, 152)
        Me.lblDOB.Name = "lblDOB"
        Me.lblDOB.Size = New System.Drawing.Size(52, 16)
        Me.lblDOB.TabIndex = 21
        Me.lblDOB.Text = "DOB:"
        '
        'lblActive
        '
        Me.lblActive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblActive.Location = New System.Drawing.Point(4, 128)
        Me.lblActive.Name = "lblActive"
        Me.lblActive.Size = New System.Drawing.Size(52, 16)
        Me.lblActive.TabIndex = 22
        Me.lblActive.Text = "Status:"
        '
        'lblMiddle
        '
        Me.lblMiddle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMiddle.Location = New System.Drawing.Point(4, 104)
        Me.lblMiddle.Name = "lblMiddle"
        Me.lblMiddle.Size = New System.Drawing.Size(52, 16)
        Me.lblMiddle.TabIndex = 23
        Me.lblMiddle.Text = "Middle:"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(4, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Last:"
        '
        'lblGender
        '
        Me.lblGender.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGender.Location = New System.Drawing.Point(120, 104)
        Me.lblGender.Name = "lblGender"
        Me.lblGender.Size = New System.Drawing.Size(52, 16)
        Me.lblGender.TabIndex = 25
        Me.lblGender.Text = "Gender:"
        '
        'lblFacID
        '
        Me.lblFacID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacID.Location = New System.Drawing.Point(120, 32)
        Me.lblFacID.Name = "lblFacID"
        Me.lblFacID.Size = New System.Drawing.Size(52, 16)
        Me.lblFacID.TabIndex = 26
        Me.lblFacID.Text = "FacID:"
        '
        'lblSysID
        '
        Me.lblSysID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSysID.Location = New System.Drawing.Point(4, 32)
        Me.lblSysID.Name = "lblSysID"
        Me.lblSysID.Size = New System.Drawing.Size(52, 16)
        Me.lblSysID.TabIndex = 27
        Me.lblSysID.Text = "SysID:"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.lblPhoneValue)
        Me.TabPage2.Controls.Add(Me.lblZipValue)
        Me.TabPage2.Controls.Add(Me.lblAddress2Value)
        Me.TabPage2.Controls.Add(Me.lblStateValue)
        Me.TabPage2.Controls.Add(Me.lblCityValue)
        Me.TabPage2.Controls.Add(Me.lblLangValue)
        Me.TabPage2.Controls.Add(Me.lblMaritalValue)
        Me.TabPage2.Controls.Add(Me.lblAddressValue)
        Me.TabPage2.Controls.Add(Me.lblEngSpValue)
        Me.TabPage2.Controls.Add(Me.lblNickNameValue)
        Me.TabPage2.Controls.Add(Me.lblSystemEncounterValue)
        Me.TabPage2.Controls.Add(Me.lblFacilityEncounterValue)
        Me.TabPage2.Controls.Add(Me.lblPhone)
        Me.TabPage2.Controls.Add(Me.lblState)
        Me.TabPage2.Controls.Add(Me.lblLang)
        Me.TabPage2.Controls.Add(Me.lblMarital)
        Me.TabPage2.Controls.Add(Me.lblZip)
        Me.TabPage2.Controls.Add(Me.lblEngSp)
        Me.TabPage2.Controls.Add(Me.lblNickName)
        Me.TabPage2.Controls.Add(Me.lblCity)
        Me.TabPage2.Controls.Add(Me.lblStreet)
        Me.TabPage2.Controls.Add(Me.lblSystemEncounter)
        Me.TabPage2.Controls.Add(Me.lblFacilityEncounter)
        Me.TabPage2.Location = New System.Drawing.Point(0, 0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(240, 206)
        Me.TabPage2.Text = "Page 2"
        '
        'lblPhoneValue
        '
        Me.lblPhoneValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhoneValue.ForeColor = System.Drawing.Color.Black
        Me.lblPhoneValue.Location = New System.Drawing.Point(48, 182)
        Me.lblPhoneValue.Name = "lblPhoneValue"
        Me.lblPhoneValue.Size = New System.Drawing.Size(124, 16)
        Me.lblPhoneValue.TabIndex = 2
        Me.lblPhoneValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblZipValue
        '
        Me.lblZipValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblZipValue.ForeColor = System.Drawing.Color.Black
        Me.lblZipValue.Location = New System.Drawing.Point(48, 160)
        Me.lblZipValue.Name = "lblZipValue"
        Me.lblZipValue.Size = New System.Drawing.Size(73, 16)
        Me.lblZipValue.TabIndex = 3
        Me.lblZipValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblAddress2Value
        '
        Me.lblAddress2Value.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAddress2Value.ForeColor = System.Drawing.Color.Black
        Me.lblAddress2Value.Location = New System.Drawing.Point(48, 138)
        Me.lblAddress2Value.Name = "lblAddress2Value"
        Me.lblAddress2Value.Size = New System.Drawing.Size(73, 16)
        Me.lblAddress2Value.TabIndex = 4
        Me.lblAddress2Value.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblStateValue
        '
        Me.lblStateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStateValue.ForeColor = System.Drawing.Color.Black
        Me.lblStateValue.Location = New System.Drawing.Point(168, 138)
        Me.lblStateValue.Name = "lblStateValue"
        Me.lblStateValue.Size = New System.Drawing.Size(72, 16)
        Me.lblStateValue.TabIndex = 5
        Me.lblStateValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblCityValue
        '
        Me.lblCityValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCityValue.ForeColor = System.Drawing.Color.Black
        Me.lblCityValue.Location = New System.Drawing.Point(168, 116)
        Me.lblCityValue.Name = "lblCityValue"
        Me.lblCityValue.Size = New System.Drawing.Size(72, 16)
        Me.lblCityValue.TabIndex = 6
        Me.lblCityValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblLangValue
        '
        Me.lblLangValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLangValue.ForeColor = System.Drawing.Color.Black
        Me.lblLangValue.Location = New System.Drawing.Point(168, 94)
        Me.lblLangValue.Name = "lblLangValue"
        Me.lblLangValue.Size = New System.Drawing.Size(72, 16)
        Me.lblLangValue.TabIndex = 7
        Me.lblLangValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblMaritalValue
        '
        Me.lblMaritalValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMaritalValue.ForeColor = System.Drawing.Color.Black
        Me.lblMaritalValue.Location = New System.Drawing.Point(48, 72)
        Me.lblMaritalValue.Name = "lblMaritalValue"
        Me.lblMaritalValue.Size = New System.Drawing.Size(73, 16)
        Me.lblMaritalValue.TabIndex = 8
        Me.lblMaritalValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblAddressValue
        '
        Me.lblAddressValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAddressValue.ForeColor = System.Drawing.Color.Black
        Me.lblAddressValue.Location = New System.Drawing.Point(48, 116)
        Me.lblAddressValue.Name = "lblAddressValue"
        Me.lblAddressValue.Size = New System.Drawing.Size(73, 16)
        Me.lblAddressValue.TabIndex = 9
        Me.lblAddressValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblEngSpValue
        '
        Me.lblEngSpValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEngSpValue.ForeColor = System.Drawing.Color.Black
        Me.lblEngSpValue.Location = New System.Drawing.Point(48, 94)
        Me.lblEngSpValue.Name = "lblEngSpValue"
        Me.lblEngSpValue.Size = New System.Drawing.Size(73, 16)
        Me.lblEngSpValue.TabIndex = 10
        Me.lblEngSpValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblNickNameValue
        '
        Me.lblNickNameValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNickNameValue.ForeColor = System.Drawing.Color.Black
        Me.lblNickNameValue.Location = New System.Drawing.Point(48, 54)
        Me.lblNickNameValue.Name = "lblNickNameValue"
        Me.lblNickNameValue.Size = New System.Drawing.Size(73, 16)
        Me.lblNickNameValue.TabIndex = 11
        Me.lblNickNameValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblSystemEncounterValue
        '
        Me.lblSystemEncounterValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSystemEncounterValue.ForeColor = System.Drawing.Color.Black
        Me.lblSystemEncounterValue.Location = New System.Drawing.Point(168, 32)
        Me.lblSystemEncounterValue.Name = "lblSystemEncounterValue"
        Me.lblSystemEncounterValue.Size = New System.Drawing.Size(72, 16)
        Me.lblSystemEncounterValue.TabIndex = 12
        Me.lblSystemEncounterValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblFacilityEncounterValue
        '
        Me.lblFacilityEncounterValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacilityEncounterValue.ForeColor = System.Drawing.Color.Black
        Me.lblFacilityEncounterValue.Location = New System.Drawing.Point(48, 32)
        Me.lblFacilityEncounterValue.Name = "lblFacilityEncounterValue"
        Me.lblFacilityEncounterValue.Size = New System.Drawing.Size(73, 16)
        Me.lblFacilityEncounterValue.TabIndex = 13
        Me.lblFacilityEncounterValue.TextOverflowStyle = Classes.Controls.TextOverflowStyles.ellipsis
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhone.Location = New System.Drawing.Point(3, 182)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(52, 16)
        Me.lblPhone.TabIndex = 14
        Me.lblPhone.Text = "Phone:"
        '
        'lblState
        '
        Me.lblState.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblState.Location = New System.Drawing.Point(121, 138)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(52, 16)
        Me.lblState.TabIndex = 15
        Me.lblState.Text = "State:"
        '
        'lblLang
        '
        Me.lblLang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLang.Location = New System.Drawing.Point(121, 94)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.Size = New System.Drawing.Size(52, 16)
        Me.lblLang.TabIndex = 16
        Me.lblLang.Text = "Lang:"
        '
        'lblMarital
        '
        Me.lblMarital.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMarital.Location = New System.Drawing.Point(3, 72)
        Me.lblMarital.Name = "lblMarital"
        Me.lblMarital.Size = New System.Drawing.Size(52, 16)
        Me.lblMarital.TabIndex = 17
        Me.lblMarital.Text = "Marital:"
        '
        'lblZip
        '
        Me.lblZip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblZip.Location = New System.Drawing.Point(3, 160)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.Size = New System.Drawing.Size(52, 16)
        Me.lblZip.TabIndex = 18
        Me.lblZip.Text = "ZIP:"
        '
        'lblEngSp
        '
        Me.lblEngSp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEngSp.Location = New System.Drawing.Point(3, 94)
        Me.lblEngSp.Name = "lblEngSp"
        Me.lblEngSp.Size = New System.Drawing.Size(52, 16)
        Me.lblEngSp.TabIndex = 19
        Me.lblEngSp.Text = "Eng Sp:"
        '
        'lblNickName
        '
        Me.lblNickName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNickName.Location = New System.Drawing.Point(3, 54)
        Me.lblNickName.Name = "lblNickName"
        Me.lblNickName.Size = New System.Drawing.Size(52, 16)
        Me.lblNickName.TabIndex = 20
        Me.lblNickName.Text = "Ncknm:"
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCity.Location = New System.Drawing.Point(121, 116)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(52, 16)
        Me.lblCity.TabIndex = 21
        Me.lblCity.Text = "City:"
        '
        'lblStreet
        '
        Me.lblStreet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStreet.Location = New System.Drawing.Point(3, 116)
        Me.lblStreet.Name = "lblStreet"
        Me.lblStreet.Size = New System.Drawing.Size(52, 16)
        Me.lblStreet.TabIndex = 22
        Me.lblStreet.Text = "Street:"
        '
        'lblSystemEncounter
        '
        Me.lblSystemEncounter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSystemEncounter.Location = New System.Drawing.Point(121, 32)
        Me.lblSystemEncounter.Name = "lblSystemEncounter"
        Me.lblSystemEncounter.Size = New System.Drawing.Size(52, 16)
        Me.lblSystemEncounter.TabIndex = 23
        Me.lblSystemEncounter.Text = "Sys Enc:"
        '
        'lblFacilityEncounter
        '
        Me.lblFacilityEncounter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacilityEncounter.Location = New System.Drawing.Point(4, 32)
        Me.lblFacilityEncounter.Name = "lblFacilityEncounter"
        Me.lblFacilityEncounter.Size = New System.Drawing.Size(52, 16)
        Me.lblFacilityEncounter.TabIndex = 24
        Me.lblFacilityEncounter.Text = "Fac Enc:"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.TabIndex = 2
        Me.btnBack.Text = "Back"
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 0
        '
        'frmResidentDemographics
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.btnBack)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.Name = "frmResidentDemographics"
        Me.Text = "Resident Demographics"
        Me.tabMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
