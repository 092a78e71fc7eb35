Public Class frmAdminRecordResidentList
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements Classes.FormTypes.IFormPreDisplay, Classes.FormTypes.IFormReusable, Classes.Menu.IMenuStandard, Classes.Toolbar.IToolbarHome, Classes.Toolbar.IToolbarChangeResident, IBarcodeFormResident

#Region "User Feedback Messages"
    Dim strSearching As String = "Search in progress..."
    Dim strNoResults As String = "No results found."
    Dim strSearchInstructions As String = "Enter search criteria and click the 'Search' button."
#End Region
#Region "Monitor Control Specific"
    Dim monitorMoreFlag As Boolean = False
    Dim monitorPageNumber As Integer = 0
    Dim monitorAddPermissionStr As String = ""
    Dim monitorPainSiteRequiredStr As String = ""
#End Region
#Region "Shared Information (Clinical Monitor Type)"
    Dim ClinicalMonitorTypeList As Classes.Table.List
#End Region
#Region "Shared Information (Administration Record Type)"
    Private AdminRecordCriteria As Hashtable = New Hashtable
    Private AdministrationRecordTypeList As Classes.Table.List
#End Region

    Private colScheduleDURIcon As ScheduleDURColumn
    Private colPRNDURIcon As PRNDURColumn
    Private colScheduleMonitorIcon As ScheduleMonitorColumn
    Private colPRNMonitorIcon As PRNMonitorColumn
    Private colScheduleOrderDescIcon As ScheduleOrderDescColumn
#Region "Overloaded New Form Generation"
    ''' <summary>
    ''' Opens or reuses the form through FormRunner, then hands it the record and the suppress flag
    ''' when the form is displayed. Passing Nothing keeps the record already on the form, so
    ''' RedisplayForm depends on an earlier DisplayForm having set one. PreDisplay reads
    ''' clsAdminRecord.ResidentID without a null check.
    ''' </summary>
    Private Class FormOpener
        Private clsAdminRecord As clsAdminRecord
        Private blnSuppressPageLoad As Boolean
        Public Sub New(ByVal clsAdminRecord As clsAdminRecord, ByVal blnSuppressPageLoad As Boolean)
            Me.clsAdminRecord = clsAdminRecord
            Me.blnSuppressPageLoad = blnSuppressPageLoad
            Dim formRunner As Classes.FormRunner = Classes.FormRunner.GetFormRunner(GetType(frmAdminRecordResidentList))
            ' The callback must be registered before DisplayForm so it can set the form's fields
            ' on display.
            formRunner.SetOnFormDisplay(AddressOf OnFormDisplay)
            formRunner.DisplayForm()
        End Sub
        Private Sub OnFormDisplay(ByVal formRunner As Classes.FormRunner)
            Dim frm As frmAdminRecordResidentList = formRunner.GetForm()
            If Me.clsAdminRecord IsNot Nothing Then
                frm.clsAdminRecord = Me.clsAdminRecord
            End If
            frm.blnSuppressPageLoad = blnSuppressPageLoad
        End Sub
    End Class
    Public Shared Sub DisplayForm()
        Dim cTmp As frmAdminRecordResidentList.FormOpener
        ' Constructing the opener is what opens the form. cTmp is not used afterwards.
        cTmp = New frmAdminRecordResidentList.FormOpener(New clsAdminRecord(), False)
    End Sub
    Public Shared Sub DisplayForm(ByVal clsAdminRecord As clsAdminRecord)
        Dim cTmp As frmAdminRecordResidentList.FormOpener
        cTmp = New frmAdminRecordResidentList.FormOpener(clsAdminRecord, False)
    End Sub
    Public Shared Sub RedisplayForm()
        Dim cTmp As frmAdminRecordResidentList.FormOpener
        cTmp = New frmAdminRecordResidentList.FormOpener(Nothing, True)
    End Sub
    Public Shared Sub RedisplayForm(ByVal blnSuppressPageLoad As Boolean)
        Dim cTmp As frmAdminRecordResidentList.FormOpener
        cTmp = New frmAdminRecordResidentList.FormOpener(Nothing, blnSuppressPageLoad)
    End Sub
#End Region

    Public clsAdminRecord As clsAdminRecord
    Private frmAdminRecordList As frmAdminRecordList
    Private colScheduleDueNotDocIcon As ScheduleDueNotDocColumn
    Private blnSuppressPageLoad As Boolean = False
    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

#Region "Form Standards"
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        colScheduleDueNotDocIcon = New ScheduleDueNotDocColumn()
        Me.colScheduleDURIcon = New ScheduleDURColumn
        Me.colScheduleMonitorIcon = New ScheduleMonitorColumn
        Me.colScheduleOrderDescIcon = New ScheduleOrderDescColumn(Me)
        Me.lbxSchedule.Columns = New RENBEBEX.Classes.Table.Columns
        Me.lbxSchedule.Columns.Add(Me.colScheduleDueNotDocIcon)
        Me.lbxSchedule.Columns.Add(Me.colScheduleDURIcon)
        Me.lbxSchedule.Columns.Add(Me.colScheduleMonitorIcon)
        Me.lbxSchedule.Columns.Add(Me.colScheduleOrderDescIcon)

        Me.colPRNDURIcon = New PRNDURColumn
        Me.colPRNMonitorIcon = New PRNMonitorColumn
        Me.lbxPRN.Columns = New RENBEBEX.Classes.Table.Columns
        Me.lbxPRN.Columns.Add(Me.colPRNDURIcon)
        Me.lbxPRN.Columns.Add(Me.colPRNMonitorIcon)
        Me.lbxPRN.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("OrderDesc", 1, 173))

        Me.lbxMonitor.Columns = New RENBEBEX.Classes.Table.Columns
        Me.lbxMonitor.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Type", 3, 90))
        Me.lbxMonitor.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Description", 7))
        'Automatically scale the description width to the width of the listbox - 95 for other columns, 30 for scrollbar
        Me.lbxMonitor.Columns(1).ColumnWidth = Me.lbxMonitor.Width - 95 - 30

        'Setup ComboBoxExt fields for use
        Dim sType As New RENBEBEX.Classes.Table.Columns
        ' The Schedule and PRN combos are 124 wide, giving 102. The monitor combo is 120 wide,
        ' giving 98.
        sType.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Type", 0, Me.cbxScheduleType.Width - 22))
        Me.cbxScheduleType.Columns = sType
        ' DefaultType is 0, so this points at column 0, the display text of the type rows. The
        ' monitor combo uses the literal 0 for the same column.
        Me.cbxScheduleType.TextColumnPointer = ClsAdminRecordQueryColumns.DefaultType
        Me.cbxScheduleType.ListBoxVPlacement = RENBEBEX.Classes.Controls.ComboBoxListVPlacement.VTop
        Dim prnsType As New RENBEBEX.Classes.Table.Columns
        prnsType.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Type", 0, Me.cbxPRNType.Width - 22))
        Me.cbxPRNType.Columns = prnsType
        Me.cbxPRNType.TextColumnPointer = ClsAdminRecordQueryColumns.DefaultType
        Me.cbxPRNType.ListBoxVPlacement = RENBEBEX.Classes.Controls.ComboBoxListVPlacement.VTop
        Dim monType As New RENBEBEX.Classes.Table.Columns
        monType.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("MonitorType", 0, Me.cbxMonitorType.Width - 22))
        Me.cbxMonitorType.Columns = monType
        Me.cbxMonitorType.TextColumnPointer = 0
        Me.cbxMonitorType.ListBoxVPlacement = RENBEBEX.Classes.Controls.ComboBoxListVPlacement.VTop
    End Sub
#End Region

    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay

        'populate drop-down boxes
        If Me.cbxScheduleType.List Is Nothing Or Me.cbxPRNType.List Is Nothing Or Me.cbxMonitorType.List Is Nothing Then
            Me.cbxScheduleType.List = GetAdministrationRecordTypeList()
            Me.cbxPRNType.List = GetAdministrationRecordTypeList()
            Me.cbxMonitorType.List = GetClinicalMonitorTypeList()
        End If

        'Set Resident_ID if new form created or form is redisplayed is to perform a new query
        If Me.clsAdminRecord.ResidentID = 0 Then
            Me.clsAdminRecord.ResidentID = Convert.ToInt64(clsResident.Current.Resident_ID)
            ' The preference query is asynchronous. In that case SetupTabData runs from its
            ' response, not here.
            If Me.clsAdminRecord.UserSettingsLoaded = False Then
                'Run a query to pull the user defaults from the database
                ClsAdminRecordQuery()
            Else
                'Set the tab setup information based on user defaults
                SetupTabData()
            End If
        Else
            'optionally used to bypass the setup process above that would also set the tab data - the given query runs afterward since the data has not been refreshed
            If Not blnSuppressPageLoad Then
                'Set the tab and related item information (if not blocked via overloaded display form)
                SetupTabData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the saved type and tab, runs the shared search when a type is saved, and always runs
    ''' a fresh monitor query.
    ''' </summary>
    Private Sub SetupTabData()
        'Set page defaults for both tabs
        Me.cbxScheduleType.SelectedRow = Me.clsAdminRecord.SelectedAdminRecordType
        Me.cbxPRNType.SelectedRow = Me.clsAdminRecord.SelectedAdminRecordType

        'set the tab to view based on user setting
        If Me.clsAdminRecord.DefaultTab = enumTabs.Schedule + 1 Then
            Me.tabMain.SelectedIndex = enumTabs.Schedule
        ElseIf Me.clsAdminRecord.DefaultTab = enumTabs.PRN + 1 Then
            Me.tabMain.SelectedIndex = enumTabs.PRN
        End If

        If Me.clsAdminRecord.SelectedAdminRecordType <> 0 Then
            ' Calling the click handler applies the same read-permission and empty-selection
            ' checks as a user press.
            btnScheduleSearch_Click(New Object(), New EventArgs())
        Else
            Me.lbxSchedule.DisplayHelperText(strSearchInstructions)
            Me.lbxPRN.DisplayHelperText(strSearchInstructions)
        End If

        NewMonitorTabQuery(GetMonitorStatusSelection(), Me.cbxMonitorType.SelectedRow, True)
    End Sub

#Region "Shared Tab Control Interaction"

    Private Sub RebuildScheduleDetailData(ByVal row As RENBEBEX.Classes.Table.Row)
        'SIG and Schedule details
        If row(ScheduleQueryColumns.ClinicalOrderRx_MedID) <> "" Then
            Me.lblScheduleSIG.Text = "SIG:"
            Me.lblScheduleSIGValue.Text = row(ScheduleQueryColumns.SIG)
        Else
            Me.lblScheduleSIG.Text = "Details:"
            Me.lblScheduleSIGValue.Text = row(ScheduleQueryColumns.Order_Desc)
        End If
        Me.lblScheduleSchedValue.Text = row(ScheduleQueryColumns.Schedule_Desc)

        'Show "Last" Administration Time
        Me.lblScheduleLastValue.Text = row(ScheduleQueryColumns.LastAdmin)

        'set "Next" or "Document" in next doc button - if there are details associated with this administration record, then allow for documentation change
        If row(ScheduleQueryColumns.AdminRecordID) <> "0" Then
            Me.btnScheduleNextDoc.Text = "Document"
        Else
            Me.btnScheduleNextDoc.Text = "Next"
        End If
    End Sub
    Private Sub RebuildPRNDetailData(ByVal row As RENBEBEX.Classes.Table.Row)
        'SIG and Schedule details
        If row(PRNQueryColumns.SIG) <> "" Then
            Me.lblPRNSIG.Text = "SIG:"
            Me.lblPRNSIGValue.Text = row(PRNQueryColumns.SIG)
        Else
            Me.lblPRNSIG.Text = "Details:"
            Me.lblPRNSIGValue.Text = row(PRNQueryColumns.Order_Desc)
        End If
        Me.lblPRNSchedValue.Text = row(PRNQueryColumns.Schedule_Desc)

        'Show "Last" Administration Time
        Me.lblPRNLastValue.Text = row(PRNQueryColumns.LastAdmin)

        'set "Next" or "Document" in next doc button - if there are details associated with this administration record, then allow for documentation change
        If row(PRNQueryColumns.AdminRecordID) <> "0" Then
            Me.btnPRNNextDoc.Text = "Document"
        Else
            Me.btnPRNNextDoc.Text = "Next"
        End If
    End Sub
    Private Sub ResetScheduleDetailData()
        'reset text to default
        Me.lblScheduleSIG.Text = "Details:"
        Me.lblScheduleSIGValue.Text = ""
        Me.lblScheduleSchedValue.Text = ""
        Me.lblScheduleLastValue.Text = ""
        Me.btnScheduleNextDoc.Text = "Next"
    End Sub
    Private Sub ResetPRNDetailData()
        'reset text to default
        Me.lblPRNSIG.Text = "Details:"
        Me.lblPRNSIGValue.Text = ""
        Me.lblPRNSchedValue.Text = ""
        Me.lblPRNLastValue.Text = ""
        Me.btnPRNNextDoc.Text = "Next"
    End Sub
    Private Sub ClearSharedTabLBXResults()
        Me.lbxSchedule.DisplayHelperText(strSearchInstructions)
        ResetScheduleDetailData()

        'Then reset the PRN tab
        Me.lbxPRN.DisplayHelperText(strSearchInstructions)
        ResetPRNDetailData()

    End Sub

    Private Sub tabMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        ' The cast relies on enumTabs matching the order the pages are added to tabMain: Schedule,
        ' PRN, Monitor.
        Dim SelectedTab As enumTabs = CType(Me.tabMain.SelectedIndex, enumTabs)

        'Change the bottom buttons based on the different tabs
        DetermineBottomButtonProperties()

        'Set the default control focus based on the tab selected
        Select Case SelectedTab
            Case enumTabs.Schedule
                Me.lbxSchedule.Focus()
            Case enumTabs.PRN
                Me.lbxPRN.Focus()
            Case enumTabs.Monitor
                Me.lbxMonitor.Focus()
        End Select
    End Sub

    Private Sub btnScheduleSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScheduleSearch.Click
        Dim check As Boolean = True

        'Check for read permissions based on selected type
        Select Case Me.cbxScheduleType.SelectedRow
            Case ClsAdminRecord.AdministrationRecordType.Ancillary
                ' Permission strings follow one rule across this form: empty means allowed, and
                ' anything else is passed to PermissionDenied and blocks the action.
                ' ClsAdminRecordQueryResponse fills them.
                If Me.clsAdminRecord.AncillaryReadPermissionString <> "" Then
                    MainHelper.PermissionDenied(Me.clsAdminRecord.AncillaryReadPermissionString)
                    check = False
                End If
            Case ClsAdminRecord.AdministrationRecordType.Medication
                If Me.clsAdminRecord.MedicationReadPermissionString <> "" Then
                    MainHelper.PermissionDenied(Me.clsAdminRecord.MedicationReadPermissionString)
                    check = False
                End If
            Case ClsAdminRecord.AdministrationRecordType.Treatment
                If Me.clsAdminRecord.TreatmentReadPermissionString <> "" Then
                    MainHelper.PermissionDenied(Me.clsAdminRecord.TreatmentReadPermissionString)
                    check = False
                End If
        End Select

        'Check that user has made a selection from the drop down menu before running the query
        If check And PerformScheduleValidation() And PerformPRNValidation() Then
            NewSharedTabQuery(Me.cbxScheduleType.SelectedRow)

            'Save selected record type to persist across page visits
            Me.clsAdminRecord.SelectedAdminRecordType = Me.cbxScheduleType.SelectedRow
        End If
    End Sub

    Private Sub btnPRNSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPRNSearch.Click
        btnScheduleSearch_Click(New Object(), New EventArgs())
    End Sub

    ''' <summary>
    ''' Wired to TextChanged. Each combo's handler copies its row to the other, so both tabs always
    ''' search the same type. Both lists are then reset to the search prompt.
    ''' </summary>
    Private Sub cbxScheduleType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxScheduleType.TextChanged
        'Set the scheduleType as the selected row for the cb_PRNType control before the UI update to sync the two tabs
        Me.cbxPRNType.SelectedRow = Me.cbxScheduleType.SelectedRow

        'Upon change of selected record type for shared Schedule and PRN tabs, clear the LBX results for the notice to search again
        ClearSharedTabLBXResults()

        ' With -1 no row is selected, so lbxSchedule_SelectedIndexChanged skips the detail
        ' rebuild. The details were already cleared above.
        Me.lbxSchedule.SelectedRow = -1
    End Sub
    Private Sub cbxPRNType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxPRNType.TextChanged
        'Set the scheduleType as the selected row for the cb_SchedType control before the UI update to sync the two tabs
        Me.cbxScheduleType.SelectedRow = Me.cbxPRNType.SelectedRow

        'Upon change of selected record type for shared Schedule and PRN tabs, clear the LBX results for the notice to search again
        ClearSharedTabLBXResults()

        Me.lbxPRN.SelectedRow = -1
    End Sub

    Private Sub lbxSchedule_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxSchedule.SelectedIndexChanged
        'Grab selected row from listbox
        Dim iSelectedRow As Integer = Me.lbxSchedule.SelectedRow

        'only rebuild the details when a search result is selected
        If iSelectedRow >= 0 Then
            'Grab selected Row from listbox List
            Dim sRow As RENBEBEX.Classes.Table.Row = Me.lbxSchedule.List.Item(iSelectedRow)

            'Rebuild schedule detail information
            RebuildScheduleDetailData(sRow)
        End If

        'set button properties based on tab
        DetermineBottomButtonProperties()
    End Sub
    Private Sub lbxPRN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxPRN.SelectedIndexChanged
        'Grab selected row from listbox
        Dim iSelectedRow As Integer = Me.lbxPRN.SelectedRow

        'only rebuild the details when a search result is selected
        If iSelectedRow >= 0 Then
            'Grab selected Row from listbox List
            Dim sRow As RENBEBEX.Classes.Table.Row = Me.lbxPRN.List.Item(iSelectedRow)

            'Rebuild PRN detail information
            RebuildPRNDetailData(sRow)
        End If

        'set button properties based on tab
        DetermineBottomButtonProperties()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()

        ' When returning to the admin record list, the current type is carried back on the record.
        ' Otherwise the resident summary opens.
        If Me.clsAdminRecord.AdminRecordListPageLoaded Then
            'Save selected record type to persist across page visits
            Me.clsAdminRecord.SelectedAdminRecordType = Me.cbxScheduleType.SelectedRow
            frmAdminRecordList.RedisplayForm(Me.clsAdminRecord)
        Else
            frmResidentSummary.DisplayForm()
        End If
    End Sub
    Private Sub btnOrderInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderInfo.Click
        FormLock()

        'Get selected tab to determine data set to grab Administration Record detail data from
        Dim SelectedTab As enumTabs = CType(Me.tabMain.SelectedIndex, enumTabs)
        Dim iSuppressNotes As Integer = 0

        'Build one list from shared information from both tabs
        Select Case SelectedTab
            Case enumTabs.Schedule
                frmOrderInfo.DisplayForm(Convert.ToInt64(GetSelectedClinicalOrderValue()), Me.clsAdminRecord.ResidentID, iSuppressNotes, Me.GetType().Name)
            Case enumTabs.PRN
                frmOrderInfo.DisplayForm(Convert.ToInt64(GetSelectedClinicalOrderValue()), Me.clsAdminRecord.ResidentID, iSuppressNotes, Me.GetType().Name)
        End Select
    End Sub
    Private Sub btnScheduleNextDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScheduleNextDoc.Click
        ' The selected row is read without a check. This relies on the button being enabled only
        ' when a row is selected.
        Dim lAdminRecordID As Long = Convert.ToInt64(Me.lbxSchedule.List.Item(Me.lbxSchedule.SelectedRow).Item(ScheduleQueryColumns.AdminRecordID))
        DetermineNextDocButtonActions(sender, e, lAdminRecordID)
    End Sub
    Private Sub btnPRNNextDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPRNNextDoc.Click
        Dim lAdminRecordID As Long = Convert.ToInt64(Me.lbxPRN.List.Item(Me.lbxPRN.SelectedRow).Item(PRNQueryColumns.AdminRecordID))
        DetermineNextDocButtonActions(sender, e, lAdminRecordID)
    End Sub
    Private Sub DetermineNextDocButtonActions(ByVal sender As System.Object, ByVal e As System.EventArgs, ByVal lAdminRecordID As Long)
        ' Because of the "none" default, a SelectedAdminRecordType other than Ancillary,
        ' Medication or Treatment (such as 0 before any search) goes to PermissionDenied rather
        ' than being allowed.
        Dim strPermissionStr As String = "none"

        'Get selected tab to determine control focus upon return
        Dim SelectedTab As enumTabs = CType(Me.tabMain.SelectedIndex, enumTabs)

        ' This branch keys off the button caption, which RebuildScheduleDetailData and
        ' RebuildPRNDetailData set from AdminRecordID. Renaming "Document" there must be matched
        ' here.
        If CType(sender, Classes.Controls.ButtonExt).Text = "Document" Then
            'If button shows document, then verify documentation permissions before document change display
            Select Case Me.clsAdminRecord.SelectedAdminRecordType
                Case ClsAdminRecord.AdministrationRecordType.Ancillary
                    strPermissionStr = Me.clsAdminRecord.AncillaryWritePermissionString
                Case ClsAdminRecord.AdministrationRecordType.Medication
                    strPermissionStr = Me.clsAdminRecord.MedicationWritePermissionString
                Case ClsAdminRecord.AdministrationRecordType.Treatment
                    strPermissionStr = Me.clsAdminRecord.TreatmentWritePermissionString
            End Select

            'Build one list from shared information from both tabs
            If strPermissionStr = "" Then
                FormLock()
                Me.clsAdminRecord.ClinicalOrderID = Convert.ToInt64(GetSelectedClinicalOrderValue())
                Me.clsAdminRecord.AdministrationRecordID = lAdminRecordID
                Me.clsAdminRecord.FlagSkipDetailListPage = True
                frmAdminRecordDocument.DisplayForm(Me.clsAdminRecord)
            Else
                MainHelper.PermissionDenied(strPermissionStr)
            End If
        Else
            'If button shows next, go to the detail list page for the selected order
            Select Case SelectedTab
                Case enumTabs.Schedule
                    FormLock()
                    Me.clsAdminRecord.ClinicalOrderID = Convert.ToInt64(GetSelectedClinicalOrderValue())
                    Me.clsAdminRecord.FlagSkipDetailListPage = False
                    frmAdminRecordDetailList.DisplayForm(Me.clsAdminRecord)
                Case enumTabs.PRN
                    FormLock()
                    Me.clsAdminRecord.ClinicalOrderID = Convert.ToInt64(GetSelectedClinicalOrderValue())
                    Me.clsAdminRecord.FlagSkipDetailListPage = False
                    frmAdminRecordDetailList.DisplayForm(Me.clsAdminRecord)
            End Select
        End If
    End Sub

    'Used as an interface between multiple dynamic tab lbxs and static information bar. Depending on which tab is active, return appropriate details.
    Private Function GetSelectedClinicalOrderValue() As String
        'Get selected tab to determine data set to grab Clinical Order data from
        Dim SelectedTab As enumTabs = CType(Me.tabMain.SelectedIndex, enumTabs)

        Dim iSelectedRow As Integer
        ' Stays Nothing when no row is selected or the Monitor tab is active.
        ' DetermineBottomButtonProperties uses that to disable Order Info, and Convert.ToInt64
        ' turns Nothing into 0.
        Dim sReturnString As String = Nothing

        'Using selected tab information, build one list from shared information from both tabs
        Select Case SelectedTab
            Case enumTabs.Schedule
                iSelectedRow = Me.lbxSchedule.SelectedRow
                If iSelectedRow >= 0 Then
                    sReturnString = Me.lbxSchedule.List.Item(iSelectedRow).Item(ScheduleQueryColumns.ClinicalOrder_ID)
                End If

            Case enumTabs.PRN
                iSelectedRow = Me.lbxPRN.SelectedRow
                If iSelectedRow >= 0 Then
                    sReturnString = Me.lbxPRN.List.Item(iSelectedRow).Item(PRNQueryColumns.ClinicalOrder_ID)
                End If
        End Select

        Return sReturnString
    End Function

    ''' <summary>
    ''' The Next/Document and Add buttons share one position, so each tab makes exactly one of them
    ''' visible. Order Info is hidden on Monitor, which is why btnOrderInfo_Click handles only
    ''' Schedule and PRN.
    ''' </summary>
    Private Sub DetermineBottomButtonProperties()
        'initial hide all buttons
        Dim SelectedTab As enumTabs = CType(Me.tabMain.SelectedIndex, enumTabs)
        Me.btnMonitorAdd.Visible = False
        Me.btnOrderInfo.Visible = True
        Me.btnScheduleNextDoc.Visible = False
        Me.btnPRNNextDoc.Visible = False

        'change the Bottom Right button based on selected tab
        Select Case SelectedTab
            Case enumTabs.Schedule
                Me.btnScheduleNextDoc.Visible = True
                If IsNothing(GetSelectedClinicalOrderValue()) = True Then
                    Me.btnOrderInfo.Enabled = False
                Else
                    Me.btnOrderInfo.Enabled = True
                End If

                Dim iSelectedRow As Integer = Me.lbxSchedule.SelectedRow
                If iSelectedRow < 0 Then
                    Me.btnScheduleNextDoc.Enabled = False
                Else
                    Dim erRow As RENBEBEX.Classes.Table.Row = Me.lbxSchedule.List.Item(iSelectedRow)
                    ' Next/Document is disabled only when the due, not-documented, PRN and
                    ' future-due values all start with "0". Any other value, including an empty
                    ' one, enables it.
                    If erRow(ScheduleQueryColumns.Due).StartsWith("0") And erRow(ScheduleQueryColumns.NotDoc).StartsWith("0") _
                    And erRow(ScheduleQueryColumns.PRN).StartsWith("0") And erRow(ScheduleQueryColumns.FutureDue).StartsWith("0") Then
                        Me.btnScheduleNextDoc.Enabled = False
                    Else
                        Me.btnScheduleNextDoc.Enabled = True
                    End If
                End If

            Case enumTabs.PRN
                Me.btnPRNNextDoc.Visible = True
                If IsNothing(GetSelectedClinicalOrderValue()) = True Then
                    Me.btnOrderInfo.Enabled = False
                Else
                    Me.btnOrderInfo.Enabled = True
                End If

                Dim iSelectedRow As Integer = Me.lbxPRN.SelectedRow
                If iSelectedRow < 0 Then
                    Me.btnPRNNextDoc.Enabled = False
                Else
                    ' PRN rows carry no such flags, so any selected row enables the button.
                    Me.btnPRNNextDoc.Enabled = True
                End If

            Case enumTabs.Monitor
                Me.btnMonitorAdd.Visible = True
                Me.btnOrderInfo.Visible = False
        End Select
    End Sub

    Private Sub NewSharedTabQuery(ByVal type As Integer)
        PrepareForTrans()

        'Clear and populate criteria if it is not the first query
        AdminRecordCriteria.Clear()
        ' AdminRecordCriteria is shared with the monitor query, and each query clears it. Its
        ' values are read into the transaction below before another query can clear them.
        Me.AdminRecordCriteria.Add("Resident_ID", Me.clsAdminRecord.ResidentID)
        Me.AdminRecordCriteria.Add("AdministrationRecord_Type", type)

        'Perform the query
        Dim transWebPool As Classes.Comm.Transaction.WebPool = CType(2, Classes.Comm.Transaction.WebPool)
        ' The last argument, 5, equals AdminRecordResponseParams.NumFields, and the response is
        ' read by that enum, so keep the two in step.
        Dim transAdminRecord As New Classes.Comm.Transaction("AdministrationRecordResidentList", transWebPool, 5)

        With transAdminRecord
            .setParameter(2, Me.AdminRecordCriteria.Item("Resident_ID"))
            .setParameter(3, Me.AdminRecordCriteria.Item("AdministrationRecord_Type"))

            ' The second ParamList argument equals ScheduleQueryColumns.NumFields (16), and on the
            ' next line PRNQueryColumns.NumFields (11). Adding a column to either enum means
            ' updating the matching count here.
            .setParamIn(AdminRecordResponseParams.DataSchedule, New Classes.Comm.ParamList(50, 16))
            .setParamIn(AdminRecordResponseParams.DataPRN, New Classes.Comm.ParamList(50, 11))

            'command to run the search
            .run(Me, AddressOf SharedTabTransactionResponse)
        End With
    End Sub

    Private Sub SharedTabTransactionResponse(ByVal trans As Classes.Comm.Transaction)
        'Check for outright failure
        If trans.getErrorCode() <> "0" Then
            ' On failure both lists keep what they showed before.
            FinishedTrans()  'Done with the transaction procedures
            DisplaySharedErrorMsgBox(trans)

            'Update for success
        Else
            ' Both tabs come from one response, so a single search refreshes Schedule and PRN
            ' together.
            RefreshScheduleTabControls(trans)
            RefreshPRNTabControls(trans)
            DetermineBottomButtonProperties()

            FinishedTrans()  'Done with the transaction procedures
        End If
    End Sub

    Private Sub RefreshScheduleTabControls(ByVal trans As Classes.Comm.Transaction)
        'Pull the data out of the retrieved transaction
        Dim listSchedule As Classes.Table.List = CType(trans.getParameter(AdminRecordResponseParams.DataSchedule), Classes.Table.List)

        'Clear this variable if reapopulating it with old results - none does not need to populate
        Dim sRow As RENBEBEX.Classes.Table.Row = Nothing

        'If no results for the SCHEDULE tab
        If listSchedule.Count <= 0 Then
            Me.lbxSchedule.DisplayHelperText(strNoResults)
            ResetScheduleDetailData()
        Else
            Me.lbxSchedule.List = listSchedule

            'Select and Update the first row of the new data
            sRow = Me.lbxSchedule.List.Item(0)
            lbxSchedule.ClickItem(0)
            RebuildScheduleDetailData(sRow)
        End If
    End Sub
    Private Sub RefreshPRNTabControls(ByVal trans As Classes.Comm.Transaction)
        'Pull the data out of the retrieved transaction
        Dim listPRN As Classes.Table.List = CType(trans.getParameter(AdminRecordResponseParams.DataPRN), Classes.Table.List)

        'Clear this variable if reapopulating it with old results - none does not need to populate
        Dim pRow As RENBEBEX.Classes.Table.Row = Nothing

        'If no results for the PRN tab
        If listPRN.Count <= 0 Then
            Me.lbxPRN.DisplayHelperText(strNoResults)
            ResetPRNDetailData()
        Else
            Me.lbxPRN.List = listPRN
            'Select and Update the first row of the new data
            pRow = Me.lbxPRN.List.Item(0)
            Me.lbxPRN.ClickItem(0)
            RebuildPRNDetailData(pRow)
        End If
    End Sub

    Public Sub ClsAdminRecordQuery()
        PrepareForTrans()

        'Perform transaction 
        Dim transWebPool As Classes.Comm.Transaction.WebPool = CType(0, Classes.Comm.Transaction.WebPool)
        ' The 10 here equals ClsAdminRecordResponseParams.NumFields.
        Dim transAdminRecord As New Classes.Comm.Transaction("ClsAdminRecordQuery", transWebPool, 10)
        ' Slot 3 is ClsAdminRecordResponseParams.Data. The width of 5 equals
        ' ClsAdminRecordQueryColumns.NumFields.
        transAdminRecord.setParamIn(3, New Classes.Comm.ParamList(50, 5))

        'Run the query to get the rows
        transAdminRecord.run(Me, AddressOf ClsAdminRecordQueryResponse)
    End Sub
    Private Sub ClsAdminRecordQueryResponse(ByVal trans As Classes.Comm.Transaction)
        'Verify the preference query did not fail.
        If trans.getErrorCode() <> "0" Then
            FinishedTrans()
            If trans.getErrorText() <> "" Then
                MsgBox("Retriving preferences - error was: " & trans.getErrorText())
            Else
                MsgBox("Retriving preferences failed - unknown error")
            End If
            ' Returning here leaves UserSettingsLoaded False and skips SetupTabData, so no search
            ' runs.
            Return
        End If

        'update the permissions for the administration record types
        Me.clsAdminRecord.AncillaryReadPermissionString = CType(trans.getParameter(ClsAdminRecordResponseParams.AncillaryReadPermissionStr), Object).ToString()
        Me.clsAdminRecord.AncillaryWritePermissionString = CType(trans.getParameter(ClsAdminRecordResponseParams.AncillaryWritePermissionStr), Object).ToString()
        Me.clsAdminRecord.MedicationReadPermissionString = CType(trans.getParameter(ClsAdminRecordResponseParams.MedicationReadPermissionStr), Object).ToString()
        Me.clsAdminRecord.MedicationWritePermissionString = CType(trans.getParameter(ClsAdminRecordResponseParams.MedicationWritePermissionStr), Object).ToString()
        Me.clsAdminRecord.TreatmentReadPermissionString = CType(trans.getParameter(ClsAdminRecordResponseParams.TreatmentReadPermissionStr), Object).ToString()
        Me.clsAdminRecord.TreatmentWritePermissionString = CType(trans.getParameter(ClsAdminRecordResponseParams.TreatmentWritePermissionStr), Object).ToString()

        'Set the user field information 
        Dim list As Classes.Table.List = CType(trans.getParameter(ClsAdminRecordResponseParams.Data), Classes.Table.List)
        ' Only the first row is read. A blank column keeps the value clsAdminRecord already had.
        If list.Count > 0 Then
            If list.Item(0).Item(ClsAdminRecordQueryColumns.DefaultType) <> "" Then Me.clsAdminRecord.DefaultType = list.Item(0).Item(ClsAdminRecordQueryColumns.DefaultType)
            If list.Item(0).Item(ClsAdminRecordQueryColumns.DefaultTab) <> "" Then Me.clsAdminRecord.DefaultTab = list.Item(0).Item(ClsAdminRecordQueryColumns.DefaultTab)
            If list.Item(0).Item(ClsAdminRecordQueryColumns.DefaultDocumentation) <> "" Then Me.clsAdminRecord.DefaultDocumentation = list.Item(0).Item(ClsAdminRecordQueryColumns.DefaultDocumentation)
            ' The round trip through Integer normalises the text, so "01" becomes "1". Non-numeric
            ' text throws InvalidCastException.
            If list.Item(0).Item(ClsAdminRecordQueryColumns.DocumentFutureOccurrenceShowWarning) <> "" Then Me.clsAdminRecord.DocumentFutureOccurrenceShowWarning = CType(list.Item(0).Item(ClsAdminRecordQueryColumns.DocumentFutureOccurrenceShowWarning), Integer).ToString
            If list.Item(0).Item(ClsAdminRecordQueryColumns.DocumentFutureOccurrenceShowDateTime) <> "" Then Me.clsAdminRecord.DocumentFutureOccurrenceShowDateTime = CType(list.Item(0).Item(ClsAdminRecordQueryColumns.DocumentFutureOccurrenceShowDateTime), Integer).ToString
        End If

        ' This runs even when no rows came back, so the type falls back to whatever DefaultType
        ' already held.
        Me.clsAdminRecord.SelectedAdminRecordType = Me.clsAdminRecord.DefaultType
        Me.clsAdminRecord.UserSettingsLoaded = True
        FinishedTrans()

        'Set the tab and related item information 
        SetupTabData()
    End Sub
#End Region

#Region "Schedule Tab Serach Addons"
    Private Function PerformScheduleValidation() As Boolean
        'Check for required information
        If Me.cbxScheduleType.Text = "" Then
            MsgBox("Please select a View option before searching.", MsgBoxStyle.OkOnly, "Missing Information")
            Return False
        End If

        Return True
    End Function
    Private Function PerformPRNValidation() As Boolean
        'Check for required information
        If Me.cbxPRNType.Text = "" Then
            MsgBox("Please select a View option before searching.", MsgBoxStyle.OkOnly, "Missing Information")
            Return False
        End If

        Return True
    End Function
#End Region

#Region "Monitor Tab Specific Query, Results, and Controls"
    Private Sub NewMonitorTabQuery(ByVal status As String, ByVal type As Integer, ByVal newQuery As Boolean)
        PrepareForTrans()

        'Set page number if it is a new query
        If newQuery = True Then Me.monitorPageNumber = 0

        'Clear and populate criteria if it is not the first query
        AdminRecordCriteria.Clear()
        Me.AdminRecordCriteria.Add("Resident_ID", Me.clsAdminRecord.ResidentID)
        Me.AdminRecordCriteria.Add("Status", status)
        Me.AdminRecordCriteria.Add("Type", type)

        'Perform the query
        Dim transWebPool As Classes.Comm.Transaction.WebPool = CType(6, Classes.Comm.Transaction.WebPool)
        ' The 7 here equals MonitorResponseParams.NumFields.
        Dim transBackend As New Classes.Comm.Transaction("ResidentClinicalMonitorQuery", transWebPool, 7)

        With transBackend
            ' The page number counts from 0. MonitorQueryRequestNewPage increments it before
            ' calling here with newQuery False.
            .setParameter(2, Me.monitorPageNumber)
            .setParameter(3, Me.AdminRecordCriteria.Item("Resident_ID"))
            .setParameter(4, Me.AdminRecordCriteria.Item("Status"))
            .setParameter(5, Me.AdminRecordCriteria.Item("Type"))

            ' The 14 here equals MonitorQueryColumns.NumFields. NewFormNeeded comes after
            ' NumFields and is not counted.
            .setParamIn(MonitorResponseParams.Data, New Classes.Comm.ParamList(50, 14))

            'command to run the search
            .run(Me, AddressOf MonitorTabTransactionResponse)
        End With
    End Sub
    Private Sub MonitorTabTransactionResponse(ByVal trans As Classes.Comm.Transaction)
        'Check for outright failure
        If trans.getErrorCode() <> "0" Then
            FinishedTrans()  'Done with the transaction procedures
            DisplayMonitorErrorMsgBox(trans)

            'Update for success
        Else
            RefreshMonitorTabControls(trans)

            FinishedTrans()  'Done with the transaction procedures
        End If
    End Sub
    Private Sub RebuildMonitorDetailData(ByVal row As RENBEBEX.Classes.Table.Row)
        Me.lblIdentifiedValue.Text = row(MonitorQueryColumns.ResidentClinicalMonitor_DateIdentified_Date) + " " + row(MonitorQueryColumns.ResidentClinicalMonitor_DateIdentified_Time)
        Me.lblInactivatedValue.Text = row(MonitorQueryColumns.ResidentClinicalMonitor_DateInactivated)
        Me.lblCommentsValue.Text = row(MonitorQueryColumns.ResidentClinicalMonitor_Comment)
    End Sub
    Private Sub ResetMonitorDetailData()
        Me.lblIdentifiedValue.Text = ""
        Me.lblInactivatedValue.Text = ""
        Me.lblCommentsValue.Text = ""
    End Sub
    ''' <summary>
    ''' Returns "" when no option is checked. rdoCurrent starts checked.
    ''' </summary>
    Private Function GetMonitorStatusSelection() As String
        'Determine what status was selected for resident with clinical monitoring value
        If Me.rdoCurrent.Checked = True Then
            Return "current"
        ElseIf Me.rdoTrend.Checked = True Then
            Return "trend"
        ElseIf Me.rdoInactive.Checked = True Then
            Return "inactive"
        Else
            Return ""
        End If
    End Function

    Private Sub RefreshMonitorTabControls(ByVal trans As Classes.Comm.Transaction)
        'Pull the data out of the retrieved transaction
        Dim listMonitor As Classes.Table.List = CType(trans.getParameter(MonitorResponseParams.Data), Classes.Table.List)

        'Clear this variable if reapopulating it with old results - none does not need to populate
        Dim sRow As RENBEBEX.Classes.Table.Row = Nothing

        'Reset current more results available flag
        Me.monitorMoreFlag = trans.getBoolParameter(MonitorResponseParams.MoreFlag, False)

        'Set the Potential More Query Results Available Message
        If Me.monitorMoreFlag = True Then
            ' When the server reports more rows, this works out the value handed to
            ' SetAdditionalRowsAvailable. With 60 rows returned it is 60 - 25 = 35. With 40 rows,
            ' 40 - 25 = 15 is under 25, so half the rows is used instead: 40 / 2 = 20.
            Dim iMoreResults As Integer = listMonitor.Count - 25
            'If results are less than 25 then use half of the returned rows
            If iMoreResults < 25 Then
                ' The "/" gives a Double, and Convert.ToInt32 rounds halves to even, so 45 rows
                ' gives 22 and 47 rows gives 24.
                iMoreResults = Convert.ToInt32(listMonitor.Count / 2)
            End If

            'Offset by the rows already in the list
            If Me.monitorPageNumber > 0 AndAlso Not IsNothing(Me.lbxMonitor.List) Then
                ' The rows already shown are added on, so 20 computed against 50 rows already in
                ' the list becomes 70.
                iMoreResults = iMoreResults + Me.lbxMonitor.List.Count
            End If

            'queue the extra items
            Me.lbxMonitor.SetAdditionalRowsAvailable(iMoreResults, New EventHandler(AddressOf MonitorQueryRequestNewPage))
            'Add a message row shown while more results are retrieved
            listMonitor.Add(New RENBEBEX.Classes.Table.RowMessage("Searching Message", Me.lbxMonitor.Width - 20, strSearching))
        End If

        'Set the settings based on user's security
        Me.monitorAddPermissionStr = CType(trans.getParameter(MonitorResponseParams.AddPermissionStr), Object).ToString()
        Me.monitorPainSiteRequiredStr = CType(trans.getParameter(MonitorResponseParams.PainSiteRequiredStr), Object).ToString()

        'Check if results prompt needs to be removed before redisplay of more results
        If Me.monitorPageNumber = 0 Then
            ' Page 0 replaces the whole list, which drops the rows and any placeholder left by an
            ' earlier query.
            Me.lbxMonitor.List = listMonitor
        ElseIf listMonitor.Count > 0 Then
            ' Reached only for page 1 and up. Those pages are requested only after an earlier page
            ' set the more flag and appended the placeholder, so the last row here is that
            ' placeholder.
            Me.lbxMonitor.List.RemoveAt(Me.lbxMonitor.List.Count - 1)
            Me.lbxMonitor.AddList(listMonitor)
        End If

        'If no results for the MONITOR tab
        If listMonitor.Count <= 0 Then
            ' When the more flag is set, listMonitor already holds the placeholder row. So this
            ' branch runs only when no rows came back and no more flag was set. A later page then
            ' only drops the previous page's placeholder.
            If Me.monitorPageNumber = 0 Then
                Me.lbxMonitor.DisplayHelperText(strNoResults)
                ResetMonitorDetailData()
            Else
                Me.lbxMonitor.List.RemoveAt(Me.lbxMonitor.List.Count - 1)
                Me.lbxMonitor.List = Me.lbxMonitor.List
            End If
        Else
            'Select and Update the first row of the new data
            sRow = Me.lbxMonitor.List.Item(0)
            ' This selects the first row of the whole list, so loading a later page moves the
            ' selection back to the top.
            Me.lbxMonitor.ClickItem(0)
            RebuildMonitorDetailData(sRow)
        End If
    End Sub

    Public Sub btnMonitorSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMonitorSearch.Click
        NewMonitorTabQuery(GetMonitorStatusSelection(), Me.cbxMonitorType.SelectedRow, True)
    End Sub
    Private Sub lbxMonitor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxMonitor.SelectedIndexChanged
        'Grab selected row from listbox
        Dim iSelectedRow As Integer = Me.lbxMonitor.SelectedRow

        'if no search results, do not change the UI
        If iSelectedRow < 0 Then Exit Sub

        'Grab selected Row from listbox List
        Dim sRow As RENBEBEX.Classes.Table.Row = Me.lbxMonitor.List.Item(iSelectedRow)
        RebuildMonitorDetailData(sRow)
    End Sub
    Private Sub btnMonitorAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonitorAdd.Click
        'Check the add permission and open the clinical monitor detail form
        If Me.monitorAddPermissionStr = "" Then
            frmResidentClinicalMonitorDetail.DisplayForm(Me, Me.monitorPainSiteRequiredStr)
        Else
            MainHelper.PermissionDenied(Me.monitorAddPermissionStr)
        End If
    End Sub

    Private Sub DisplayMonitorErrorMsgBox(ByVal trans As Classes.Comm.Transaction)
        If trans.getErrorText() <> "" Then
            MsgBox("Monitoring record search failed - error was: " & trans.getErrorText())
        Else
            MsgBox("Monitoring record search failed - unknown error")
        End If
    End Sub

    Private Sub DisplaySharedErrorMsgBox(ByVal trans As Classes.Comm.Transaction)
        If trans.getErrorText() <> "" Then
            MsgBox("Administration record search failed - error was: " & trans.getErrorText())
        Else
            MsgBox("Administration record search failed - unknown error")
        End If
    End Sub

    Private Sub MonitorQueryRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)
        'request the next page of results, with the status and type the search started with
        Me.monitorPageNumber += 1
        NewMonitorTabQuery(Me.AdminRecordCriteria.Item("Status"), Me.AdminRecordCriteria.Item("Type"), False)
    End Sub
#End Region

    'Returns hardcoded list of monitor types to show in lookup box
    Public Enum ClinicalMonitorTypeCodes As Integer
        ''' <summary>
        ''' These values double as row positions in GetClinicalMonitorTypeList, so a new code needs
        ''' a matching row at the same position.
        ''' </summary>
        None = 0
        BloodPressure = 1
        BloodSugar = 2
        Height = 3
        OxygenSaturation = 4
        Pain = 5
        Pulse = 6
        Respiration = 7
        Temperature = 8
        Weight = 9
    End Enum
    ''' <summary>
    ''' The same rule applies here: cbxMonitorType.SelectedRow is sent as the monitor type, so row n
    ''' must carry ClinicalMonitorTypeCodes value n.
    ''' </summary>
    Public Function GetClinicalMonitorTypeList() As RENBEBEX.Classes.Table.List
        'Hardcoded ComboBoxExt drop-down lookup information
        ClinicalMonitorTypeList = New Classes.Table.List(2)

        Dim iRowNum As Integer
        ' This holds 11 rows of 3. The loop reads rows 0 to 9 and columns 0 and 1.
        Dim strMoniter_Items(10, 2) As String
        strMoniter_Items(0, 0) = ""
        strMoniter_Items(0, 1) = CInt(ClinicalMonitorTypeCodes.None).ToString()
        strMoniter_Items(1, 0) = "Blood Pressure"
        strMoniter_Items(1, 1) = CInt(ClinicalMonitorTypeCodes.BloodPressure).ToString()
        strMoniter_Items(2, 0) = "Blood Sugar"
        strMoniter_Items(2, 1) = CInt(ClinicalMonitorTypeCodes.BloodSugar).ToString()
        strMoniter_Items(3, 0) = "Height"
        strMoniter_Items(3, 1) = CInt(ClinicalMonitorTypeCodes.Height).ToString()
        strMoniter_Items(4, 0) = "Oxygen Saturation"
        strMoniter_Items(4, 1) = CInt(ClinicalMonitorTypeCodes.OxygenSaturation).ToString()
        strMoniter_Items(5, 0) = "Pain"
        strMoniter_Items(5, 1) = CInt(ClinicalMonitorTypeCodes.Pain).ToString()
        strMoniter_Items(6, 0) = "Pulse"
        strMoniter_Items(6, 1) = CInt(ClinicalMonitorTypeCodes.Pulse).ToString()
        strMoniter_Items(7, 0) = "Respiration"
        strMoniter_Items(7, 1) = CInt(ClinicalMonitorTypeCodes.Respiration).ToString()
        strMoniter_Items(8, 0) = "Temperature"
        strMoniter_Items(8, 1) = CInt(ClinicalMonitorTypeCodes.Temperature).ToString()
        strMoniter_Items(9, 0) = "Weight"
        strMoniter_Items(9, 1) = CInt(ClinicalMonitorTypeCodes.Weight).ToString()

        Dim erRow As RENBEBEX.Classes.Table.Row
        For iRowNum = 0 To 9
            'Populate one row at a time - this method splits columns hidden from the columns that are displayed
            erRow = New RENBEBEX.Classes.Table.Row(1)
            erRow.Add(strMoniter_Items(iRowNum, 0))
            erRow.Add(strMoniter_Items(iRowNum, 1))
            'add the row to the list
            ClinicalMonitorTypeList.Add(erRow)
        Next
        Return ClinicalMonitorTypeList
    End Function

    'Returns hardcoded list of admin types to show in lookup box
    Public Function GetAdministrationRecordTypeList() As RENBEBEX.Classes.Table.List
        'Hardcoded ComboBoxExt drop-down lookup information
        AdministrationRecordTypeList = New Classes.Table.List(2)

        Dim iRowNum As Integer
        ' VB array bounds are inclusive, so this holds 5 rows of 3. Only rows 0 to 3 and columns 0
        ' and 1 are read.
        Dim strAdministration_Types(4, 2) As String
        strAdministration_Types(0, 0) = ""
        strAdministration_Types(0, 1) = "0"
        strAdministration_Types(1, 0) = "Ancillary"
        strAdministration_Types(1, 1) = "1"
        strAdministration_Types(2, 0) = "Medication"
        strAdministration_Types(2, 1) = "2"
        strAdministration_Types(3, 0) = "Treatment"
        strAdministration_Types(3, 1) = "3"

        Dim erRow As RENBEBEX.Classes.Table.Row
        ' The loop must stop at the last filled row, because row 4 is Nothing.
        For iRowNum = 0 To 3
            'Populate one row at a time - this method splits columns hidden from the columns that are displayed
            erRow = New RENBEBEX.Classes.Table.Row(1)
            erRow.Add(strAdministration_Types(iRowNum, 0))
            erRow.Add(strAdministration_Types(iRowNum, 1))
            'add the row to the list
            AdministrationRecordTypeList.Add(erRow)
        Next
        Return AdministrationRecordTypeList
    End Function

    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode
        'Check that the resident is in our facility/active and set the current pointer to this resident
        If Resident.Resident_Status <> "0" Then
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation, _
                   "Resident Not Active")
            FinishedTrans()
            Exit Sub
        End If
        clsResident.Current = Resident

        'set the administration record resident to the current resident
        Me.clsAdminRecord.ResidentID = Convert.ToInt64(clsResident.Current.Resident_ID)

        'After we have set the passed in resident as the current resident, call the display form routine afresh.
        If Me.clsAdminRecord.SelectedAdminRecordType = 0 Then
            ' A non-zero type makes SetupTabData search at once. Because ResidentID is already
            ' set, PreDisplay goes straight to SetupTabData without the preference query.
            Me.clsAdminRecord.SelectedAdminRecordType = ClsAdminRecord.AdministrationRecordType.Medication
        End If
        DisplayForm(Me.clsAdminRecord)
    End Sub

#Region "List Columns"
    ''' <summary>
    ''' Picks one alert icon per schedule row. A flag counts as set unless its text starts with "0",
    ''' so an empty value also counts. Both flags set wins over not-documented, which wins over due.
    ''' </summary>
    Public Class ScheduleDueNotDocColumn
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            Dim blnIconSet As Boolean = False
            Dim strIcon As String = ""
            If (Not IsNothing(row(ScheduleQueryColumns.NotDoc)) And Not IsNothing(row(ScheduleQueryColumns.Due))) _
            AndAlso (Not row(ScheduleQueryColumns.NotDoc).ToString().StartsWith("0") And Not row(ScheduleQueryColumns.Due).ToString().StartsWith("0")) Then
                strIcon = "IconAdminRecordDueNotDocumented.gif"
                blnIconSet = True
            End If
            ' The IsNothing checks use And, so both are evaluated. The AndAlso then keeps ToString
            ' from running on a Nothing value.
            If (Not IsNothing(row(ScheduleQueryColumns.NotDoc)) And Not blnIconSet) AndAlso Not row(ScheduleQueryColumns.NotDoc).ToString().StartsWith("0") Then
                strIcon = "IconAdminRecordNotDocumented.gif"
                blnIconSet = True
            End If
            If (Not IsNothing(row(ScheduleQueryColumns.Due)) And Not blnIconSet) AndAlso Not row(ScheduleQueryColumns.Due).ToString().StartsWith("0") Then
                strIcon = "IconAdminRecordDue.gif"
                blnIconSet = True
            End If
            Return strIcon
        End Function

        Private Sub ScheduleDueNotDocColumn_MouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim blnShown As Boolean
            Dim sRow As RENBEBEX.Classes.Table.Row = e.List.Item(e.RowPointer)
            blnShown = False
            If (Not IsNothing(sRow(ScheduleQueryColumns.NotDoc)) And Not IsNothing(sRow(ScheduleQueryColumns.Due))) _
            AndAlso (Not sRow(ScheduleQueryColumns.NotDoc).ToString().StartsWith("0") And Not sRow(ScheduleQueryColumns.Due).ToString().StartsWith("0")) Then
                MsgBox("Due" & vbCrLf & "Not Documented", MsgBoxStyle.OkOnly, "Schedule Alert")
                e.lbxControl.Focus()
                blnShown = True
            End If
            If (Not IsNothing(sRow(ScheduleQueryColumns.NotDoc)) And Not blnShown) AndAlso Not sRow(ScheduleQueryColumns.NotDoc).ToString().StartsWith("0") Then
                MsgBox("Not Documented", MsgBoxStyle.OkOnly, "Schedule Alert")
                e.lbxControl.Focus()
                blnShown = True
            End If
            If (Not IsNothing(sRow(ScheduleQueryColumns.Due)) And Not blnShown) AndAlso Not sRow(ScheduleQueryColumns.Due).ToString().StartsWith("0") Then
                MsgBox("Due", MsgBoxStyle.OkOnly, "Schedule Alert")
                e.lbxControl.Focus()
                blnShown = True
            End If
        End Sub
    End Class

    Public Class ScheduleDURColumn
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            If IsNothing(row(ScheduleQueryColumns.DURIcon)) Then
                Return Nothing
            Else
                ' For example, a DURIcon value of 3 gives "IconDur3.gif". Nothing returns no icon.
                Return "IconDur" & row(ScheduleQueryColumns.DURIcon).ToString() & ".gif"
            End If
        End Function

        Private Sub ScheduleDUR_ColumnMouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim iDURLevel As Integer
            Dim sRow As RENBEBEX.Classes.Table.Row = e.List.Item(e.RowPointer)
            'only orders with a medication have DUR information
            If RENBEBEX.Classes.Helper.ConvInt(sRow(ScheduleQueryColumns.ClinicalOrderRx_MedID), 0) = 0 Then Exit Sub

            e.Cancel = True
            iDURLevel = Convert.ToInt32(sRow(ScheduleQueryColumns.DURIcon))
            If iDURLevel < 9 Then
                If MsgBoxResult.Ok = MsgBox(Order.GetDURText(iDURLevel, True), MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "DUR Alert") Then
                    GotoDUR(sRow)
                Else
                    e.lbxControl.Focus()
                End If
            Else
                MsgBox(Order.GetDURText(iDURLevel, False), MsgBoxStyle.OkOnly, "DUR Alert")
                e.lbxControl.Focus()
            End If
        End Sub

        Public Sub GotoDUR(ByVal sRow As RENBEBEX.Classes.Table.Row)
            Dim lClinicalOrderID As Long = Convert.ToInt64(sRow(ScheduleQueryColumns.ClinicalOrder_ID))
            frmDURAlert.DisplayForm(lClinicalOrderID, GetType(frmAdminRecordResidentList).Name)
        End Sub
    End Class

    Public Class PRNDURColumn
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            If IsNothing(row(PRNQueryColumns.DURIcon)) Then
                Return Nothing
            Else
                Return "IconDur" & row(PRNQueryColumns.DURIcon).ToString() & ".gif"
            End If
        End Function

        Private Sub PRNDUR_ColumnMouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim iDURLevel As Integer
            Dim sRow As RENBEBEX.Classes.Table.Row = e.List.Item(e.RowPointer)
            'only orders with a medication have DUR information
            If RENBEBEX.Classes.Helper.ConvInt(sRow(PRNQueryColumns.ClinicalOrderRx_MedID), 0) = 0 Then Exit Sub

            e.Cancel = True
            iDURLevel = Convert.ToInt32(sRow(PRNQueryColumns.DURIcon))
            If iDURLevel < 9 Then
                If MsgBoxResult.Ok = MsgBox(Order.GetDURText(iDURLevel, True), MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "DUR Alert") Then
                    GotoDUR(sRow)
                Else
                    e.lbxControl.Focus()
                End If
            Else
                MsgBox(Order.GetDURText(iDURLevel, False), MsgBoxStyle.OkOnly, "DUR Alert")
                e.lbxControl.Focus()
            End If
        End Sub

        Public Sub GotoDUR(ByVal sRow As RENBEBEX.Classes.Table.Row)
            Dim lClinicalOrderID As Long = Convert.ToInt64(sRow(PRNQueryColumns.ClinicalOrder_ID))
            frmDURAlert.DisplayForm(lClinicalOrderID, GetType(frmAdminRecordResidentList).Name)
        End Sub
    End Class

    Public Class ScheduleMonitorColumn
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            ' Only the exact text "False" hides the icon. Any other value, including empty text,
            ' shows it.
            If row(ScheduleQueryColumns.Monitor_Exists) = "False" Then
                Return Nothing
            Else
                Return "IconAdminRecordMonitorDue.gif"
            End If
        End Function

        Private Sub ScheduleMonitor_ColumnMouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim sRow As RENBEBEX.Classes.Table.Row = e.List.Item(e.RowPointer)
            Dim strMonitorDesc As String = sRow(ScheduleQueryColumns.Monitor_Desc)
            If strMonitorDesc <> "" Then
                ' "; " is replaced before ";" so "A; B;C" becomes three lines with no leading
                ' space. Swapping the order would leave the space in front of B.
                strMonitorDesc = Replace(strMonitorDesc, "; ", vbCrLf)
                strMonitorDesc = Replace(strMonitorDesc, ";", vbCrLf)
                MsgBox(strMonitorDesc, MsgBoxStyle.OkOnly, "Clinical Monitoring")
            End If
        End Sub
    End Class

    Public Class PRNMonitorColumn
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            If row(PRNQueryColumns.Monitor_Exists) = "False" Then
                Return Nothing
            Else
                Return "IconAdminRecordMonitorDue.gif"
            End If
        End Function

        Private Sub PRNMonitor_ColumnMouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim sRow As RENBEBEX.Classes.Table.Row = e.List.Item(e.RowPointer)
            Dim strMonitorDesc As String = sRow(PRNQueryColumns.Monitor_Desc)
            If strMonitorDesc <> "" Then
                strMonitorDesc = Replace(strMonitorDesc, "; ", vbCrLf)
                strMonitorDesc = Replace(strMonitorDesc, ";", vbCrLf)
                MsgBox(strMonitorDesc, MsgBoxStyle.OkOnly, "Clinical Monitoring")
            End If
        End Sub
    End Class

    Public Class ScheduleOrderDescColumn
        Inherits RENBEBEX.Classes.Table.ColumnTextSimple

        Private form As frmAdminRecordResidentList

        ''' <summary>
        ''' The form argument must be a frmAdminRecordResidentList. Any other FormExt fails the
        ''' CType.
        ''' </summary>
        Public Sub New(ByVal form As RENBEBEX.Classes.Controls.FormExt)
            MyBase.New("OrderDesc", 1, 130)
            Me.form = CType(form, frmAdminRecordResidentList)
        End Sub

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            Return row(iColumnPointer).ToString()
        End Function

        ''' <summary>
        ''' Red wins over the highlight colour. Here NotDoc must equal "0" exactly, unlike the icon
        ''' column's leading-"0" test, so "00" with an empty STATNow shows red text but no
        ''' not-documented icon.
        ''' </summary>
        Protected Overrides Function GetCurrentForeColor(ByVal DrawState As RENBEBEX.Classes.Table.IColumnDrawState, ByVal list As RENBEBEX.Classes.Table.List, ByVal iRowPointer As Integer, ByVal row As RENBEBEX.Classes.Table.Row) As System.Drawing.Color
            'STAT/Now or not documented orders are shown in red
            If Not (row(ScheduleQueryColumns.STATNow) = "") Or Not (row(ScheduleQueryColumns.NotDoc) = "0") Then
                Return System.Drawing.Color.Red
            ElseIf DrawState.IsHighlight() Then
                Return System.Drawing.Color.White
            Else
                Return System.Drawing.Color.Black
            End If
        End Function
    End Class
#End Region

    ''' <summary>
    ''' Response slot positions for AdministrationRecordResidentList. NumFields is the slot count
    ''' passed to the Transaction.
    ''' </summary>
    Public Enum AdminRecordResponseParams As Integer
        ErrorCode
        ErrorText
        SessionStatus
        DataSchedule
        DataPRN
        NumFields
    End Enum

    ''' <summary>
    ''' Column positions in each schedule row of the AdministrationRecordResidentList response.
    ''' NumFields is the count given to ParamList, so new columns go before it.
    ''' </summary>
    Public Enum ScheduleQueryColumns As Integer
        ClinicalOrder_ID
        Order_Desc
        ClinicalOrderRx_MedID
        DURIcon
        SIG
        Schedule_Desc
        Monitor_Desc
        Monitor_Exists
        Due
        NotDoc
        STATNow
        PRN
        FutureDue
        NotDocList
        LastAdmin
        AdminRecordID
        NumFields
    End Enum

    ''' <summary>
    ''' Column positions in each PRN row. NumFields is the count given to ParamList, so new columns
    ''' go before it.
    ''' </summary>
    Public Enum PRNQueryColumns As Integer
        ClinicalOrder_ID
        Order_Desc
        ClinicalOrderRx_MedID
        DURIcon
        SIG
        Schedule_Desc
        Monitor_Desc
        Monitor_Exists
        ClinicalOrder_AuthorizedOn
        LastAdmin
        AdminRecordID
        NumFields
    End Enum

    Public Enum ClsAdminRecordQueryColumns As Integer
        DefaultType
        DefaultTab
        DefaultDocumentation
        DocumentFutureOccurrenceShowWarning
        DocumentFutureOccurrenceShowDateTime
        NumFields
    End Enum

    ''' <summary>
    ''' Response slot positions for ClsAdminRecordQuery. NumFields is the slot count passed to the
    ''' Transaction.
    ''' </summary>
    Public Enum ClsAdminRecordResponseParams As Integer
        ErrorCode
        ErrorText
        SessionStatus
        Data
        AncillaryReadPermissionStr
        AncillaryWritePermissionStr
        MedicationReadPermissionStr
        MedicationWritePermissionStr
        TreatmentReadPermissionStr
        TreatmentWritePermissionStr
        NumFields
    End Enum

    ''' <summary>
    ''' Response slot positions for ResidentClinicalMonitorQuery. NumFields is the slot count passed
    ''' to the Transaction.
    ''' </summary>
    Public Enum MonitorResponseParams As Integer
        ErrorCode
        ErrorText
        SessionStatus
        MoreFlag
        Data
        AddPermissionStr
        PainSiteRequiredStr
        NumFields
    End Enum

    Public Enum MonitorQueryColumns As Integer
        ResidentClinicalMonitor_ID
        ResidentClinicalMonitor_Status
        ResidentClinicalMonitor_Type
        ResidentClinicalMonitor_Type_External
        ResidentClinicalMonitor_Method
        ResidentClinicalMonitor_Value1
        ResidentClinicalMonitor_Value2
        ResidentClinicalMonitor_Desc_External
        ResidentClinicalMonitor_Unit
        ResidentClinicalMonitor_Comment
        ResidentClinicalMonitor_DateIdentified_Date
        ResidentClinicalMonitor_DateIdentified_Time
        ResidentClinicalMonitor_DateInactivated
        ResidentClinicalMonitor_SourceID
        NumFields
        NewFormNeeded
    End Enum

    ''' <summary>
    ''' Must keep the same order as the tab pages in tabMain, since SelectedIndex is cast straight
    ''' to this enum.
    ''' </summary>
    Private Enum enumTabs As Integer
        Schedule = 0
        PRN = 1
        Monitor = 2

    End Enum

End Class
