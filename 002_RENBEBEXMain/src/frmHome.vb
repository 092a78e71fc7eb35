' Drives the home screen, which shows summary counts from a "HomeRetrieveStats" transaction and
' opens other screens from icon clicks and two custom menu items. The labels are cleared before
' the form is shown. The stats are requested after display and again whenever the assignment
' changes. The request is built from session facility, unit, shift and CNA values, and the reply
' handler fills four labels and stores a permission value that gates the admin record icon. Each
' navigation path locks the form before opening another form.
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Session
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes


Public Class frmHome
    Implements Classes.Menu.IMenuSession
    Implements Classes.Menu.IMenuPrinter
    Implements Classes.Menu.IMenuUsesAssignment
    Implements Classes.FormTypes.IFormPreDisplay
    Implements Classes.FormTypes.IFormAfterDisplay
    Implements Classes.FormTypes.IFormReusable
    Implements IBarcodeFormResident
    Implements Classes.Menu.IMenuCustom

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Set only by a successful stats reply that contains at least one row, and it keeps its old
    ''' value otherwise. When it is empty the admin record list opens; any other value is passed to
    ''' the denial routine.
    ''' </summary>
    Private sAdminRecordIconPermission As String = ""

    ''' <summary>
    ''' Column positions within the single stats row; RefreshStatControls reads only positions 0, 2,
    ''' 8 and 9.
    ''' </summary>
    Private Enum StatQueryColumns
        UnreadMessages
        PendingOrders
        NotTranscribed
        Ancillary_Due
        Medication_Due
        MARMonitoring_Due
        Treatment_Due
        TARMonitoring_Due
        CNA_Due
        CNA_NotDoc
        NumFields
    End Enum

    ''' <summary>
    ''' Positions in the transaction's parameter list; NumFields (5) is passed as the response
    ''' parameter count.
    ''' </summary>
    Private Enum StatQueryResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        Data
        AdminRecordIconPermission
        NumFields
    End Enum

    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        ClearStatControls()
    End Sub

    Public Sub AfterDisplay() Implements Classes.FormTypes.IFormAfterDisplay.AfterDisplay
        PerformHomeRetrieveStats()
    End Sub

    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed

    End Sub

    Public Sub AssignmentChanged() Implements Classes.Menu.IMenuUsesAssignment.AssignmentChanged
        PerformHomeRetrieveStats()
    End Sub

    Private Sub ClearStatControls()
        lblMessagesValue.Text = ""
        lblNotChartedValue.Text = ""
        lblCNADueValue.Text = ""
        lblCNANotDocValue.Text = ""
    End Sub

    ''' <summary>
    ''' PrepareForTrans here is paired with FinishedTrans on every path of
    ''' HomeRetrieveStatsResponse.
    ''' </summary>
    Private Sub PerformHomeRetrieveStats()

        PrepareForTrans()
        ClearStatControls()
        Dim facilityID As String
        Dim unitID As String
        Dim shiftID As String
        Dim cnaGroupCode As String
        Dim cnaAllFl As String
        ' Six input values are sent: facility, unit, shift, CNA group, the all-days flag and the
        ' result list.
        Dim iNumParams As Integer = 6

        Dim query As New Transaction("HomeRetrieveStats", iNumParams, StatQueryResponseParams.NumFields)
        facilityID = ""
        unitID = ""
        cnaGroupCode = ""
        shiftID = ""
        cnaAllFl = ""

        ' Without a facility, every value stays empty, even if unit, shift or CNA values exist in
        ' the session.
        If Not IsNothing(Session.Facility_ID) Then
            facilityID = Session.Facility_ID

            If Not IsNothing(Session.Unit_ID) Then
                unitID = Session.Unit_ID
            End If

            If Not IsNothing(Session.CNAGroupCode) Then
                cnaGroupCode = Session.CNAGroupCode
            End If

            If Not IsNothing(Session.Shift_ID) Then
                shiftID = Session.Shift_ID
            End If

            ' The boolean flag is sent as text, so True becomes "1" and False becomes "0".
            If Not IsNothing(Session.CNAIncludeAllDaysFlag) Then
                cnaAllFl = IIf(Session.CNAIncludeAllDaysFlag, "1", "0")
            End If
        End If

        ' SessionStatus has the value 2, so the facility goes in slot 2, followed by unit, shift,
        ' CNA group and flag in slots 3 to 6.
        query.setParameter(StatQueryResponseParams.SessionStatus, facilityID)
        query.setParameter(3, unitID)
        query.setParameter(4, shiftID)
        query.setParameter(5, cnaGroupCode)
        query.setParameter(6, cnaAllFl)

        ' Registers a ParamList at the Data position to receive the stats table in the reply.
        query.setParamIn(StatQueryResponseParams.Data, New ParamList(50, 10))
        ' The reply is handed to HomeRetrieveStatsResponse with this form as the owner.
        query.run(Me, AddressOf HomeRetrieveStatsResponse)
    End Sub

    Private Sub HomeRetrieveStatsResponse(ByVal trans As Transaction)
        ' Any error code other than "0" ends the transaction before the message box, so the form
        ' does not stay in its transaction state while the error is shown.
        If trans.getErrorCode() <> "0" Then
            FinishedTrans()
            DisplayQueryErrorMsgBox(trans)
            Exit Sub
        End If

        Dim statList As Table.List = trans.getParameter(StatQueryResponseParams.Data)
        Dim stats As Table.Row = Nothing

        ' Only the first row is used. An empty list clears the labels and leaves the stored
        ' permission unchanged.
        If statList.Count > 0 Then
            stats = statList.Item(0)
            sAdminRecordIconPermission = trans.getParameter(StatQueryResponseParams.AdminRecordIconPermission)
            RefreshStatControls(stats)
        Else
            ClearStatControls()
        End If
        FinishedTrans()
    End Sub

    ''' <summary>
    ''' Reads positions by index: 0 is UnreadMessages, 2 is NotTranscribed, 8 is CNA_Due and 9 is
    ''' CNA_NotDoc.
    ''' </summary>
    Private Sub RefreshStatControls(ByVal row As Table.Row)
        lblMessagesValue.Text = row(0)
        lblNotChartedValue.Text = row(2)
        lblCNADueValue.Text = row(StatQueryColumns.CNA_Due)
        lblCNANotDocValue.Text = row(StatQueryColumns.CNA_NotDoc)
    End Sub

    Private Sub DisplayQueryErrorMsgBox(ByVal trans As Transaction)
        ' Falls back to a generic message when the reply carries no error text.
        If trans.getErrorText() <> "" Then
            MsgBox("Stat information query failed - error was: " + trans.getErrorText())
        Else
            MsgBox("Stat information query failed - unknown error")
        End If
    End Sub

    Private Sub pictResidentInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pictResidentInfo.Click
        ResidentInfo()
    End Sub

    ''' <summary>
    ''' FormLock comes before each form switch in this class, so further clicks are blocked while
    ''' the next form loads.
    ''' </summary>
    Private Sub ResidentInfo()
        FormLock()
        'Send the focus to the form's Next button when the form is 1st displayed
        frmResidentSearch.DisplayResidentSearchForm("Next", "Summary")
    End Sub

    Private Sub pictMessages_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pictMessages.Click
        Messaging()
    End Sub

    Private Sub Messaging()
        FormLock()
        frmMessageList.DisplayForm(False)
    End Sub

    Private Sub pictCensus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pictCensus.Click
        Census()
    End Sub

    Private Sub Census()
        FormLock()
        FormRunner.DisplayForm(GetType(frmCensusSummary))
    End Sub

    Private Sub pictADT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pictADT.Click
        ADT()
    End Sub

    Private Sub ADT()
        FormLock()
        FormRunner.DisplayForm(GetType(frmADT))
    End Sub

    Private Sub pictTranscribed_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pictTranscribed.Click
        Transcribed()
    End Sub

    Private Sub Transcribed()
        FormLock()
        FormRunner.DisplayForm(GetType(frmTranscribedList))
    End Sub

    Private Sub pictReferences_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pictReferences.Click
        References()
    End Sub

    Private Sub References()
        FormLock()
        FormRunner.DisplayForm(GetType(frmDrugSelect))
    End Sub

    ''' <summary>
    ''' Only a resident whose status converts to 0 becomes the current resident and opens the
    ''' summary. Any other status shows a warning, and FinishedTrans ends the scan's transaction.
    ''' </summary>
    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode
        If CInt(Resident.Resident_Status) <> 0 Then
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Resident Not Active")
            FinishedTrans()
        Else
            clsResident.Current = Resident
            frmResidentSummary.DisplayForm()
        End If
    End Sub

    Private Sub pictAdminRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pictAdminRecord.Click
        If sAdminRecordIconPermission = "" Then
            FormLock()
            frmAdminRecordList.DisplayForm()
        Else
            MainHelper.PermissionDenied(sAdminRecordIconPermission)
        End If
    End Sub

    ' Order Review and Transmissions return Home and have no other way in.
    Public Sub CreateMenu(ByVal runner As FormRunner, ByVal menuMain As MainMenu, ByVal menuOptions As MenuItem) Implements Classes.Menu.IMenuCustom.CreateMenu
        ' In a single-line If, the colon keeps both FormLock and DisplayForm inside the Then
        ' branch, so a locked form ignores the menu click.
        menuMain.MenuItems.Add(New MenuItem("Order Review", Sub() If Not IsLocked Then FormLock() : FormRunner.DisplayForm(GetType(frmRequestList))))
        menuMain.MenuItems.Add(New MenuItem("Transmissions", Sub() If Not IsLocked Then FormLock() : FormRunner.DisplayForm(GetType(frmTransmissionList))))
    End Sub

    ''' <summary>
    ''' The CNA log opens without a permission check, unlike the admin record icon.
    ''' </summary>
    Private Sub pictCNA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pictCNA.Click
        FormLock()
        frmResidentCNALog.DisplayForm()
    End Sub
End Class
