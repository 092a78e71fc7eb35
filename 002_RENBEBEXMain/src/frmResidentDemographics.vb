' Shows one resident's demographic details in read-only labels. Each time the form is about to be
' displayed, PreDisplay sends a query transaction keyed by the resident ID held in ResidentBar,
' and the transaction hands its result to ResidentQueryResponse. That handler stops on an error
' code or a denied session, sending the user back to the resident summary form on denial.
' Otherwise it passes the first returned row to RebuildDetailData, which copies fields into labels
' by column position. PrepareForTrans comes before each query, and every exit from the handler
' calls FinishedTrans.
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Public Class frmResidentDemographics
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.FormTypes.IFormReusable, RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.Menu.IMenuResident, RENBEBEX.Classes.Toolbar.IToolbarHome, RENBEBEX.Classes.Toolbar.IToolbarChangeResident

#Region "Param enums"

    ''' <summary>
    ''' Positions of the values in the transaction response; ResidentData (3) is the slot the query
    ''' registers its row list in and the handler reads back from.
    ''' </summary>
    Public Enum ResidentDemographicsResponseParams As Integer
        ErrorCode       ' 0
        ErrorText       ' 1
        SessionStatus   ' 2
        ResidentData    ' 3
        NumFields       ' 4
    End Enum

    ''' <summary>
    ''' Column positions inside one returned row; NumFields (34) sets the row width given to the
    ''' response list. Age, Country, DNR, LivingWill, HealthCareProxy, Hospice, EmploymentStatus and
    ''' VendorID are received but never shown.
    ''' </summary>
    Private Enum enumRow As Integer
        Resident_ID                         ' 0
        Facility_ID                         ' 1
        Resident_Status                     ' 2
        Resident_LastName                   ' 3
        Resident_FirstName                  ' 4
        Resident_MiddleName                 ' 5
        Resident_PrefixName                 ' 6
        Resident_SuffixName                 ' 7
        Resident_SSN                        ' 8
        Resident_Gender                     ' 9
        Resident_DOB                        ' 10
        Resident_Age                        ' 11
        Resident_Religion                   ' 12
        Resident_Race                       ' 13
        Resident_DOD                        ' 14
        Resident_Address                    ' 15
        Resident_Address2                   ' 16
        Resident_City                       ' 17
        Resident_State                      ' 18
        Resident_ZipCode                    ' 19
        Resident_Country                    ' 20
        Resident_PhoneNumber                ' 21
        Resident_DNR                        ' 22
        Resident_LivingWill                 ' 23
        Resident_HealthCareProxy            ' 24
        Resident_Hospice                    ' 25
        Resident_MaritalStatus              ' 26
        Resident_EmploymentStatus           ' 27
        Resident_EnglishProficiency         ' 28
        Resident_MotherTongue               ' 29
        Resident_VendorID                   ' 30
        Resident_FacilityEncounter          ' 31
        Resident_SystemEncounter            ' 32
        Resident_NickName                   ' 33
        NumFields                           ' 34
    End Enum

#End Region

    Private SelectedResident As clsResident

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' A reused form always reopens on its first tab.
    ''' </summary>
    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
        tabMain.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The query runs on every display, so the labels reflect the data for whichever resident
    ''' ResidentBar holds at that moment.
    ''' </summary>
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        PerformResidentDemographicsQuery()
    End Sub

    ''' <summary>
    ''' FormLock runs before the switch, the same sequence the permission-denied path uses.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        FormRunner.DisplayForm(GetType(Main.frmResidentSummaryDemographics))
    End Sub

    Private Sub PerformResidentDemographicsQuery()
        PrepareForTrans()

        Dim trans As New Transaction("ResidentDemographicsQuery", 3, 4)
        ' Request slot 2 carries the resident ID; slot 3 is prepared below to receive the rows.
        trans.setParameter(2, ResidentBar.Resident_ID)

        ' Expected response is responses with full rows
        ' Table is too big for the ParamList to handle a single row
        ' so we expect back a List of Rows
        trans.setParamIn(3, New ParamList(50, enumRow.NumFields))

        ' The result goes to ResidentQueryResponse, which must call FinishedTrans to close the
        ' PrepareForTrans state opened above.
        trans.run(Me, New TransactionEvent(AddressOf ResidentQueryResponse))

    End Sub

    ''' <summary>
    ''' The error code is tested before the session status, so a code other than "0" reports a
    ''' failure even when the status would also be "3". Each branch calls FinishedTrans before
    ''' showing a message or navigating.
    ''' </summary>
    Private Sub ResidentQueryResponse(ByVal trans As Transaction)
        ' check for errors
        If trans.getErrorCode() <> "0" Then
            ' Transaction error
            FinishedTrans()
            If (trans.getErrorText() <> "") Then
                MsgBox("Demographics search failed " + trans.getErrorText())
            Else
                MsgBox("Demographics search failed - unknown error")
            End If
            Exit Sub
        ElseIf trans.getSessionInvalid() = "3" Then
            ' Permission denied
            FinishedTrans()
            ' On denial the user sees the error text and is then moved back to the summary form
            ' rather than left on this one.
            PermissionDenied(trans.getErrorText)
            FormLock()
            FormRunner.DisplayForm(GetType(frmResidentSummaryDemographics))
            Exit Sub
        End If

        ' Reads slot 3, the same list registered with setParamIn, holding rows of
        ' enumRow.NumFields columns.
        Dim resultList As List = trans.getParameter(ResidentDemographicsResponseParams.ResidentData)

        ' Only the first row is displayed; with no row the labels stay as they are.
        If resultList.Count > 0 Then
            Dim resultRow As Row = resultList(0)
            RebuildDetailData(resultRow)
        End If

        FinishedTrans()

    End Sub

    ''' <summary>
    ''' Assigns 26 of the 34 columns by position. Each index must match the column order of the
    ''' returned row, so reordering enumRow without changing the response would put values under the
    ''' wrong captions.
    ''' </summary>
    Private Sub RebuildDetailData(ByVal dataRow As Row)

        lblSysIDValue.Text = dataRow(enumRow.Resident_ID)
        lblFacIDValue.Text = dataRow(enumRow.Facility_ID)
        lblLastValue.Text = dataRow(enumRow.Resident_LastName)
        lblFirstValue.Text = dataRow(enumRow.Resident_FirstName)
        lblMiddleValue.Text = dataRow(enumRow.Resident_MiddleName)
        lblPrefixValue.Text = dataRow(enumRow.Resident_PrefixName)
        lblSuffixValue.Text = dataRow(enumRow.Resident_SuffixName)
        lblGenderValue.Text = dataRow(enumRow.Resident_Gender)
        lblStatusValue.Text = dataRow(enumRow.Resident_Status)
        lblDOBValue.Text = dataRow(enumRow.Resident_DOB)
        lblDODValue.Text = dataRow(enumRow.Resident_DOD)
        lblSSNValue.Text = dataRow(enumRow.Resident_SSN)
        lblRaceValue.Text = dataRow(enumRow.Resident_Race)
        lblReligionValue.Text = dataRow(enumRow.Resident_Religion)
        lblMaritalValue.Text = dataRow(enumRow.Resident_MaritalStatus)
        lblEngSpValue.Text = dataRow(enumRow.Resident_EnglishProficiency)
        lblLangValue.Text = dataRow(enumRow.Resident_MotherTongue)
        lblStateValue.Text = dataRow(enumRow.Resident_State)
        lblAddressValue.Text = dataRow(enumRow.Resident_Address)
        lblAddress2Value.Text = dataRow(enumRow.Resident_Address2)
        lblCityValue.Text = dataRow(enumRow.Resident_City)
        lblZipValue.Text = dataRow(enumRow.Resident_ZipCode)
        lblPhoneValue.Text = dataRow(enumRow.Resident_PhoneNumber)
        lblFacilityEncounterValue.Text = dataRow(enumRow.Resident_FacilityEncounter)
        lblSystemEncounterValue.Text = dataRow(enumRow.Resident_SystemEncounter)
        lblNickNameValue.Text = dataRow(enumRow.Resident_NickName)

    End Sub

End Class
