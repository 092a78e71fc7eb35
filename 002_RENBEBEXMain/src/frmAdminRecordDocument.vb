' Shows one administration record's order details and lets the user document an administration
' occurrence, across three tabs: order info, monitor items and documentation entry. DisplayForm
' and RedisplayForm build a FormOpener, which gets the form from FormRunner and, on display, hands
' it the record and a flag that suppresses reloading. PreDisplay then, unless suppressed, sends
' the order-detail, reason-list and site-list transactions, and each response handler fills its
' controls when the reply arrives. Monitor items live in three lists that share one row index:
' MonitorValues (edited and shown), OriginalMonitorList (received copy used for clearing) and
' MonitorFlagList (not-collected flags). Saving validates the document tab, requires an empty
' write-permission string, sends the save transaction and then opens the resident list.
Imports RENBEBEX.Classes
Partial Public Class frmAdminRecordDocument
    Inherits Classes.Controls.FormExt
    Implements Classes.FormTypes.IFormPreDisplay
    Implements Classes.FormTypes.IFormReusable
    Implements Classes.Menu.IMenuStandard
    Implements Classes.Toolbar.IToolbarHome
    Implements Classes.Toolbar.IToolbarChangeResident
    Implements Classes.FormTypes.IFormNeedsCloseConfirm
    Implements IBarcodeFormResident

#Region "Classes"
#Region "Form Opener Class"
    ''' <summary>
    ''' Holds the record and the suppress flag, then asks FormRunner for this form and registers
    ''' OnFormDisplay to copy them onto the form instance. Callers create it only for what its
    ''' constructor does and keep no reference.
    ''' </summary>
    Private Class FormOpener
        ' Stores the parameters passed in
        Private clsAdminRecord As clsAdminRecord
        ''' <summary>
        ''' True only when opened through RedisplayForm; copied onto the form so that PreDisplay
        ''' skips every query and the loaded data stays on screen.
        ''' </summary>
        Private blnSuppressPageLoad As Boolean

        ''' <summary>
        ''' Both fields are stored before the runner is asked to display the form, because
        ''' OnFormDisplay reads them when the runner calls it back.
        ''' </summary>
        Public Sub New(ByVal clsAdminRecord As clsAdminRecord, ByVal blnSuppressPageLoad As Boolean)
            Me.clsAdminRecord = clsAdminRecord
            Me.blnSuppressPageLoad = blnSuppressPageLoad

            Dim fr As Classes.FormRunner
            fr = Classes.FormRunner.GetFormRunner(GetType(frmAdminRecordDocument))
            ' The callback is registered before DisplayForm is called, so it is already in place
            ' when the runner displays the form.
            fr.SetOnFormDisplay(New Classes.FormRunnerEvent(AddressOf OnFormDisplay))
            fr.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim f As frmAdminRecordDocument
            f = CType(formRunner.GetForm, frmAdminRecordDocument)
            ' A Nothing record, as passed by RedisplayForm, leaves the form's current
            ' clsAdminRecord in place, so a redisplay keeps using the record from the last full
            ' display.
            If Not Me.clsAdminRecord Is Nothing Then f.clsAdminRecord = Me.clsAdminRecord
            ' The flag is always copied, so a DisplayForm after a redisplay sets it back to False
            ' and the next PreDisplay reloads everything.
            f.blnSuppressPageLoad = blnSuppressPageLoad
        End Sub
    End Class
#End Region

    ''' <summary>
    ''' First column of the monitor list; it chooses the text colour of each row from that row's
    ''' type item and its not-collected flag.
    ''' </summary>
    Public Class MonitorTypeColumn
        Inherits Classes.Table.ColumnTextSimple
        Private formDocument As frmAdminRecordDocument

        Public Sub New(ByVal form As Classes.Controls.FormExt)
            MyBase.New("Type", 3, 40)
            ' The cast throws InvalidCastException if any other FormExt is passed, so the column
            ' can only belong to this form.
            formDocument = CType(form, frmAdminRecordDocument)
        End Sub

        ''' <summary>
        ''' The colour comes from item 0 of the row and the matching MonitorFlagList row, not from
        ''' the item this column displays. Example: type "" with flag "" gives red; type "" with
        ''' flag "1" gives black, or white when highlighted; any non-empty type gives black or
        ''' white.
        ''' </summary>
        Protected Overrides Function GetCurrentForeColor(ByVal DrawState As Classes.Table.IColumnDrawState, ByVal list As Classes.Table.List, _
            ByVal iRowPointer As Integer, ByVal row As Classes.Table.Row) As System.Drawing.Color
            Dim monitor_type As String

            ' Get the monitor type
            monitor_type = row.Item(0)

            ' If not collected is checked the monitor item should be blacked out
            Dim enabled As Boolean = True
            ' MonitorFlagList is Nothing between NewQuery clearing it and TransactionResponse
            ' rebuilding it; until then every row counts as enabled.
            If Not formDocument.MonitorFlagList Is Nothing Then
                Dim monitorComment As Classes.Table.Row
                ' The list row index is used directly on MonitorFlagList. Both lists are built
                ' from MonitorValues with the same row count, so the indexes line up.
                monitorComment = formDocument.MonitorFlagList(iRowPointer)
                If monitorComment.Item(CType(MonitorFlagListColumns.NotCollected, Integer)) = "1" Then
                    enabled = False
                End If
            End If

            ' If not selected
            If monitor_type = "" And enabled Then
                ' Red only marks a row that still needs a value. It is returned before the
                ' highlight check, so a selected row with no type stays red.
                Return System.Drawing.Color.Red
            Else
                ' Highlighted rows get white text so that they read against the selection colour.
                If DrawState.IsHighlight() Then
                    Return System.Drawing.Color.White
                Else
                    Return System.Drawing.Color.Black
                End If
            End If
        End Function
    End Class
#End Region

#Region "Constants"
    ''' <summary>
    ''' Parameter positions in the AdministrationRecordOrderDetail reply. The values are used
    ''' directly as indexes in NewQuery and TransactionResponse, and NumFields sets the reply size,
    ''' so the order must match the reply.
    ''' </summary>
    Public Enum ResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        DataOrderInfo
        DataMonitorList
        AdminRecWritePerm
        MonitorReadPerm
        NumFields
    End Enum

    ''' <summary>
    ''' Each value is both the row index of its entry in cbxOrderInfoCategory and the selector in
    ''' cbxOrderInfoCategory_SelectedIndexChanged, so reordering it changes which panel each entry
    ''' shows.
    ''' </summary>
    Public Enum OrderInfoCategory
        Details
        DxFindings
        History
        Schedule
        Status
        NumFields
    End Enum
#End Region

#Region "Variables"

    'admin record stuff
    Private QueryCriteria As New Hashtable
    ''' <summary>
    ''' Order detail rows from the last order query. Every reader uses only row 0; it holds no rows
    ''' when the record has no order data.
    ''' </summary>
    Private OrderInfo As Classes.Table.List
    ''' <summary>
    ''' Reason rows from the server. Row indexes match cbxReason.SelectedRow, which DocumentTabSave
    ''' uses to read the reason code.
    ''' </summary>
    Private DocumentReasonList As Classes.Table.List 'DOC-AREA Add Document List Type
    ''' <summary>
    ''' Site rows from the server. Row indexes match cbxSite.SelectedRow; item 1 is the code that
    ''' DetermineCommentBTNColor compares with "Oth".
    ''' </summary>
    Private DocumentSiteList As Classes.Table.List                              'DOCUMENTATION-AREA
    Private DocumentCBXList As Classes.Table.List 'DOC-AREA
    Private OrderInfoCategoryList As Classes.Table.List                         'DOCUMENTATION-AREA
    ''' <summary>
    ''' Copy of the monitor rows as received. Clearing a row restores it from here, and
    ''' GetSelectedRequiredMonitorMethod reads from here, so edits never reach it.
    ''' </summary>
    Private OriginalMonitorList As Classes.Table.List
    ''' <summary>
    ''' One row per monitor row; item 0 is "1" when that monitor item is marked not collected and ""
    ''' otherwise.
    ''' </summary>
    Private MonitorFlagList As Classes.Table.List
    ''' <summary>
    ''' The committed comment. txtComment holds the draft while the comment panel is open; Cancel
    ''' restores the draft from this value and DocumentTabSave sends this value, not the draft.
    ''' </summary>
    Private CurrentCommentText As String


    ''' <summary>
    ''' Filled from the order reply; empty means saving is allowed, and any other text is passed to
    ''' MainHelper.PermissionDenied instead.
    ''' </summary>
    Private strAdminRecWritePerm As String = ""
    ''' <summary>
    ''' Shown in the monitor list when the order reply has no monitor rows.
    ''' </summary>
    Private strNoResults As String = "No results found."
    Private strSearching As String = "Search in progress..."
    ''' <summary>
    ''' FormRedisplayed restores these tab captions, so a redisplay replaces the "Monitor (n)" count
    ''' set in TransactionResponse with the plain caption.
    ''' </summary>
    Private OrderInfoTabText As String = "Order Info"
    Private MonitorTabText As String = "Monitor"
    Private DocumentTabText As String = "Document"

    'Monitor
    Private monitorMoreFlag As Boolean = False
    Private monitorPageNumber As Integer = 0
    ''' <summary>
    ''' Filled from the order reply; empty lets btnMonitorSelect open the monitor list, otherwise
    ''' the text goes to PermissionDenied.
    ''' </summary>
    Private strMonitorReadPerm As String = ""

    'change comment variables
    Private colMonitorType As MonitorTypeColumn

    'Page Load Variables
    Private blnSuppressPageLoad As Boolean = False
    ''' <summary>
    ''' The enumTabs index of the last selected tab, already adjusted for a removed Monitor tab, so
    ''' FormRedisplayed can reselect it once all three tabs are back.
    ''' </summary>
    Private iSelectedTab As Integer = 0
    ''' <summary>
    ''' Set only while chkNotCollected_Click reselects the current row, so
    ''' lbxMonitor_SelectedIndexChanged updates the buttons but leaves the checkbox as the user just
    ''' set it.
    ''' </summary>
    Private bLockNotCollectedCheckbox As Boolean = False

    ''' <summary>
    ''' The monitor rows bound to lbxMonitor; UpdateMonitorRowData edits them in place. Item 0 of
    ''' each row must be non-empty, or the row must be flagged, before a save passes
    ''' ValidateMonitorValues.
    ''' </summary>
    Public MonitorValues As Classes.Table.List
    ''' <summary>
    ''' Set by FormOpener. Holds the identifiers for the queries, the documentation defaults and the
    ''' flags used when leaving the form.
    ''' </summary>
    Public clsAdminRecord As clsAdminRecord
    ''' <summary>
    ''' Set in TransactionResponse from the medication id, before RebuildControlData and
    ''' LoadCustomDrugBar, which both read it.
    ''' </summary>
    Public IsMedicationOrder As Boolean = False

    Private DURIcon As Integer

#End Region

    ''' <summary>
    ''' Sets up the column layouts of the list and combo controls. Widths are computed from each
    ''' control's size at construction, so later resizing does not change them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()

        cbxOrderInfoCategory.Columns = New Classes.Table.Columns
        ' The category list has one visible column showing item 0, the label built in
        ' SetupOrderInfoCategoryCBX.
        cbxOrderInfoCategory.Columns.Add(New Classes.Table.ColumnTextSimple("OrderInfoCategory", 0, cbxOrderInfoCategory.Width - 22))


        Dim SchedColumns As New Classes.Table.Columns
        SchedColumns.Add(New Classes.Table.ColumnTextSimple("Document", 0, cbxDocument.Width - 22))
        cbxDocument.Columns = SchedColumns
        cbxDocument.TextColumnPointer = 0
        cbxDocument.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.Automatic

        colMonitorType = New MonitorTypeColumn(Me)
        lbxMonitor.Columns = New Classes.Table.Columns
        lbxMonitor.Columns.Add(colMonitorType)
        lbxMonitor.Columns.Add(New Classes.Table.ColumnTextSimple("Description", 7))
        ' Net width is lbxMonitor.Width minus 75; for example a 240-pixel list gives a 165-pixel
        ' description column.
        lbxMonitor.Columns(1).ColumnWidth = lbxMonitor.Width - 95 + 20

        cbxReason.Columns = New Classes.Table.Columns
        ' The reason column shows the DocumentReasonDesc item of each reply row; the code item is
        ' read only when saving and when colouring the comment button.
        cbxReason.Columns.Add(New Classes.Table.ColumnTextSimple("Reason", CType(DocumentReasonColumns.DocumentReasonDesc, Integer), cbxReason.Width - 22))
        cbxSite.Columns = New Classes.Table.Columns
        ' The site column width comes from ListBoxWidth, not Width, so it follows the drop-down's
        ' own width.
        cbxSite.Columns.Add(New Classes.Table.ColumnTextSimple("Site", 0, cbxSite.ListBoxWidth - 22))


    End Sub

    ''' <summary>
    ''' Codes for the record type. GetDocumentCBXList treats 1 as ancillary and 2 or 3 as medication
    ''' or treatment, and HandleResidentBarcode uses Medication as the default.
    ''' </summary>
    Public Enum AdministrationRecordTypeCodes
        None
        Ancillary
        Medication
        Treatment
        NumFields
    End Enum

    ''' <summary>
    ''' Item positions in each order-detail row. NumFields (27) sets the column count requested in
    ''' NewQuery, so adding a column here also changes the reply size.
    ''' </summary>
    Public Enum OrderInfoQueryColumns
        Order_Desc
        ClinicalOrderRx_MedID
        DURIcon
        Status
        Pending
        SIG
        DAW
        StartDate
        Schedule_Desc
        Monitor_Desc
        ClinicalOrder_Protocol
        Diagnosis_Desc
        ClinicalOrder_ClinicalFindings
        HoldStartOn
        HoldEndOn
        AdminRecordType
        AdminScheduleType
        AdminSchedule
        AdminLast
        AlertText
        AdminScheduleStatus
        HoldRange
        Storage_Desc
        ReviewedBy
        ClinicalOrder_ReconcileStatus
        AdminScheduleStartOn
        AdminScheduleWindowStartOn
        NumFields
    End Enum

    Public Enum ClsAdminRecordQueryColumns
        DefaultType
        DefaultTab
        DefaultDocumentation
        DocumentFutureOccurrenceShowWarning
        DocumentFutureOccurrenceShowDateTime
        NumFields
    End Enum

    ''' <summary>
    ''' One flag column, so BuildMonitorFlagList sizes its lists with a column count of 1.
    ''' </summary>
    Private Enum MonitorFlagListColumns
        NotCollected
        NumFields
    End Enum

    Private Enum OriginalMonitorListColumns 'USE ColumnPointersMonitorList FOR ACTUAL COLUMNS AND POINTERS
        Type
        Method
        NumFields
    End Enum

    Public Enum MonitorResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        NumRows
        MoreFlag
        WritePermissionStr
        Data
        NumFields
    End Enum

    ''' <summary>
    ''' Tab indexes when all three tabs are present. When the Monitor tab is removed,
    ''' tabMain_SelectedIndexChanged adds one to indexes at or above Monitor.
    ''' </summary>
    Private Enum enumTabs
        OrderInfo
        Monitor
        Document
        NumFields
    End Enum

    Public Enum AdminScheduleStatus
        PRN = 1
        Due = 2
        NotDoc = 3
    End Enum

    Public Enum DocumentReasonResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        Data
        NumFields
    End Enum

    ''' <summary>
    ''' DocumentReasonDesc is the shown text; DocumentReasonCode is the value that is sent, and a
    ''' code of "1" makes a comment required.
    ''' </summary>
    Public Enum DocumentReasonColumns
        DocumentReasonDesc
        DocumentReasonCode
        NumFields
    End Enum

    Public Enum DocumentSiteResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        Data
        NumFields
    End Enum

    ''' <summary>
    ''' DocumentSiteDesc is the shown text; DocumentSiteCode is the value that is sent, and a code
    ''' of "Oth" makes a comment required.
    ''' </summary>
    Public Enum DocumentSiteColumns
        DocumentSiteDesc
        DocumentSiteCode
        NumFields
    End Enum

    ''' <summary>
    ''' Full display: FormOpener's constructor does all the work, and PreDisplay will run every
    ''' query for the given record.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal clsAdminRecord As clsAdminRecord)
        Dim fo As New FormOpener(clsAdminRecord, False)
    End Sub


    ''' <summary>
    ''' Passes no record and sets the suppress flag, so the form reappears with its current record,
    ''' data and tab without querying again.
    ''' </summary>
    Public Shared Sub RedisplayForm()
        Dim fo As New FormOpener(Nothing, True)
    End Sub
    ''' <summary>
    ''' Rebuilding the tab collection also restores the Monitor tab that TransactionResponse removes
    ''' when there are no monitor rows.
    ''' </summary>
    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
        ' Clearing and re-adding the tabs fires tabMain_SelectedIndexChanged, which overwrites
        ' iSelectedTab, so the tab to return to is kept first.
        Dim iReturnTab As Integer = iSelectedTab
        tabMain.Controls.Clear()
        tabMain.Controls.Add(tabOrderInfo)
        tabMain.Controls.Add(tabMonitor)
        tabMain.Controls.Add(tabDocument)
        tabOrderInfo.Text = OrderInfoTabText
        tabMonitor.Text = MonitorTabText
        tabDocument.Text = DocumentTabText
        ' All three tabs now exist, so the stored enumTabs index selects the matching tab
        ' directly.
        tabMain.SelectedIndex = iReturnTab
    End Sub
    ''' <summary>
    ''' Sends three transactions one after another: the order detail, the reasons and the sites.
    ''' Each one calls PrepareForTrans and its response calls FinishedTrans, so replies fill their
    ''' controls in whatever order they arrive. The category list is built in between without a
    ''' round trip.
    ''' </summary>
    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        If blnSuppressPageLoad = False Then
            NewQuery()
            SetupOrderInfoCategoryCBX()
            PerformReasonListQuery()
            PerformSiteListQuery()
        End If
    End Sub

    ''' <summary>
    ''' Fills the order-info panels from order row 0 and returns to the first tab. IsMedicationOrder
    ''' must already be set, because it decides between the SIG and Details layouts.
    ''' </summary>
    Private Sub RebuildControlData(ByVal row As Classes.Table.Row)

        tabMain.SelectedIndex = 0

        'Pulls order info tab
        'by default
        If IsMedicationOrder = True Then
            ' Medication orders show the SIG text and the DAW value; other orders show the order
            ' description under "Details:" and hide DAW.
            lblSIG.Text = "SIG:"
            txtSIGValue.Text = row.Item(CType(OrderInfoQueryColumns.SIG, Integer))
            lblDAW.Visible = True
            lblDAWValue.Visible = True
        Else
            lblSIG.Text = "Details:"
            txtSIGValue.Text = row.Item(CType(OrderInfoQueryColumns.Order_Desc, Integer))
            lblDAW.Visible = False
            lblDAWValue.Visible = False
        End If

        'order info 
        txtProtocolValue.Text = row.Item(CType(OrderInfoQueryColumns.ClinicalOrder_Protocol, Integer))
        lblMonitorValue.Text = row.Item(CType(OrderInfoQueryColumns.Monitor_Desc, Integer))
        ' The diagnosis and the findings are always joined by a line break, so an empty diagnosis
        ' leaves a blank first line before the findings.
        txtDxFindingsValue.Text = row.Item(CType(OrderInfoQueryColumns.Diagnosis_Desc, Integer)) + vbCrLf + row.Item(CType(OrderInfoQueryColumns.ClinicalOrder_ClinicalFindings, Integer))

        'history
        txtOrderValue.Text = row.Item(CType(OrderInfoQueryColumns.Order_Desc, Integer))
        txtLastValue.Text = row.Item(CType(OrderInfoQueryColumns.AdminLast, Integer))

        'schedule
        lblStartValue.Text = row.Item(CType(OrderInfoQueryColumns.StartDate, Integer))
        ' The separator is added only when both hold values are present. Start "A" with end "B"
        ' shows "A - B"; start "A" alone shows "A"; end "B" alone shows "B".
        Dim strBreak As String = ""
        If row.Item(CType(OrderInfoQueryColumns.HoldEndOn, Integer)) <> "" And row.Item(CType(OrderInfoQueryColumns.HoldStartOn, Integer)) <> "" Then
            strBreak = " - "
        End If
        lblHeldValue.Text = row.Item(CType(OrderInfoQueryColumns.HoldStartOn, Integer)) _
                            + strBreak + row.Item(CType(OrderInfoQueryColumns.HoldEndOn, Integer))
        txtScheduleValue.Text = row.Item(CType(OrderInfoQueryColumns.Schedule_Desc, Integer))

        'status
        txtStorageValue.Text = row.Item(CType(OrderInfoQueryColumns.Storage_Desc, Integer))
        lblStatusValue.Text = row.Item(CType(OrderInfoQueryColumns.Status, Integer))
        lblPendingValue.Text = row.Item(CType(OrderInfoQueryColumns.Pending, Integer))
        lblDAWValue.Text = row.Item(CType(OrderInfoQueryColumns.DAW, Integer))


        'review
        txtReviewValue.Text = row.Item(CType(OrderInfoQueryColumns.ReviewedBy, Integer))

        ' Only a reconcile status of exactly "10" shows the Reviewed checkbox. DocumentTabSave
        ' still sends its Checked value when it is hidden, and ResetDocumentTabForm leaves it
        ' unchecked.
        If row.Item(CType(OrderInfoQueryColumns.ClinicalOrder_ReconcileStatus, Integer)) = "10" Then
            chkReviewed.Visible = True
        Else
            chkReviewed.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Blanks the order-info panels when the order reply has no rows, returning to the first tab
    ''' with the non-medication label.
    ''' </summary>
    Private Sub ResetControlData()
        tabMain.SelectedIndex = 0
        lblSIG.Text = "Details:"
        txtSIGValue.Text = ""
        txtProtocolValue.Text = ""
        lblMonitorValue.Text = ""
        txtDxFindingsValue.Text = ""

        txtOrderValue.Text = ""
        txtLastValue.Text = ""

        lblStartValue.Text = ""
        lblHeldValue.Text = ""
        txtScheduleValue.Text = ""

        txtStorageValue.Text = ""
        lblStatusValue.Text = ""
        lblPendingValue.Text = ""
        lblDAWValue.Text = ""


        txtReviewValue.Text = ""
        chkReviewed.Visible = False

    End Sub
#Region "Document Area"
    ''' <summary>
    ''' Fills the document-tab header from order row 0. An icon appears only when its text is
    ''' non-empty, and clicking the icon shows that same text from OrderInfo row 0.
    ''' </summary>
    Private Sub RebuildDocumentTabDetailData(ByVal row As Classes.Table.Row) 'DOC-AREA
        tabMain.SelectedIndex = 0
        CurrentCommentText = ""
        lblDocumentTypeValue.Text = row.Item(CType(OrderInfoQueryColumns.AdminScheduleType, Integer))
        lblDocumentSchedValue.Text = row.Item(CType(OrderInfoQueryColumns.AdminSchedule, Integer))
        ' Any alert text at all shows the same fixed alert image; the text itself is shown only
        ' when the icon is clicked.
        If row.Item(CType(OrderInfoQueryColumns.AlertText, Integer)) <> "" Then
            pictDocumentDURIcon.ImageName = "IconDur2.gif"
        Else
            pictDocumentDURIcon.ImageName = ""
        End If

        If row.Item(CType(OrderInfoQueryColumns.HoldRange, Integer)) <> "" Then
            pictDocumentHoldIcon.ImageName = "IconOrderHeldCurrent.gif"
        Else
            pictDocumentHoldIcon.ImageName = ""
        End If

    End Sub
    Private Sub ResetDocumentTabDetailData() 'DOC-AREA
        lblDocumentTypeValue.Text = ""
        lblDocumentSchedValue.Text = ""
        pictDocumentDURIcon.ImageName = ""
        pictDocumentHoldIcon.ImageName = ""
    End Sub
    ''' <summary>
    ''' Resets the entry fields after every order reply, whether or not it had rows. It needs
    ''' cbxDocument.List to be assigned first, because it compares the default documentation index
    ''' with that list's count.
    ''' </summary>
    Private Sub ResetDocumentTabForm(ByVal row As Classes.Table.Row) 'DOC-AREA

        'always reset
        If Me.clsAdminRecord.DefaultDocumentation < cbxDocument.List.Count Then
            ' The record's default is used only when it is a valid row. For example, default 2
            ' with the three-entry medication list selects "Not Administered", while the single
            ' blank entry of an unknown type falls back to row 0.
            cbxDocument.SelectedRow = Me.clsAdminRecord.DefaultDocumentation
        Else
            cbxDocument.SelectedRow = 0
        End If
        cbxReason.SelectedRow = 0

        ' Date and time are prefilled with now unless the occurrence is in the future and
        ' DocumentFutureOccurrenceShowDateTime is not "1". In that case they are blanked, and
        ' DocumentTabIsValid will not accept a save until the user fills them.
        If Not OccurrenceScheduledInFuture() Or (OccurrenceScheduledInFuture() And Me.clsAdminRecord.DocumentFutureOccurrenceShowDateTime = "1") Then
            txtDate.objInternal = DateTime.Today.ToShortDateString()
            txtTime.objInternal = DateTime.Now.TimeOfDay.ToString()
        Else
            txtDate.Text = ""
            txtTime.Text = ""
        End If

        txtDose.Text = ""

        cbxSite.SelectedRow = 0
        txtComment.Text = ""
        CurrentCommentText = ""

        ' Unchecking Reviewed here means each reload starts the document tab unreviewed, even when
        ' the checkbox is visible.
        chkReviewed.Checked = False
    End Sub
#End Region
    ''' <summary>
    ''' Shows the selected monitor row's details: items 10 and 11 joined by a space as the
    ''' identified value, and item 9 as the comments.
    ''' </summary>
    Private Sub RefreshMonitorControlData(ByVal row As Classes.Table.Row)

        'Pulls Monitor info
        'by default
        lblIdentifiedValue.Text = row.Item(10) + " " + row.Item(11)
        ' Rows come from the 17-column monitor reply, so items 9 to 11 are always within range.
        lblCommentsValue.Text = row.Item(9)

    End Sub
    Private Sub ResetMonitorControlData()
        lblIdentifiedValue.Text = ""
        lblCommentsValue.Text = ""
    End Sub

    ''' <summary>
    ''' Reads item 2 from the displayed list, so it reflects any value applied through
    ''' UpdateMonitorRowData. It needs a selected row, because SelectedRow -1 is not a valid index.
    ''' </summary>
    Public Function GetSelectedRequiredMonitorType() As String
        Dim strSelectedMonitorType As String
        strSelectedMonitorType = lbxMonitor.List(lbxMonitor.SelectedRow).Item(2)
        Return strSelectedMonitorType
    End Function


    ''' <summary>
    ''' Reads item 4 from OriginalMonitorList rather than MonitorValues, so it returns the method as
    ''' received even after the row has been edited.
    ''' </summary>
    Public Function GetSelectedRequiredMonitorMethod() As String
        Dim strSelectedMonitorMethod As String
        strSelectedMonitorMethod = OriginalMonitorList(lbxMonitor.SelectedRow).Item(4)
        Return strSelectedMonitorMethod
    End Function

    ''' <summary>
    ''' Copies a replacement row into MonitorValues and redisplays it. A pointer of -1 means the
    ''' selected row. The selection is saved before the list is reassigned and restored afterwards,
    ''' and the labels are refreshed from the row that was passed in.
    ''' </summary>
    Public Sub UpdateMonitorRowData(ByVal iRowPointer As Integer, ByVal row As Classes.Table.Row)
        If iRowPointer = -1 Then
            iRowPointer = lbxMonitor.SelectedRow
        End If
        Dim iCtr As Integer
        ' Items 0 to 16 cover all 17 monitor columns; item 3 is skipped, so that item keeps its
        ' current value whatever the source row holds.
        For iCtr = 0 To 16
            If Not iCtr = 3 Then
                MonitorValues(iRowPointer)(iCtr) = row(iCtr)
            End If
        Next

        Dim iCurrRow As Integer
        iCurrRow = lbxMonitor.SelectedRow
        ' Reassigning the same list object makes the list box redraw with the changed values.
        lbxMonitor.List = MonitorValues
        RefreshMonitorControlData(row)
        lbxMonitor.SelectedRow = iCurrRow
    End Sub

    ''' <summary>
    ''' Builds the five category entries, each a label plus its enum value as text, and selects
    ''' Details. The row index of each entry equals its enum value, which the category change
    ''' handler relies on.
    ''' </summary>
    Public Sub SetupOrderInfoCategoryCBX() 'DOCUMENTATION-AREA
        OrderInfoCategoryList = New Classes.Table.List(2)
        Dim iCtr As Integer
        ' VB array bounds are upper limits, so this array has one more row and column than are
        ' filled; the loop below reads only rows 0 to NumFields-1 and columns 0 and 1.
        Dim arrOrderInfoCategoryCBX(OrderInfoCategory.NumFields, 2) As String

        arrOrderInfoCategoryCBX(OrderInfoCategory.Details, 0) = "Details"
        arrOrderInfoCategoryCBX(OrderInfoCategory.Details, 1) = CInt(OrderInfoCategory.Details).ToString
        arrOrderInfoCategoryCBX(OrderInfoCategory.DxFindings, 0) = "Dx/Findings"
        arrOrderInfoCategoryCBX(OrderInfoCategory.DxFindings, 1) = CInt(OrderInfoCategory.DxFindings).ToString
        arrOrderInfoCategoryCBX(OrderInfoCategory.History, 0) = "History"
        arrOrderInfoCategoryCBX(OrderInfoCategory.History, 1) = CInt(OrderInfoCategory.History).ToString
        arrOrderInfoCategoryCBX(OrderInfoCategory.Schedule, 0) = "Schedule"
        arrOrderInfoCategoryCBX(OrderInfoCategory.Schedule, 1) = CInt(OrderInfoCategory.Schedule).ToString
        arrOrderInfoCategoryCBX(OrderInfoCategory.Status, 0) = "Status"
        arrOrderInfoCategoryCBX(OrderInfoCategory.Status, 1) = CInt(OrderInfoCategory.Status).ToString

        ' The loop runs NumFields times (five), once per category in enum order.
        For iCtr = 0 To OrderInfoCategory.NumFields - 1
            Dim OrderInfoCategoryRow As Classes.Table.Row
            OrderInfoCategoryRow = New Classes.Table.Row(1)
            OrderInfoCategoryRow.Add(arrOrderInfoCategoryCBX(iCtr, 0))
            OrderInfoCategoryRow.Add(arrOrderInfoCategoryCBX(iCtr, 1))
            OrderInfoCategoryList.Add(OrderInfoCategoryRow)
        Next
        cbxOrderInfoCategory.List = OrderInfoCategoryList
        cbxOrderInfoCategory.SelectedRow = 0
    End Sub
    ''' <summary>
    ''' Builds the documentation choices from the row's AdminRecordType. Type 1 gives blank,
    ''' Completed and Not Completed; types 2 and 3 give blank, Administered and Not Administered;
    ''' any other type, or a Nothing row, gives only the blank entry. Each entry's code equals its
    ''' row index.
    ''' </summary>
    Public Function GetDocumentCBXList(ByVal row As Classes.Table.Row) As Classes.Table.List 'DOC-AREA
        Dim iColumns As Integer = 2
        Dim iStatus As Integer
        If Not IsNothing(row) Then
            ' The item text is converted to Integer implicitly; a Nothing row leaves the default
            ' 0, which falls through to the blank-only list.
            iStatus = row.Item(CType(OrderInfoQueryColumns.AdminRecordType, Integer))
        End If

        DocumentCBXList = New Classes.Table.List(iColumns)
        Dim arrList(iColumns, 2) As String
        Dim iCtr As Integer
        ' Entries that begin with "Not" make cbxDocument_SelectedIndexChanged show the reason
        ' selector, and DocumentTabSave sends the selected row index as the documentation code.
        If iStatus = 1 Then
            arrList(0, 0) = ""
            arrList(0, 1) = "0"
            arrList(1, 0) = "Completed"
            arrList(1, 1) = "1"
            arrList(2, 0) = "Not Completed"
            arrList(2, 1) = "2"
        ElseIf iStatus = 2 Or iStatus = 3 Then
            arrList(0, 0) = ""
            arrList(0, 1) = "0"
            arrList(1, 0) = "Administered"
            arrList(1, 1) = "1"
            arrList(2, 0) = "Not Administered"
            arrList(2, 1) = "2"
        Else
            arrList(0, 0) = ""
            arrList(0, 1) = "0"
        End If
        ' iColumns (2) is reused as the last array index. The loop stops at the first unfilled
        ' slot, so the default branch yields a single row.
        For iCtr = 0 To iColumns
            If arrList(iCtr, 0) Is Nothing Then Exit For
            Dim DocStats As Classes.Table.Row
            DocStats = New Classes.Table.Row(1)
            DocStats.Add(arrList(iCtr, 0))
            DocStats.Add(arrList(iCtr, 1))
            DocumentCBXList.Add(DocStats)
        Next

        Return DocumentCBXList
    End Function


    ''' <summary>
    ''' Colours the comment button by whether a comment is required. It is required when the
    ''' selected reason code is "1" or the site code is "Oth". Required and empty gives red,
    ''' required and filled gives green, otherwise black. DocumentTabIsValid blocks saving while the
    ''' colour is red.
    ''' </summary>
    Private Sub DetermineCommentBTNColor()

        ' Reads the draft in txtComment, not CurrentCommentText, and needs both lists loaded with
        ' a valid selected row.
        If cbxReason.List(cbxReason.SelectedRow)(1) = "1" Or cbxSite.List(cbxSite.SelectedRow)(1) = "Oth" Then

            If txtComment.Text = "" Then
                btnComment.ForeColor = System.Drawing.Color.Red
            Else
                btnComment.ForeColor = System.Drawing.Color.Green
            End If
        Else
            btnComment.ForeColor = System.Drawing.Color.Black
        End If

    End Sub

#Region "PropertyLookups concerning Toolbar and Menu items"
    ''' <summary>
    ''' Returns False only after the Monitor tab has been removed for lack of monitor rows, leaving
    ''' fewer than three tabs.
    ''' </summary>
    Private Function AllTabsExist() As Boolean 'DOCUMENTATION-AREA
        ' Checks the tab controls, if they are not created, return false
        If tabMain.Controls.Count < 3 Then
            Return False
        End If
        Return True
    End Function


#Region "Menu Items"
#End Region

#Region "Toolbar Items"
#End Region

#End Region
    ''' <summary>
    ''' Returns True unconditionally.
    ''' </summary>
    Public Function NeedsCloseConfirm() As Boolean Implements Classes.FormTypes.IFormNeedsCloseConfirm.NeedsCloseConfirm
        Dim blnClose As Boolean = True

        Return blnClose
    End Function

#Region "Control Actions"
    ''' <summary>
    ''' Enables Save and Comment only on the Document tab, and focuses the monitor list on the
    ''' Monitor tab. Example: with the Monitor tab removed, index 1 maps to 2, the Document tab.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        Dim iIndex As Integer = tabMain.SelectedIndex                           'DOCUMENTATION-AREA
        If iIndex = -1 Then
            Exit Sub
        Else
            ' With no monitor items the Monitor tab is removed, so index 1 is then the Document
            ' tab. Adding one maps it back onto enumTabs. iSelectedTab keeps the mapped index for
            ' FormRedisplayed, which re-adds all three tabs.
            If Not AllTabsExist() And iIndex >= enumTabs.Monitor Then
                iIndex = iIndex + 1
            End If
            iSelectedTab = iIndex
            ' While the comment panel is open the buttons are left as btnComment_Click set them,
            ' disabled, until the panel's Save or Cancel re-enables them.
            If pnlComment.Visible = False Then
                btnComment.Enabled = False
                btnSave.Enabled = False
                Select Case iIndex
                    Case enumTabs.OrderInfo
                    Case enumTabs.Monitor
                        lbxMonitor.Focus()
                    Case enumTabs.Document
                        btnSave.Enabled = True
                        btnComment.Enabled = True
                End Select
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs on TextChanged of the documentation combo. Entries whose label starts with "Not" show
    ''' the reason selector; any other entry hides it and returns it to row 0.
    ''' </summary>
    Private Sub cbxDocument_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxDocument.TextChanged
        If Me.cbxDocument.List(Me.cbxDocument.SelectedRow)(0).StartsWith("Not") Then
            Me.cbxReason.Visible = True
            Me.lblDocumentReason.Visible = True
        Else
            ' Row 0 is treated as no reason: DocumentTabSave sends no reason code for it, and
            ' DocumentTabIsValid checks the reason only while the selector is visible.
            Me.cbxReason.SelectedRow = 0
            Me.cbxReason.Visible = False
            Me.lblDocumentReason.Visible = False
        End If

    End Sub

    Private Sub cbxReason_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxReason.TextChanged
        DetermineCommentBTNColor()

    End Sub

    ''' <summary>
    ''' Recolours the comment button, then puts the selected site's code item into the combo text in
    ''' place of its description.
    ''' </summary>
    Private Sub cbxSite_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxSite.TextChanged
        DetermineCommentBTNColor()
        cbxSite.Text = cbxSite.List(cbxSite.SelectedRow)(1)
    End Sub

    ''' <summary>
    ''' Commits the draft as the current comment and closes the panel. The colour is recomputed from
    ''' the draft first, so it matches what will be saved.
    ''' </summary>
    Private Sub btnCommentSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommentSave.Click
        DetermineCommentBTNColor()
        CurrentCommentText = txtComment.Text
        pnlComment.Visible = False
        btnComment.Enabled = True
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Discards the draft by restoring the last committed comment, then recolours from the restored
    ''' text.
    ''' </summary>
    Private Sub btnCommentCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommentCancel.Click
        txtComment.Text = CurrentCommentText
        DetermineCommentBTNColor()
        pnlComment.Visible = False
        btnComment.Enabled = True
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Leaves without saving and returns to the previous list through RedisplayForm: the resident
    ''' list when FlagSkipDetailListPage is set, otherwise the detail list.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        FormLock()
        If Me.clsAdminRecord.FlagSkipDetailListPage = True Then
            frmAdminRecordResidentList.RedisplayForm()
        Else
            frmAdminRecordDetailList.RedisplayForm()
        End If

    End Sub

    ''' <summary>
    ''' Opens the comment panel on top and disables Comment and Save until the panel's Save or
    ''' Cancel re-enables them.
    ''' </summary>
    Private Sub btnComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComment.Click
        pnlComment.Visible = True
        pnlComment.BringToFront()
        btnComment.Enabled = False
        btnSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Steps run in order: the future-occurrence warning, where Cancel aborts; field validation;
    ''' the permission check; then the save transaction. The permission message appears only after
    ''' validation has passed.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The warning appears only when the record asks for it with "1" and
        ' OccurrenceScheduledInFuture finds the window start later than the current UTC time.
        If Me.clsAdminRecord.DocumentFutureOccurrenceShowWarning = "1" AndAlso OccurrenceScheduledInFuture() Then
            If MsgBox("The occurrence you are documenting is scheduled for administration in the future.  Are you sure you want to continue?", MsgBoxStyle.OkCancel, "Warning") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        If DocumentTabIsValid() = False Then
            Exit Sub
        End If

        ' An empty permission string from the order reply means writing is allowed; any other text
        ' is shown through PermissionDenied and nothing is sent.
        If strAdminRecWritePerm = "" Then
            DocumentTabSave()
        Else
            MainHelper.PermissionDenied(strAdminRecWritePerm)
            Exit Sub
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Compares the schedule window start of the first order row against DateTime.UtcNow. With no
    ''' order rows it returns False.
    ''' </summary>
    Private Function OccurrenceScheduledInFuture() As Boolean
        ' Reads the AdminScheduleWindowStartOn item of the first order row and parses it with
        ' AdminRecConvertStringToDateTime.
        Dim strSchedStartDate As String
        Dim dtSchedStartDate As DateTime

        If OrderInfo.Count <= 0 Then
            Return False
        End If
        strSchedStartDate = OrderInfo(0).Item(OrderInfoQueryColumns.AdminScheduleWindowStartOn)
        ' A string in an unrecognised format shows the format message and parses to
        ' DateTime.MinValue, which is never later than now, so the method then returns False.
        dtSchedStartDate = AdminRecConvertStringToDateTime(strSchedStartDate)

        ' The parsed value has no time-zone conversion applied before this comparison.
        If dtSchedStartDate > DateTime.UtcNow Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Toggles the not-collected flag of the selected row, repaints the list so MonitorTypeColumn
    ''' picks up the new flag, and reselects the row while the lock stops the selection handler from
    ''' resetting the checkbox.
    ''' </summary>
    Private Sub chkNotCollected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNotCollected.Click
        Dim iCurrRow As Integer

        ' Get the current row
        ' If this is negative then return
        iCurrRow = lbxMonitor.SelectedRow
        If iCurrRow < 0 Then
            Exit Sub
        End If

        If chkNotCollected.Checked = True Then ' If NC has to be checked update the value at row 0 (the NC column) of the monitor flag list
            MonitorFlagList(iCurrRow).Item(CType(MonitorFlagListColumns.NotCollected, Integer)) = "1"
            ' Checking also restores the row to its received values through the Clear handler, so
            ' any value picked before marking the item not collected is discarded.
            btnMonitorClear_Click(New Object, New System.EventArgs)
            ' Otherwise the NC status has to be updated to blank
        Else
            MonitorFlagList(iCurrRow).Item(CType(MonitorFlagListColumns.NotCollected, Integer)) = ""
        End If

        ' Update the colMonitorType column so that the cell backcolor table can be luculated
        lbxMonitor.OnNewContents()

        ' The current row in the monitor list needs to be reselected
        ' So that the correct row gets selected
        ' The bLockNotCollectedCheckbox variable has to be true to prevent the OnRowSelected event. This is such that the current row can be selected
        ' without going any of the checkbox logic
        bLockNotCollectedCheckbox = True
        ' Reselecting runs lbxMonitor_SelectedIndexChanged, which still sets the Select and Clear
        ' buttons from the new flag.
        lbxMonitor.SelectedRow = iCurrRow
        bLockNotCollectedCheckbox = False
    End Sub

    ''' <summary>
    ''' Opens the monitor picker for the selected row, passing this form, only when the
    ''' read-permission string from the order reply is empty.
    ''' </summary>
    Private Sub btnMonitorSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonitorSelect.Click
        If strMonitorReadPerm = "" Then
            frmResidentClinicalMonitorList.DisplayForm(Me)
        Else
            MainHelper.PermissionDenied(strMonitorReadPerm)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Restores the selected row; also called directly from chkNotCollected_Click when the checkbox
    ''' is ticked.
    ''' </summary>
    Private Sub btnMonitorClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonitorClear.Click
        ResetMonitorRow(lbxMonitor.SelectedRow)
    End Sub
    ''' <summary>
    ''' Passes the received row from OriginalMonitorList to UpdateMonitorRowData. DeepCopyList gave
    ''' the two lists separate row objects, so copying into MonitorValues leaves the original row
    ''' intact for later clears.
    ''' </summary>
    Private Sub ResetMonitorRow(ByVal iRowPointer As Integer)
        UpdateMonitorRowData(iRowPointer, OriginalMonitorList(iRowPointer))
    End Sub

    ''' <summary>
    ''' Shows the selected row's details and syncs the not-collected checkbox and edit buttons with
    ''' MonitorFlagList. A flagged row disables Select and Clear, so its value cannot change until
    ''' it is unflagged.
    ''' </summary>
    Private Sub lbxMonitor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxMonitor.SelectedIndexChanged
        Dim row As Classes.Table.Row
        Dim iCurrRow As Integer

        ' Get the current row
        ' If this is negative then return
        iCurrRow = lbxMonitor.SelectedRow
        If iCurrRow < 0 Then
            Exit Sub
        End If

        ' Update the order info control data
        row = lbxMonitor.List(iCurrRow)
        RefreshMonitorControlData(row)

        ' Update the NC checkbox as well as the buttons or logic concerning the edit area
        If Not MonitorFlagList Is Nothing Then
            If MonitorFlagList(iCurrRow).Item(CType(MonitorFlagListColumns.NotCollected, Integer)) = "1" Then
                ' The NC checkbox should be selected as well as the buttons in the edit area
                If Not bLockNotCollectedCheckbox Then chkNotCollected.Checked = True

                ' With Select and Clear disabled, a flagged row can only be changed by unticking
                ' the checkbox.
                btnMonitorSelect.Enabled = False
                btnMonitorClear.Enabled = False
            Else
                ' The edit has to be enabled as well as the NC checkbox unchecked if necessary
                If Not bLockNotCollectedCheckbox Then chkNotCollected.Checked = False

                btnMonitorSelect.Enabled = True
                btnMonitorClear.Enabled = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' The alert icon has an image only when order row 0 has alert text, so a click shows that text
    ''' and does nothing otherwise.
    ''' </summary>
    Private Sub pictDocumentDURIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictDocumentDURIcon.Click
        If Not pictDocumentDURIcon.ImageName = "" Then
            Dim row As Classes.Table.Row
            row = OrderInfo.Item(0)
            MsgBox(row.Item(CType(OrderInfoQueryColumns.AlertText, Integer)), , "Schedule Alert")
        End If
    End Sub

    ''' <summary>
    ''' The hold icon has an image only when order row 0 has a hold range, so a click shows that
    ''' range and does nothing otherwise.
    ''' </summary>
    Private Sub pictDocumentHoldIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictDocumentHoldIcon.Click
        If Not pictDocumentHoldIcon.ImageName = "" Then
            Dim row As Classes.Table.Row
            row = OrderInfo.Item(0)
            MsgBox(row.Item(CType(OrderInfoQueryColumns.HoldRange, Integer)), , "Schedule Alert")
        End If
    End Sub

    Private Sub cbxOrderInfoCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxOrderInfoCategory.TextChanged
        'Switch Between Panels In The Order Info Tab Of The Admistration Record
        'Based On The Selected CategoryType Value

        Select Case cbxOrderInfoCategory.SelectedRow
            ' Each case only shows the chosen panel and brings it to the front; the other panels
            ' are not hidden but lie behind it.
            Case OrderInfoCategory.Details
                pnlOrderInfoDetails.Visible = True
                pnlOrderInfoDetails.BringToFront()

            Case OrderInfoCategory.DxFindings
                pnlOrderInfoDxFindings.Visible = True
                pnlOrderInfoDxFindings.BringToFront()

            Case OrderInfoCategory.History
                pnlOrderInfoHistory.Visible = True
                pnlOrderInfoHistory.BringToFront()

            Case OrderInfoCategory.Schedule
                pnlOrderInfoSchedule.Visible = True
                pnlOrderInfoSchedule.BringToFront()

            Case OrderInfoCategory.Status
                pnlOrderInfoStatus.Visible = True
                pnlOrderInfoStatus.BringToFront()

        End Select
    End Sub

    ''' <summary>
    ''' Moving focus back to the form keeps these read-only fields from holding focus; the same
    ''' pattern repeats for each field below.
    ''' </summary>
    Private Sub txtSIGValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSIGValue.GotFocus
        Me.Focus()
    End Sub

    Private Sub txtProtocolValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProtocolValue.GotFocus
        Me.Focus()
    End Sub

    Private Sub txtDxFindingsValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDxFindingsValue.GotFocus
        Me.Focus()
    End Sub

    Private Sub txtOrderValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrderValue.GotFocus
        Me.Focus()
    End Sub

    Private Sub txtLastValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastValue.GotFocus
        Me.Focus()
    End Sub

    Private Sub txtReviewValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Focus()
    End Sub

    Private Sub txtScheduleValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScheduleValue.GotFocus
        Me.Focus()
    End Sub

    Private Sub txtStorageValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Clears the monitor flags and copy first, so nothing left from a previous record is used
    ''' while the reply is pending, then sends the three record identifiers as request parameters 2
    ''' to 4.
    ''' </summary>
    Private Sub NewQuery()
        OriginalMonitorList = Nothing
        MonitorFlagList = Nothing
        chkNotCollected.Checked = False
        PrepareForTrans()

        ' The criteria table is rebuilt on each query and is only read back when filling the
        ' parameters below.
        QueryCriteria.Clear()
        QueryCriteria.Add("Resident_ID", Me.clsAdminRecord.ResidentID)
        QueryCriteria.Add("ClinicalOrder_ID", Me.clsAdminRecord.ClinicalOrderID)
        QueryCriteria.Add("AdministrationRecord_ID", Me.clsAdminRecord.AdministrationRecordID)

        Dim t As New Classes.Comm.Transaction("AdministrationRecordOrderDetail", 3, CInt(ResponseParams.NumFields))
        t.setParameter(2, QueryCriteria("Resident_ID"))
        t.setParameter(3, QueryCriteria("ClinicalOrder_ID"))
        t.setParameter(4, QueryCriteria("AdministrationRecord_ID"))
        ' Asks for up to 50 order rows with one column per OrderInfoQueryColumns value.
        t.setParamIn(CInt(ResponseParams.DataOrderInfo), New Classes.Comm.ParamList(50, CType(OrderInfoQueryColumns.NumFields, Integer)))
        ' Asks for up to 50 monitor rows of 17 columns; UpdateMonitorRowData copies items 0 to 16,
        ' which match this width.
        t.setParamIn(CInt(ResponseParams.DataMonitorList), New Classes.Comm.ParamList(50, 17))
        t.run(Me, New Classes.Comm.TransactionEvent(AddressOf TransactionResponse))
    End Sub

    ''' <summary>
    ''' Handles the order reply. Any error code other than "0" ends the wait and shows the error
    ''' without changing the form. Otherwise it fills or resets the order and document areas, resets
    ''' the entry fields, then loads the monitor list or removes the Monitor tab when there are no
    ''' monitor rows.
    ''' </summary>
    Private Sub TransactionResponse(ByVal trans As Classes.Comm.Transaction)
        ' Check for an error message
        If Not trans.getErrorCode() = "0" Then
            FinishedTrans()
            DisplayQueryErrorMsgBox(trans)
            Exit Sub
        End If

        ' Replaces OrderInfo on every successful reply; later handlers read only row 0 of it.
        OrderInfo = CType(trans.getParameter(ResponseParams.DataOrderInfo), Classes.Table.List)
        Dim OrderInfoRow As Classes.Table.Row
        Dim MonitorListRow As Classes.Table.Row
        OrderInfoRow = Nothing

        Me.strAdminRecWritePerm = trans.getParameter(ResponseParams.AdminRecWritePerm).ToString
        ' With no order row every order control is blanked, the documentation list holds only the
        ' blank entry, and the order is treated as non-medication.
        If OrderInfo.Count <= 0 Then
            ResetControlData()
            ResetDocumentTabDetailData()
            ClearCustomDrugBar()
            cbxDocument.List = GetDocumentCBXList(Nothing) 'DOC-AREA
            IsMedicationOrder = False
        Else
            OrderInfoRow = OrderInfo.Item(0)
            ' A non-empty medication id marks a medication order. This must be set before
            ' RebuildControlData and LoadCustomDrugBar below, which read the flag.
            If OrderInfoRow.Item(CType(OrderInfoQueryColumns.ClinicalOrderRx_MedID, Integer)) <> "" Then
                IsMedicationOrder = True
            Else
                IsMedicationOrder = False
            End If
            RebuildControlData(OrderInfoRow)
            RebuildDocumentTabDetailData(OrderInfoRow) 'DOC-AREA
            LoadCustomDrugBar(OrderInfoRow)
            cbxDocument.List = GetDocumentCBXList(OrderInfoRow) 'DOC-AREA
            MainHelper.SetDropDownHeight(cbxDocument) 'DOC-AREA
        End If
        ' Runs for both branches after cbxDocument.List is assigned, because it checks
        ' DefaultDocumentation against that list's count. With no rows OrderInfoRow is still
        ' Nothing here.
        ResetDocumentTabForm(OrderInfoRow) 'DOC-AREA
        MonitorValues = CType(trans.getParameter(ResponseParams.DataMonitorList), Classes.Table.List)   'DOCUMENTATION-AREA
        MonitorListRow = Nothing                                     'DOCUMENTATION-AREA
        Me.strMonitorReadPerm = trans.getParameter(ResponseParams.MonitorReadPerm).ToString  'DOCUMENTATION-AREA
        ' With no monitor rows, MonitorFlagList and OriginalMonitorList stay Nothing from
        ' NewQuery, and ValidateMonitorValues accepts the empty list.
        If MonitorValues.Count <= 0 Then
            lbxMonitor.DisplayHelperText(strNoResults)
            ResetMonitorControlData()
            ' Removing the tab shifts the Document tab to index 1; tabMain_SelectedIndexChanged
            ' maps it back to enumTabs.Document through AllTabsExist.
            tabMain.Controls.Remove(tabMonitor)
        Else
            lbxMonitor.List = MonitorValues
            MonitorListRow = lbxMonitor.List(0)
            ' The copy and the flag list are built before row 0 is clicked, so the selection
            ' handler finds a flag row for every index.
            OriginalMonitorList = DeepCopyList(MonitorValues)
            MonitorFlagList = BuildMonitorFlagList(MonitorValues)
            ' Row 0 is selected after MonitorFlagList is rebuilt, so the selection handler sets the
            ' Not Collected checkbox and the edit buttons from the new flags.
            lbxMonitor.ClickItem(0)
            RefreshMonitorControlData(MonitorListRow)
            ' The caption carries the row count, for example three rows give "Monitor (3)".
            tabMonitor.Text = "Monitor (" + MonitorValues.Count.ToString + ")"
        End If
        FinishedTrans()

    End Sub

    ''' <summary>
    ''' Builds new rows with the same column count and copies every item across, so later writes
    ''' into the old list's rows do not appear in the new list. An empty list gives an empty list
    ''' with the same column count.
    ''' </summary>
    Public Shared Function DeepCopyList(ByVal oldList As Classes.Table.List) As Classes.Table.List
        Dim newList As New Classes.Table.List(oldList.Count, oldList.iNumColumns)
        Dim i As Integer
        Dim j As Integer
        Dim row As Classes.Table.Row

        For i = 0 To oldList.Count - 1
            row = New Classes.Table.Row(oldList.iNumColumns)
            For j = 0 To oldList.iNumColumns - 1
                Dim s As String
                s = oldList(i)(j)
                row(j) = s
            Next
            newList.Add(row)
        Next

        Return newList
    End Function

    ''' <summary>
    ''' Returns one flag row per monitor row, all blank, meaning no item is marked not collected
    ''' yet.
    ''' </summary>
    Public Function BuildMonitorFlagList(ByVal monitorList As Classes.Table.List) As Classes.Table.List
        Dim newList As New Classes.Table.List(monitorList.Count, MonitorFlagListColumns.NumFields)
        Dim i As Integer
        Dim j As Integer
        Dim row As Classes.Table.Row

        For i = 0 To monitorList.Count - 1
            row = New Classes.Table.Row(1)
            For j = 0 To 1
                row(j) = ""
            Next
            newList.Add(row)
        Next

        Return newList
    End Function

    ''' <summary>
    ''' Sends the documentation as parameters 2 to 12: record type from order row 0, record id,
    ''' documentation code (the selected row, 0 to 2), reason code unless row 0, date text, time
    ''' text, dose if entered, site code unless row 0, committed comment if any, the Reviewed state,
    ''' and the monitor summary. Optional parameters are left unset when empty.
    ''' </summary>
    Private Sub DocumentTabSave() 'DOCUMENTATION-AREA
        PrepareForTrans()

        Dim t As New Classes.Comm.Transaction("AdministrationRecordDocumentSave", 13, 3)

        Dim iColpointer As Integer
        Dim desc As String
        Dim delim As String

        ' Reads order row 0, so a save needs at least one order row.
        t.setParameter(2, OrderInfo(0).Item(CType(OrderInfoQueryColumns.AdminRecordType, Integer)))
        t.setParameter(3, Me.clsAdminRecord.AdministrationRecordID)
        ' The selected row index is the documentation code, because GetDocumentCBXList gives each
        ' entry a code equal to its row.
        t.setParameter(4, cbxDocument.SelectedRow)
        If Not cbxReason.SelectedRow = 0 Then
            t.setParameter(5, Helper.ConvLong(DocumentReasonList(cbxReason.SelectedRow)(CType(DocumentReasonColumns.DocumentReasonCode, Integer)), 0))
        End If
        t.setParameter(6, txtDate.Text)
        t.setParameter(7, txtTime.Text)

        If txtDose.Text <> "" Then
            t.setParameter(8, txtDose.Text)
        End If

        If Not cbxSite.SelectedRow = 0 Then
            t.setParameter(9, Helper.ConvString(DocumentSiteList(cbxSite.SelectedRow)(CType(DocumentSiteColumns.DocumentSiteCode, Integer)), "0"))
        End If

        ' The committed comment is sent, not the panel draft, so a comment that was typed and then
        ' cancelled is left out.
        If Not CurrentCommentText = "" Then
            t.setParameter(10, CurrentCommentText)
        End If

        ' Sent whether or not the Reviewed checkbox is visible.
        t.setParameter(11, chkReviewed.Checked)
        desc = ""
        delim = ","
        ' Joins the non-empty item 0 of each monitor row with a trailing comma after each; rows
        ' "A", "" and "B" give "A,B,", and no filled rows give "".
        For iColpointer = 0 To MonitorValues.Count - 1
            Dim label As String
            label = MonitorValues(iColpointer)(0)
            If Not label = "" Then
                desc = desc + label + delim
            End If
        Next
        t.setParameter(12, desc)

        t.run(Me, New Classes.Comm.TransactionEvent(AddressOf DocumentTabSaveResponse))
    End Sub
    ''' <summary>
    ''' On any error code other than "0" the form stays open with its entries. On success it shows a
    ''' permission message if the session status is "3", then always opens the resident list with
    ''' the current record.
    ''' </summary>
    Private Sub DocumentTabSaveResponse(ByVal trans As Classes.Comm.Transaction) 'DOCUMENTATION-AREA

        FinishedTrans()
        ' Check for an error message
        If Not trans.getErrorCode() = "0" Then
            FinishedTrans()
            DisplaySaveErrorMsgBox(trans)
            Exit Sub
        End If

        ' A status of "3" only adds the message; the form still goes on to the resident list
        ' below.
        If trans.getSessionInvalid() = "3" Then
            MainHelper.PermissionDenied(trans.getErrorText)
        End If
        FormLock()
        frmAdminRecordResidentList.DisplayForm(Me.clsAdminRecord)

    End Sub
#Region "Reason Query"
    ''' <summary>
    ''' Fetches up to 16 reason rows of description and code; the request carries no record data.
    ''' </summary>
    Private Sub PerformReasonListQuery() 'DOCUMENTATION-AREA
        PrepareForTrans()
        Dim t As New Classes.Comm.Transaction("AdministrationRecordDocumentReasonRetrieve", 2, CInt(DocumentReasonResponseParams.NumFields))
        t.setParamIn(CInt(DocumentReasonResponseParams.Data), New Classes.Comm.ParamList(16, CType(DocumentReasonColumns.NumFields, Integer)))
        t.run(Me, New Classes.Comm.TransactionEvent(AddressOf PerformReasonListQueryResponse))
    End Sub
    Private Sub PerformReasonListQueryResponse(ByVal trans As Classes.Comm.Transaction) 'DOCUMENTATION-AREA
        If Not trans.getErrorCode() = "0" Then
            FinishedTrans()
            DisplayReasonErrorMsgBox(trans)
            Exit Sub
        End If

        DocumentReasonList = CType(trans.getParameter(DocumentReasonResponseParams.Data), Classes.Table.List)

        ' An empty reply disables the reason combo and keeps whatever list it had before.
        ' Otherwise the list replaces the old one and shows the description item.
        If DocumentReasonList.Count <= 0 Then
            cbxReason.Enabled = False
        Else
            cbxReason.List = DocumentReasonList
            cbxReason.TextColumnPointer = CType(DocumentReasonColumns.DocumentReasonDesc, Integer)
            cbxReason.Enabled = True
            MainHelper.SetDropDownHeight(cbxReason)
        End If

        FinishedTrans()

    End Sub
#End Region
#Region "Site Query"
    ''' <summary>
    ''' Fetches up to 16 site rows of description and code; the request carries no record data.
    ''' </summary>
    Private Sub PerformSiteListQuery() 'DOCUMENTATION-AREA
        PrepareForTrans()

        Dim t As New Classes.Comm.Transaction("AdministrationRecordDocumentSiteRetrieve", 2, CInt(DocumentSiteResponseParams.NumFields))
        t.setParamIn(CInt(DocumentSiteResponseParams.Data), New Classes.Comm.ParamList(16, CType(DocumentSiteColumns.NumFields, Integer)))
        t.run(Me, New Classes.Comm.TransactionEvent(AddressOf PerformSiteListQueryResponse))
    End Sub
    Private Sub PerformSiteListQueryResponse(ByVal trans As Classes.Comm.Transaction) 'DOCUMENTATION-AREA
        If Not trans.getErrorCode() = "0" Then
            FinishedTrans()
            DisplaySiteErrorMsgBox(trans)
            Exit Sub
        End If

        DocumentSiteList = CType(trans.getParameter(DocumentSiteResponseParams.Data), Classes.Table.List)

        ' An empty reply disables the site combo and keeps its earlier list. Otherwise the list
        ' replaces it, and DocumentTabSave sends the code item of the selected row.
        If DocumentSiteList.Count <= 0 Then
            cbxSite.Enabled = False
        Else
            cbxSite.List = DocumentSiteList
            cbxSite.TextColumnPointer = CType(DocumentSiteColumns.DocumentSiteDesc, Integer)
            cbxSite.Enabled = True
            MainHelper.SetDropDownHeight(cbxSite)
        End If

        FinishedTrans()

    End Sub
#End Region
#Region "Display Transaction Response Error Functions"
    ''' <summary>
    ''' Each of these helpers shows the server's error text when there is any, and a generic
    ''' unknown-error message otherwise.
    ''' </summary>
    Private Sub DisplayQueryErrorMsgBox(ByVal trans As Classes.Comm.Transaction)
        If Not trans.getErrorText = "" Then
            MsgBox("Order query failed - error was: " + trans.getErrorText)
        Else
            MsgBox("Order query failed - unknown error")
        End If
    End Sub

    Private Sub DisplayMonitorErrorMsgBox(ByVal trans As Classes.Comm.Transaction)
        If Not trans.getErrorText = "" Then
            MsgBox("Monitor query failed - error was: " + trans.getErrorText)
        Else
            MsgBox("Monitor query failed - unknown error")
        End If
    End Sub

    Private Sub DisplaySaveErrorMsgBox(ByVal trans As Classes.Comm.Transaction) 'DOCUMENTATION-AREA
        If Not trans.getErrorText = "" Then
            MsgBox("Save failed - error was: " + trans.getErrorText)
        Else
            MsgBox("Save failed - unknown error")
        End If
    End Sub

    Private Sub DisplayReasonErrorMsgBox(ByVal trans As Classes.Comm.Transaction) 'DOCUMENTATION-AREA
        If Not trans.getErrorText = "" Then
            MsgBox("Reason retrieve failed - error was: " + trans.getErrorText)
        Else
            MsgBox("Reason retrieve failed - unknown error")
        End If
    End Sub
    Private Sub DisplaySiteErrorMsgBox(ByVal trans As Classes.Comm.Transaction) 'DOCUMENTATION-AREA
        If Not trans.getErrorText = "" Then
            MsgBox("Site retrieve failed - error was: " + trans.getErrorText)
        Else
            MsgBox("Site retrieve failed - unknown error")
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, so only one message is shown. The
    ''' checks are document type, reason when visible, date, time, not more than 30 minutes ahead,
    ''' required comment, then monitor values.
    ''' </summary>
    Function DocumentTabIsValid() As Boolean
        'DOCUMENTATION-AREA
        Dim blnIsValid As Boolean = True
        ' The blank first entry of the documentation list has empty text, so leaving the default
        ' blank fails here.
        If cbxDocument.Text = "" Then
            MsgBox("Please select a Document type before saving.", , "Missing Information")
            blnIsValid = False
        ElseIf cbxReason.Visible = True And cbxReason.Text = "" Then
            MsgBox("Please select a Reason before saving.", , "Missing Information")
            blnIsValid = False
        ElseIf txtDate.Text = "" Then
            MsgBox("Please enter a Date value before saving.", , "Missing Information")
            blnIsValid = False
        ElseIf txtTime.Text = "" Then
            MsgBox("Please enter a Time value before saving.", , "Missing Information")
            blnIsValid = False
        ElseIf ValidateDateTimeInFuture(True) Then
            MsgBox("The documentation date/time cannot be later than now.", , "Invalid Information")
            blnIsValid = False
        ElseIf btnComment.ForeColor.Equals(Color.Red) Then
            MsgBox("Please enter a Comment before saving.", , "Missing Information")
            blnIsValid = False
        ElseIf ValidateMonitorValues() = False Then
            MsgBox("All Monitor tab items must be associated with a value before continuing.", , "Missing Information")
            blnIsValid = False
        End If


        Return blnIsValid

    End Function

    ''' <summary>
    ''' Passes when there are no monitor rows. Otherwise each row needs a non-empty item 0 or a
    ''' not-collected flag.
    ''' </summary>
    Private Function ValidateMonitorValues() As Boolean
        Dim iCtr As Integer
        If IsNothing(MonitorValues) Or MonitorValues.Count = 0 Then
            Return True
        End If
        For iCtr = 0 To MonitorValues.Count - 1
            ' Item 0 is the value that MonitorTypeColumn also checks; a row passes if either that
            ' item or its flag is non-empty.
            If MonitorValues(iCtr)(0) = "" And MonitorFlagList(iCtr)(0) = "" Then 'If monitor value and not collected are empty
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Joins the date and time text with a space, parses the result and reports whether it is later
    ''' than the local time, or later than local time plus 30 minutes when padding is requested.
    ''' </summary>
    Private Function ValidateDateTimeInFuture(Optional ByVal bAddTimePadding As Boolean = False) As Boolean
        Dim strScheduleDate As String
        Dim dtScheduleDate As DateTime
        Dim dtDateNow As DateTime
        strScheduleDate = txtDate.Text & " " & txtTime.Text
        ' DocumentTabIsValid passes True, so only entries more than 30 minutes ahead are treated
        ' as in the future.
        If bAddTimePadding Then
            dtDateNow = DateTime.Now.AddMinutes(30)
        Else
            dtDateNow = DateTime.Now
        End If
        dtScheduleDate = AdminRecConvertStringToDateTime(strScheduleDate)
        If dtScheduleDate > dtDateNow Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Splits on slash, colon and space and expects month, day, year, hour, minute, then an
    ''' optional seconds part and an optional AM or PM marker. Six or seven parts are accepted; any
    ''' other count shows a message and returns DateTime.MinValue. Seconds are always dropped.
    ''' </summary>
    Public Shared Function AdminRecConvertStringToDateTime(ByVal sDateTime As String) As DateTime
        Dim cmsSplitter(3) As Char
        Dim indx As Integer
        Dim dtReturn As DateTime

        'period only needed by todays orders.
        cmsSplitter(0) = CChar("/")
        cmsSplitter(1) = CChar(":")
        cmsSplitter(2) = CChar(" ")

        'In case it slips through.
        sDateTime = sDateTime.ToUpper
        Dim strArrAtom As String()
        ' With a time like "1:05 PM", the last of six parts is the marker. A 24-hour time with
        ' seconds, like "13:05:00", also gives six parts; the last is "00", so no AM/PM adjustment
        ' happens and the hour stays 13.
        strArrAtom = sDateTime.Split(cmsSplitter)
        ' indx points at the last part, where the AM or PM marker is read if present.
        If strArrAtom.Length = 6 Then
            indx = 5
        ElseIf strArrAtom.Length = 7 Then
            indx = 6
        Else
            MsgBox("A date or time value is not in a recognised format.", MsgBoxStyle.Exclamation, "Error")
            Return DateTime.MinValue
        End If

        ' Check to see the hour value and time of day.
        Dim strYear As String = strArrAtom(2)
        ' A two-digit year gets "20" in front; four-digit years are used as they are.
        If strYear.Length = 2 Then strYear = "20" + strYear
        ' Example: 12 AM becomes hour 0, 1 PM becomes 13, and 12 PM stays 12.
        If (strArrAtom(3) = "12") And (strArrAtom(indx) = "AM") Then
            strArrAtom(3) = "0"
        ElseIf (strArrAtom(3) <> "12") And (strArrAtom(indx) = "PM") Then
            strArrAtom(3) = (CType(strArrAtom(3), Integer) + 12).ToString
        End If
        ' Any non-numeric part makes CInt throw, and values out of range make the DateTime
        ' constructor throw; only the part count is checked above.
        dtReturn = New DateTime(CInt(strYear), CInt(strArrAtom(0)), CInt(strArrAtom(1)), CInt(strArrAtom(3)), CInt(strArrAtom(4)), 0)
        Return dtReturn
    End Function

    ''' <summary>
    ''' Fills the drug bar from order row 0. The DUR icon name is built from the DURIcon item, so
    ''' "2" gives "IconDur2.gif" and an empty item gives no icon. The info icon appears only for
    ''' medication orders.
    ''' </summary>
    Private Sub LoadCustomDrugBar(ByVal row As Classes.Table.Row)
        Dim strDURIcon As String

        ' Concatenate the ".gif" onto the DUR icon
        If Not row.Item(CType(OrderInfoQueryColumns.DURIcon, Integer)) = "" Then
            ' A DURIcon item of "9" yields "IconDur9.gif", which pictDURIcon_Click recognises by
            ' its "Dur9.gif" ending and ignores.
            strDURIcon = "IconDur" + row.Item(CType(OrderInfoQueryColumns.DURIcon, Integer)) + ".gif"
        Else
            strDURIcon = ""
        End If

        ' Set the DUR icon
        pictDURIcon.ImageName = strDURIcon

        ' Set the info icon
        ' This icon will be displayed if the order is a medicaiton order
        If Me.IsMedicationOrder = True Then
            pictInfoIcon.ImageName = "IconInfo.gif"
        Else
            pictInfoIcon.ImageName = ""
        End If

        ' Set the drug description
        lblCustomDrugBarDescr.Text = row.Item(CType(OrderInfoQueryColumns.Order_Desc, Integer))
    End Sub

    Private Sub ClearCustomDrugBar()
        pictDURIcon.ImageName = ""
        pictInfoIcon.ImageName = ""
        lblCustomDrugBarDescr.Text = ""
    End Sub

    Private Sub pictDURIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictDURIcon.Click
        ' Quit this method if either of the following are true:
        ' - No DUR icon is set
        ' - The DUR icon has a value of 9 (i.e. Dur9.gif) - will use this icon when the order is in an accepted state. No DUR record
        '   is inserted when the DUR result has a value of 9
        If pictDURIcon.ImageName = "" Or pictDURIcon.ImageName.EndsWith("Dur9.gif") Then
            Exit Sub
        End If

        ' Form lock and show the form
        FormLock()
        ' The DUR alert form receives the order id and this form's type name.
        frmDURAlert.DisplayForm(Me.clsAdminRecord.ClinicalOrderID, Me.GetType.Name)
    End Sub

    ''' <summary>
    ''' The info icon is set only for medication orders, so row 0 then has a non-empty medication id
    ''' for the drug-info form.
    ''' </summary>
    Private Sub pictInfoIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictInfoIcon.Click
        If Not pictInfoIcon.ImageName = "" Then
            Dim row As Classes.Table.Row
            row = OrderInfo.Item(0)

            ' Form lock and show the drug info form
            FormLock()
            ' The medication id is converted with CInt, so a non-numeric id throws before the form
            ' opens.
            frmDrugInfo.DisplayDrugInfo(CInt(row.Item(CInt(OrderInfoQueryColumns.ClinicalOrderRx_MedID))), row.Item(CInt(OrderInfoQueryColumns.Order_Desc)))
        End If
    End Sub

    ''' <summary>
    ''' Handles a scanned resident wristband: an inactive resident, meaning any status other than
    ''' "0", gets a message and stays on this form. An active one becomes the current resident and
    ''' their list opens with this form's record.
    ''' </summary>
    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode

        ' Test for an active resident
        If Not Resident.Resident_Status = "0" Then
            ' FinishedTrans is called before leaving, so the form ends its wait state even though
            ' no list is opened.
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation, "Resident Not Active")
            FinishedTrans()
            Exit Sub
        End If

        ' Set the selected resident in the clsResident class
        clsResident.Current = Resident
        ' The record object is reused, so the resident list opens with the new resident id and the
        ' record's other settings unchanged.
        Me.clsAdminRecord.ResidentID = Convert.ToInt64(clsResident.Current.Resident_ID)

        ' Check if the clsAdminRecord.SelectedAdminRecordType has been set
        ' If not set it to default value of 2(Medication)
        If Me.clsAdminRecord.SelectedAdminRecordType = 0 Then
            Me.clsAdminRecord.SelectedAdminRecordType = AdministrationRecordTypeCodes.Medication
        End If
        ' The record keeps its record type, defaulted to Medication if it was 0, for the resident
        ' list to use.
        frmAdminRecordResidentList.DisplayForm(Me.clsAdminRecord)

    End Sub

End Class
