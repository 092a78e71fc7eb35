''' <summary>
''' Displays the guarantor details of the resident currently selected in the resident bar,
''' read-only. PreDisplay starts a "ResidentGuarantorInfo" transaction with that resident's ID, and
''' ResidentGuarantorQueryResponse handles the reply. On an error code it shows a message. On a
''' session status of "3" it denies permission, locks the form and returns to the resident summary.
''' Otherwise it copies the first returned row into the labels. The Back button returns to the
''' summary the same way.
''' </summary>
Public Class frmResidentGuarantor
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.Toolbar.IToolbarHome, RENBEBEX.Classes.Toolbar.IToolbarChangeResident


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Positions of the transaction's response parameters. ResidentData is the slot where the
    ''' guarantor row list arrives.
    ''' </summary>
    Enum ResidentGuarantorResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        ResidentData = 3
        NumFields
    End Enum

    ''' <summary>
    ''' Column positions within each returned row. RebuildDetailData indexes rows by these values,
    ''' so reordering members changes which column each label shows. NumFields (21) sets the column
    ''' count of the response list.
    ''' </summary>
    Private Enum enumRow
        Resident_ID = 0
        Resident_GuarantorRelationshipType
        Resident_Guarantor
        Guarantor_Address
        Guarantor_Address2
        Guarantor_City
        Guarantor_State
        Guarantor_ZipCode
        Guarantor_Country
        Guarantor_PrefixName
        Guarantor_SuffixName
        Guarantor_DOB
        Guarantor_Gender
        Guarantor_Age
        Guarantor_SSN
        Guarantor_PhoneNumber
        Guarantor_MobileNumber
        Guarantor_WorkNumber
        Guarantor_FirstName
        Guarantor_LastName
        Guarantor_MiddleName
        NumFields
    End Enum
#End Region

    Private Sub PerformGuarantorQuery()

        ' Each branch of ResidentGuarantorQueryResponse calls FinishedTrans, which pairs with this
        ' call.
        PrepareForTrans()
        Dim trans As New Classes.Comm.Transaction("ResidentGuarantorInfo", 3, 4)
        trans.setParameter(2, Me.ResidentBar.Resident_ID)
        ' Declares the ResidentData slot as a list whose rows have enumRow.NumFields columns, so
        ' the reply can be read back as a Table.List.
        trans.setParamIn(ResidentGuarantorResponseParams.ResidentData, New Classes.Comm.ParamList(50, enumRow.NumFields))
        trans.run(Me, New Classes.Comm.TransactionEvent(AddressOf ResidentGuarantorQueryResponse))

    End Sub

    Private Sub ResidentGuarantorQueryResponse(ByVal trans As Classes.Comm.Transaction)
        ' A non-"0" error code is checked before the session status, so an error reply never
        ' triggers the permission-denied path.
        If Not trans.getErrorCode() = "0" Then
            FinishedTrans()
            If Not trans.getErrorText() = "" Then
                MsgBox("Resident guarantor search failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Resident guarantor search failed - unknown error")
            End If
        ElseIf trans.getSessionInvalid() = "3" Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText())
            FormLock()
            Main.frmResidentSummary.DisplayForm()
        Else
            'get data
            Dim rl As Classes.Table.List = CType(trans.getParameter(ResidentGuarantorResponseParams.ResidentData), Classes.Table.List)
            ' When no rows come back, the labels keep whatever text they already had.
            If rl.Count > 0 Then
                Dim row As Classes.Table.Row = rl(0)
                RebuildDetailData(row)
            End If

            FinishedTrans()
        End If
    End Sub


    ''' <summary>
    ''' Page 1 holds identity and contact numbers, and page 2 holds the address and home phone.
    ''' Guarantor_Address2, Country, Age and Resident_ID are never shown.
    ''' </summary>
    Private Sub RebuildDetailData(ByVal row As Classes.Table.Row)
        'set fields on page 1
        Me.lblRelatnValue.Text = row(enumRow.Resident_GuarantorRelationshipType)
        Me.lblLastValue.Text = row(enumRow.Guarantor_LastName)
        Me.lblFirstValue.Text = row(enumRow.Guarantor_FirstName)
        Me.lblMiddleValue.Text = row(enumRow.Guarantor_MiddleName)
        Me.lblPrefixValue.Text = row(enumRow.Guarantor_PrefixName)
        Me.lblSuffixValue.Text = row(enumRow.Guarantor_SuffixName)
        Me.lblDOBValue.Text = row(enumRow.Guarantor_DOB)
        Me.lblGenderValue.Text = row(enumRow.Guarantor_Gender)
        Me.lblSSNValue.Text = row(enumRow.Guarantor_SSN)
        Me.lblWorkValue.Text = row(enumRow.Guarantor_WorkNumber)
        Me.lblMobileValue.Text = row(enumRow.Guarantor_MobileNumber)
        'set fields on page 2
        Me.lblAddressValue.Text = row(enumRow.Guarantor_Address)
        Me.lblCityValue.Text = row(enumRow.Guarantor_City)
        Me.lblStateValue.Text = row(enumRow.Guarantor_State)
        Me.lblZipValue.Text = row(enumRow.Guarantor_ZipCode)
        Me.lblPhoneValue.Text = row(enumRow.Guarantor_PhoneNumber)
    End Sub


    ''' <summary>
    ''' Every display re-runs the query, so the labels reflect the resident selected at that moment.
    ''' </summary>
    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        PerformGuarantorQuery()
    End Sub


    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        Main.frmResidentSummary.DisplayForm()
    End Sub

End Class
