' Shows the details of one clinical order or order-library entry for a resident, then returns to
' the page it was opened from. The shared DisplayForm and RedisplayForm methods build a
' FormOpener, which hands the IDs, library flag and return bookmark to the form through a
' FormRunner display callback. Unless page loading is suppressed, PreDisplay fills the category
' combo and sends the OrderInfoQuery transaction. OrderInfoResponse reads the first returned row,
' decides whether it is a medication order, fills the controls through RebuildControlData and
' shows or hides the drug bar. OrderFromLibrary, zero or not, chooses which column layout is read
' throughout.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.FormTypes

Partial Public Class frmOrderInfo
    Inherits FormExt
    Implements IMenuStandard
    Implements IFormPreDisplay
    Implements IFormReusable


#Region " FormRunner Information "

    ''' <summary>
    ''' Holds the launch arguments until the FormRunner calls back with the form instance. The
    ''' constructor itself triggers the display, so creating an instance is enough to open the page.
    ''' </summary>
    Private Class FormOpener
        Private ClinicalOrder_ID As Long
        Private Resident_ID As Long
        Private OrderFromLibrary As Integer
        Private bSuppressPageLoad As Boolean
        Private sPageBookmark As String

        Public Sub New(ByVal ClinicalOrder_ID As Long, ByVal Resident_ID As Long, ByVal OrderFromLibrary As Integer, ByVal sPageBookmark As String, Optional ByVal bSuppressPageLoad As Boolean = False)
            Me.ClinicalOrder_ID = ClinicalOrder_ID
            Me.Resident_ID = Resident_ID
            Me.OrderFromLibrary = OrderFromLibrary
            Me.bSuppressPageLoad = bSuppressPageLoad
            Me.sPageBookmark = sPageBookmark

            Dim runner As FormRunner = RENBEBEX.Classes.FormRunner.GetFormRunner(GetType(frmOrderInfo))
            ' OnFormDisplay is registered as the display callback before DisplayForm is called,
            ' and it receives the runner so it can reach the form instance.
            runner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            runner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal runner As FormRunner)
            Dim frm As frmOrderInfo = CType(runner.GetForm(), frmOrderInfo)

            ' When suppressed, the form keeps the IDs, library flag and bookmark from its previous
            ' load, so RedisplayForm's zero and empty arguments are never applied. The flag itself
            ' is copied in both cases so that PreDisplay sees it.
            If bSuppressPageLoad = False Then
                frm.ClinicalOrder_ID = Me.ClinicalOrder_ID
                frm.Resident_ID = Me.Resident_ID
                frm.OrderFromLibrary = Me.OrderFromLibrary
                frm.sPageBookmark = Me.sPageBookmark
            End If

            frm.bSuppressPageLoad = bSuppressPageLoad
        End Sub
    End Class

    ''' <summary>
    ''' The opener variable is not read afterwards; the FormOpener constructor performs the whole
    ''' display.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal ClinicalOrder_ID As Long, ByVal Resident_ID As Long, ByVal OrderFromLibrary As Integer, ByVal sPageBookmark As String)
        Dim opener As FormOpener = New FormOpener(ClinicalOrder_ID, Resident_ID, OrderFromLibrary, sPageBookmark)
    End Sub

    ''' <summary>
    ''' Passes zeros and an empty bookmark that OnFormDisplay ignores because suppression is True,
    ''' so PreDisplay skips the reload and the page shows the order it last loaded.
    ''' </summary>
    Public Shared Sub RedisplayForm()
        Dim opener As FormOpener = New FormOpener(0, 0, 0, "", True)
    End Sub

#End Region


#Region " Private Variables "

    ' QueryCriteria Table Guide
    ' Index     Value
    ' 1         Resident_ID
    ' 2         ClinicalOrder_ID
    ' 3         OrderFromLibrary
    Private QueryCriteria As New Hashtable()

    ''' <summary>
    ''' Rows from the last successful response; the icon click handlers read its first row for the
    ''' medication ID.
    ''' </summary>
    Private OrderInfo As List
    Private ClinicalOrder_ID As Long
    Private Resident_ID As Long
    Private OrderInfoCategoryList As List
    Private DURIcon As Integer
    ''' <summary>
    ''' Public, and set again by each non-empty response. RebuildControlData reads it, so it has to
    ''' be set before that call.
    ''' </summary>
    Public IsMedicationOrder As Boolean = False
    ''' <summary>
    ''' Zero selects the OrderInfoQueryColumns layout and any other value selects
    ''' OrderInfoLibraryQueryColumns, both when sizing the request and when reading the row.
    ''' </summary>
    Private OrderFromLibrary As Integer
    ''' <summary>
    ''' Written on every display by FormOpener; True makes PreDisplay skip the category setup and
    ''' the server request.
    ''' </summary>
    Private bSuppressPageLoad As Boolean
    ''' <summary>
    ''' Name of the page to return to; btnBack_Click compares it against a fixed set of form names.
    ''' </summary>
    Private sPageBookmark As String

#End Region

#Region " Enumerators "

    ' OrderInfo Table Guide
    Public Enum OrderInfoQueryColumns
        ''' <summary>
        ''' Members are numbered from zero, and each value is used directly as the cell index into a
        ''' response row: ClinicalOrderRx_MedID reads cell 0 and LibraryDetails reads cell 27. The
        ''' member order therefore has to match the column order of the returned data.
        ''' </summary>
        ClinicalOrderRx_MedID   ' OrderInfo Query Column 1
        Order_Desc              ' OrderInfo Query Column 2
        DURIcon                 ' OrderInfo Query Column 3
        Status                  ' OrderInfo Query Column 4
        Pending                 ' OrderInfo Query Column 5
        SIG                     ' OrderInfo Query Column 6
        AdminLast               ' OrderInfo Query Column 7
        ReviewedLast            ' OrderInfo Query Column 8
        Findings                ' OrderInfo Query Column 9 
        Phone                   ' OrderInfo Query Column 10 
        AutoDC                  ' OrderInfo Query Column 11 
        LOA                     ' OrderInfo Query Column 12 
        DAW                     ' OrderInfo Query Column 13 
        Stock                   ' OrderInfo Query Column 14 
        EKit                    ' OrderInfo Query Column 15 
        EKitID                  ' OrderInfo Query Column 16 
        Night                   ' OrderInfo Query Column 17 
        Dosage                  ' OrderInfo Query Column 18 
        SendTo                  ' OrderInfo Query Column 19
        HoldStartOn             ' OrderInfo Query Column 20 
        HoldEndOn               ' OrderInfo Query Column 21
        Schedule                ' OrderInfo Query Column 22
        Protocol                ' OrderInfo Query Column 23
        Monitor                 ' OrderInfo Query Column 24
        ReviewedBy              ' OrderInfo Query Column 25  
        Diagnosis_Desc          ' OrderInfo Query Column 26
        StartDate               ' OrderInfo Query Column 27
        LibraryDetails          ' OrderInfo Query Column 28

        ''' <summary>
        ''' Value 28, the column count; it sizes the Data parameter for clinical-order requests.
        ''' </summary>
        NumFields
    End Enum

    ' OrderInfo Table Guide
    Public Enum OrderInfoLibraryQueryColumns
        ''' <summary>
        ''' Cell layout of a response row when the order comes from the library; OrderLibrary_ID is
        ''' cell 0 and OrderLibraryRx_MedID is cell 16.
        ''' </summary>
        OrderLibrary_ID             '(int)Library.Tables.ClinicalOrder.OrderLibrary_ID,
        ClinicalOrder_Type          '(string)Library.Tables.ClinicalOrder.ClinicalOrderType_Abbr,
        OrderLibraryType            '(int)Library.Tables.ClinicalOrder.ClinicalOrderType_ID,
        OrderLibrary_Desc           '(string)Library.Tables.ClinicalOrder.OrderLibrary_Desc,
        DrugDesc                    '(string)Library.Tables.View_ClinicalOrderMed.DrugDesc, 
        OrderLibraryRx_SIG          '(string)Library.Tables.ClinicalOrder.OrderLibraryRx_SIG,
        OrderLibraryRx_DAW          '(int)Library.Tables.ClinicalOrder.OrderLibraryRx_DAW,
        OrderLibraryRx_Stock        '(int)Library.Tables.ClinicalOrder.OrderLibraryRx_Stock, 
        OrderLibrary_RequireDx      '(string)Library.Tables.ClinicalOrder.OrderLibrary_RequireDx,
        OrderLibrary_LockDetails    '(bool)Library.Tables.ClinicalOrder.OrderLibrary_LockDetails,
        OrderLibrary_Details        '(string)Library.Tables.ClinicalOrder.OrderLibrary_Details,
        OrderLibrary_Protocol       '(string)Library.Tables.ClinicalOrder.OrderLibrary_Protocol,
        Designation                 '(int)Library.Tables.ClinicalOrder.Designation,
        Schedule_Desc               '(string)Library.Tables.ClinicalOrderSchedule.Schedule_Desc,
        Monitor_Desc                '(string)Library.Tables.ClinicalOrderMonitor.Monitor_Desc,
        DURIcon                     '(string)Library.Tables.View_DURDrug.DURIcon, 
        OrderLibraryRx_MedID        '(int)Library.Tables.View_ClinicalOrderMed.Medispan_ID

        ''' <summary>
        ''' Value 17; it sizes the Data parameter for library requests.
        ''' </summary>
        NumFields
    End Enum

    ' QueryService.RequestOrderInfo Response Parameters
    Public Enum ResponseParams
        ''' <summary>
        ''' Indices of the transaction's response parameters. Error code and text are read through
        ''' their own getters, and the result table is read at index Data, which is 3.
        ''' </summary>
        ErrorCode               ' As String
        ErrorText               ' As String
        SessionStatus           ' As String
        Data                    ' As Table
        ''' <summary>
        ''' Value 4, passed to the Transaction constructor as the response parameter count.
        ''' </summary>
        NumFields
    End Enum

    ' OrderInfo Category guide
    Public Enum OrderInfoCategory
        ''' <summary>
        ''' Values 0 to 5 double as row indices in the category combo. SetupOrderInfoCategoryCBX
        ''' adds rows in enum order and the selection handler matches SelectedRow against these
        ''' values, so reordering members changes which panel each entry opens.
        ''' </summary>
        Details                 ' OrderInfo Category 1
        DxFindings              ' OrderInfo Category 2
        History                 ' OrderInfo Category 3
        Other                   ' OrderInfo Category 4
        ProtocolMonitoring      ' OrderInfo Category 5
        Schedule                ' OrderInfo Category 6

        ''' <summary>
        ''' Value 6, the number of categories; it bounds the fill loop.
        ''' </summary>
        NumFields
    End Enum

#End Region


#Region " Constructors "

    ' Constructor
    Public Sub New()
        ' InitializeComponent runs first because the combo is created there. The combo then gets a
        ' single text column as wide as the control less 22 pixels.
        Me.InitializeComponent()
        cbxOrderInfoCategory.Columns = New Table.Columns()
        cbxOrderInfoCategory.Columns.Add(New ColumnTextSimple("OrderInfoCategory", 0, cbxOrderInfoCategory.Width - 22))
    End Sub

#End Region


#Region " IFormPreDisplay "

    ' Run on every form display
    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        ' Reads bSuppressPageLoad as left by FormOpener.OnFormDisplay. On a suppressed redisplay
        ' neither the combo nor the labels are rebuilt, so the previous content stays on screen.
        If bSuppressPageLoad = False Then
            SetupOrderInfoCategoryCBX()
            RequestOrderInfo()
        End If
    End Sub

#End Region


#Region " IFormReusable "

    ''' <summary>
    ''' Left empty; whether data reloads is decided in PreDisplay through bSuppressPageLoad.
    ''' </summary>
    Public Sub FormRedisplayed() Implements IFormReusable.FormRedisplayed
        ' Do not call a PreDisplay() function here
    End Sub

#End Region


#Region " Page Specific "

    ''' <summary>
    ''' Rebuilds the category list from scratch on each load, so repeated displays do not accumulate
    ''' rows, and selects row 0, the Details entry.
    ''' </summary>
    Public Sub SetupOrderInfoCategoryCBX()
        OrderInfoCategoryList = New List(2)
        Dim categoryRow As Row
        Dim i As Integer
        ' VB array bounds are upper bounds, so this is a 7 by 3 array. Rows 0 to 5 are filled:
        ' column 0 gets the caption and column 1 gets the enum value as text.
        Dim OrderInfoCategoryArray(,) As String = New String(OrderInfoCategory.NumFields, 2) {}
        OrderInfoCategoryArray(OrderInfoCategory.Details, 0) = "Details"
        OrderInfoCategoryArray(OrderInfoCategory.Details, 1) = CType(OrderInfoCategory.Details, Integer).ToString() 'Details should have the same value as the proper enum value index #
        OrderInfoCategoryArray(OrderInfoCategory.DxFindings, 0) = "Dx/Findings"
        OrderInfoCategoryArray(OrderInfoCategory.DxFindings, 1) = CType(OrderInfoCategory.DxFindings, Integer).ToString() 'Dx/Findings should have the same value as the proper enum value index #
        OrderInfoCategoryArray(OrderInfoCategory.History, 0) = "History"
        OrderInfoCategoryArray(OrderInfoCategory.History, 1) = CType(OrderInfoCategory.History, Integer).ToString() 'History should have the same value as the proper enum value index #
        OrderInfoCategoryArray(OrderInfoCategory.Other, 0) = "Other"
        OrderInfoCategoryArray(OrderInfoCategory.Other, 1) = CType(OrderInfoCategory.Other, Integer).ToString() 'Other should have the same value as the proper enum value index #
        OrderInfoCategoryArray(OrderInfoCategory.ProtocolMonitoring, 0) = "Protocol/Monitoring"
        OrderInfoCategoryArray(OrderInfoCategory.ProtocolMonitoring, 1) = CType(OrderInfoCategory.ProtocolMonitoring, Integer).ToString() 'Protocol/Monitoring should have the same value as the proper enum value index #
        OrderInfoCategoryArray(OrderInfoCategory.Schedule, 0) = "Schedule"
        OrderInfoCategoryArray(OrderInfoCategory.Schedule, 1) = CType(OrderInfoCategory.Schedule, Integer).ToString() 'Schedule should have the same value as the proper enum value index #

        ' Copies each category into a two-cell row in enum order; for example i = 4 yields the row
        ' "Protocol/Monitoring", "4".
        For i = 0 To CType(OrderInfoCategory.NumFields, Integer) - 1
            categoryRow = New Row(1)
            categoryRow.Add(OrderInfoCategoryArray(i, 0))
            categoryRow.Add(OrderInfoCategoryArray(i, 1))
            OrderInfoCategoryList.Add(categoryRow)
        Next i
        Me.cbxOrderInfoCategory.List = OrderInfoCategoryList
        Me.cbxOrderInfoCategory.SelectedRow = 0
    End Sub

    ' Request all Order Info from the Server
    Private Sub RequestOrderInfo()
        ' This call is paired with exactly one FinishedTrans call on each path through
        ' OrderInfoResponse.
        PrepareForTrans()   ' when you are ready to start the trans

        ' display the wait cursor;) and disable the form
        QueryCriteria.Clear()
        ' Hashtable.Add throws on an existing key, so the Clear above is what lets the form be
        ' reloaded with new IDs.
        QueryCriteria.Add("Resident_ID", Resident_ID)
        QueryCriteria.Add("ClinicalOrder_ID", ClinicalOrder_ID)
        QueryCriteria.Add("OrderFromLibrary", OrderFromLibrary)

        ' the number of parameters the querybuilder's constructor needs
        Const NUM_PARAMS As Integer = 2
        ' Builds the transaction named OrderInfoQuery and places the three criteria at parameter
        ' positions 2, 3 and 4, in the order resident, order, library flag.
        Dim QueryBuilder As Comm.Transaction = New Comm.Transaction("OrderInfoQuery", NUM_PARAMS, ResponseParams.NumFields)
        QueryBuilder.setParameter(2, QueryCriteria("Resident_ID"))
        QueryBuilder.setParameter(3, QueryCriteria("ClinicalOrder_ID"))
        QueryBuilder.setParameter(4, QueryCriteria("OrderFromLibrary"))

        ' set the number of fields in the return data table here
        If OrderFromLibrary = 0 Then
            ' The expected column count of the result table follows the same OrderFromLibrary test
            ' that OrderInfoResponse uses to read the row, so the two layouts stay in step.
            QueryBuilder.setParamIn(ResponseParams.Data, (New ParamList(50, OrderInfoQueryColumns.NumFields)))
        Else
            QueryBuilder.setParamIn(ResponseParams.Data, (New ParamList(50, OrderInfoLibraryQueryColumns.NumFields)))
        End If

        ' run receives this form and OrderInfoResponse as the handler that gets the completed
        ' transaction.
        QueryBuilder.run(Me, AddressOf OrderInfoResponse)
    End Sub

    ' Display information to User
    Private Sub OrderInfoResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)

        ' The error code is compared as text, so any value other than "0" is treated as failure;
        ' the server's error text is appended to the message when it is non-empty.
        If (trans.getErrorCode() <> "0") Then
            FinishedTrans() ' we are done with the trans, enables the form and restore the cursor

            If trans.getErrorText() <> "" Then
                MsgBox("The order information could not be retrieved: " & trans.getErrorText(), MsgBoxStyle.Exclamation, "Order Details Error")
            Else
                MsgBox("The order information could not be retrieved.", MsgBoxStyle.Exclamation, "Order Details Error")
            End If
        Else
            ' Only the first row is used, even if the query returns several.
            OrderInfo = CType(trans.getParameter(ResponseParams.Data), Table.List)
            Dim orderRow As Row = Nothing

            If (OrderInfo.Count > 0) Then
                orderRow = OrderInfo(0)

                ' Determine if we have a medication order
                If OrderFromLibrary = 0 Then
                    ' A clinical order counts as a medication when its med ID cell is non-empty,
                    ' and a library entry when its drug description is non-empty. For example, a
                    ' library row with an empty DrugDesc is shown as a non-medication order.
                    IsMedicationOrder = (orderRow(OrderInfoQueryColumns.ClinicalOrderRx_MedID) <> "")
                Else
                    IsMedicationOrder = (orderRow(OrderInfoLibraryQueryColumns.DrugDesc) <> "")
                End If

                ' Called after IsMedicationOrder is set, because RebuildControlData chooses
                ' between the SIG and Details captions from it.
                RebuildControlData(orderRow)

                If IsMedicationOrder = True Then
                    ' We have a Medication Order
                    LoadCustomDrugBar(orderRow)
                    Me.pnlCustomDrugBar.Visible = True
                    Me.pnlCustomDrugBar.BringToFront()
                    ' The main panel is moved down to y = 52 while the drug bar is visible and
                    ' back to y = 28 when it is hidden; its X position is kept.
                    Me.pnlMain.Location = New Point(Me.pnlMain.Location.X, 52)
                Else
                    ' Non Medication Order - Hide and remove the DUR bar.
                    Me.pnlCustomDrugBar.Visible = False
                    Me.pnlMain.Location = New Point(Me.pnlMain.Location.X, 28)

                End If
            Else
                ' An empty result clears the labels and the drug bar so nothing from an earlier
                ' order remains. The form is re-enabled before the message box, and the early exit
                ' keeps the FinishedTrans below from running a second time.
                IsMedicationOrder = False
                ResetControlData()
                ClearCustomDrugBar()
                FinishedTrans() ' we are done with the trans, enables the form and restore the cursor
                MsgBox("The order information could not be located.", MsgBoxStyle.Exclamation, "Order Details Error")
                Exit Sub
            End If

            FinishedTrans() ' we are done with the trans, enables the form and restore the cursor
        End If
    End Sub

    ''' <summary>
    ''' Fills every display control from one response row. For clinical orders, a medication shows
    ''' SIG text with the DAW labels, while a non-medication shows its description under a Details
    ''' caption and hides DAW. Library entries always use the Details caption and blank the fields
    ''' the library layout does not carry.
    ''' </summary>
    Private Sub RebuildControlData(ByVal orderRow As Row)
        If OrderFromLibrary = 0 Then
            If Me.IsMedicationOrder = True Then
                lblSIG.Text = "SIG:"
                txtSIGValue.Text = orderRow(OrderInfoQueryColumns.SIG)
                lblDAW.Visible = True
                lblDAWValue.Visible = True
            Else
                lblSIG.Text = "Details:"
                txtSIGValue.Text = orderRow(OrderInfoQueryColumns.Order_Desc)
                lblDAW.Visible = False
                lblDAWValue.Visible = False
            End If
            txtOrderValue.Text = orderRow(OrderInfoQueryColumns.Order_Desc)
            lblStatusValue.Text = orderRow(OrderInfoQueryColumns.Status)
            lblPendingValue.Text = orderRow(OrderInfoQueryColumns.Pending)
            lblLastValue.Text = orderRow(OrderInfoQueryColumns.AdminLast)
            txtReviewValue.Text = orderRow(OrderInfoQueryColumns.ReviewedLast)
            ' Diagnosis and findings are joined by a line break, so when both are empty the box
            ' holds only the break.
            txtFindingsValue.Text = orderRow(OrderInfoQueryColumns.Diagnosis_Desc) + _
                                        vbNewLine + orderRow(OrderInfoQueryColumns.Findings)
            lblPhoneValue.Text = orderRow(OrderInfoQueryColumns.Phone)
            lblAutoDCValue.Text = orderRow(OrderInfoQueryColumns.AutoDC)
            lblLOAValue.Text = orderRow(OrderInfoQueryColumns.LOA)
            lblStockValue.Text = orderRow(OrderInfoQueryColumns.Stock)
            lblEKitValue.Text = orderRow(OrderInfoQueryColumns.EKit)
            lblEKitIDValue.Text = orderRow(OrderInfoQueryColumns.EKitID)
            lblNightValue.Text = orderRow(OrderInfoQueryColumns.Night)
            lblDosageValue.Text = orderRow(OrderInfoQueryColumns.Dosage)
            txtSendToValue.Text = orderRow(OrderInfoQueryColumns.SendTo)
            lblStartValue.Text = orderRow(OrderInfoQueryColumns.StartDate)

            Dim sLabelSpacer As String = ""
            ' The separator is added only when both dates hold values: start A with end B gives "A
            ' - B", and start A alone gives "A".
            If orderRow(OrderInfoQueryColumns.HoldEndOn) <> "" And orderRow(OrderInfoQueryColumns.HoldStartOn) <> "" Then
                sLabelSpacer = " - "
            End If

            lblHeldValue.Text = orderRow(OrderInfoQueryColumns.HoldStartOn) & sLabelSpacer & orderRow(OrderInfoQueryColumns.HoldEndOn)
            txtScheduleValue.Text = orderRow(OrderInfoQueryColumns.Schedule)
            txtProtocolValue.Text = orderRow(OrderInfoQueryColumns.Protocol)
            txtMonitorValue.Text = orderRow(OrderInfoQueryColumns.Monitor)
            txtReviewValue.Text = orderRow(OrderInfoQueryColumns.ReviewedBy)
            lblDAWValue.Text = orderRow(OrderInfoQueryColumns.DAW)
        Else
            ' Library rows have no status, history, hold or routing columns, so those controls are
            ' set to empty rather than left holding an earlier order's values.
            lblSIG.Text = "Details:"
            txtSIGValue.Text = orderRow(OrderInfoLibraryQueryColumns.OrderLibrary_Details)
            lblDAW.Visible = False
            lblDAWValue.Visible = False
            txtOrderValue.Text = orderRow(OrderInfoLibraryQueryColumns.OrderLibrary_Desc)
            lblStatusValue.Text = ""
            lblPendingValue.Text = ""
            lblLastValue.Text = ""
            txtReviewValue.Text = ""
            txtFindingsValue.Text = ""
            lblPhoneValue.Text = ""
            lblAutoDCValue.Text = ""
            lblLOAValue.Text = ""
            lblStockValue.Text = orderRow(OrderInfoLibraryQueryColumns.OrderLibraryRx_Stock)
            lblEKitValue.Text = ""
            lblEKitIDValue.Text = ""
            lblNightValue.Text = ""
            lblDosageValue.Text = ""
            txtSendToValue.Text = ""
            lblStartValue.Text = ""
            lblHeldValue.Text = ""
            txtScheduleValue.Text = orderRow(OrderInfoLibraryQueryColumns.Schedule_Desc)
            txtProtocolValue.Text = orderRow(OrderInfoLibraryQueryColumns.OrderLibrary_Protocol)
            txtMonitorValue.Text = orderRow(OrderInfoLibraryQueryColumns.Monitor_Desc)
            txtReviewValue.Text = ""
            lblDAWValue.Text = orderRow(OrderInfoLibraryQueryColumns.OrderLibraryRx_DAW)
        End If
    End Sub

    ''' <summary>
    ''' Blanks every value control and restores the Details caption; the visibility of the DAW
    ''' labels is not changed here.
    ''' </summary>
    Private Sub ResetControlData()
        lblSIG.Text = "Details:"
        txtSIGValue.Text = ""
        txtOrderValue.Text = ""
        lblStatusValue.Text = ""
        lblPendingValue.Text = ""
        lblLastValue.Text = ""
        txtReviewValue.Text = ""
        lblPhoneValue.Text = ""
        lblAutoDCValue.Text = ""
        lblLOAValue.Text = ""
        lblStockValue.Text = ""
        lblEKitValue.Text = ""
        lblEKitIDValue.Text = ""
        lblNightValue.Text = ""
        lblDosageValue.Text = ""
        txtSendToValue.Text = ""
        lblStartValue.Text = ""
        lblHeldValue.Text = ""
        txtScheduleValue.Text = ""
        txtProtocolValue.Text = ""
        txtMonitorValue.Text = ""
        txtReviewValue.Text = ""
        txtFindingsValue.Text = ""
        lblDAWValue.Text = ""
    End Sub

#End Region


#Region " Control Events "

    ''' <summary>
    ''' Runs on the combo's TextChanged event. The selected row index is matched against
    ''' OrderInfoCategory, and the chosen panel is made visible and raised. Other panels are not
    ''' hidden here; BringToFront decides which one is on top. An index outside 0 to 5 matches no
    ''' case and changes nothing.
    ''' </summary>
    Private Sub cbxOrderInfoCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxOrderInfoCategory.TextChanged
        Select Case cbxOrderInfoCategory.SelectedRow
            Case OrderInfoCategory.Details
                pnlOrderInfoDetails.Visible = True
                pnlOrderInfoDetails.BringToFront()
            Case OrderInfoCategory.DxFindings
                pnlOrderInfoDxFindings.Visible = True
                pnlOrderInfoDxFindings.BringToFront()
            Case OrderInfoCategory.History
                pnlOrderInfoHistory.Visible = True
                pnlOrderInfoHistory.BringToFront()
            Case OrderInfoCategory.Other
                pnlOrderInfoOther.Visible = True
                pnlOrderInfoOther.BringToFront()
            Case OrderInfoCategory.ProtocolMonitoring
                pnlOrderInfoProtocolMonitoring.Visible = True
                pnlOrderInfoProtocolMonitoring.BringToFront()
            Case OrderInfoCategory.Schedule
                pnlOrderInfoSchedule.Visible = True
                pnlOrderInfoSchedule.BringToFront()
        End Select
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' The bookmark set at open time picks the page to return to. Each known page is locked
        ' first and then redisplayed; the order-history page is opened by type through FormRunner
        ' instead of a RedisplayForm call. An unknown or empty bookmark shows an error without
        ' calling FormLock.
        If sPageBookmark = "frmAdminRecordResidentList" Then
            FormLock()
            frmAdminRecordResidentList.RedisplayForm()
        ElseIf sPageBookmark = "frmOrderDC" Then
            FormLock()
            frmOrderDC.RedisplayForm()
        ElseIf sPageBookmark = "frmOrderHold" Then
            FormLock()
            frmOrderHold.RedisplayForm()
        ElseIf sPageBookmark = "frmOrderSelect" Then
            FormLock()
            frmOrderSelect.RedisplayForm(Nothing)
        ElseIf sPageBookmark = "frmRequestDetails" Then
            FormLock()
            frmRequestDetails.RedisplayForm()
        ElseIf sPageBookmark = "frmTranscribedDetails" Then
            FormLock()
            frmTranscribedDetails.RedisplayForm()
        ElseIf sPageBookmark = "frmTransmissionDetails" Then
            FormLock()
            frmTransmissionDetails.RedisplayForm()
        ElseIf sPageBookmark = "frmResidentOrderHistory" Then
            FormLock()
            FormRunner.DisplayForm(GetType(frmResidentOrderHistory))
        Else
            MsgBox("sPageBookmark not defined.", MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    ''' <summary>
    ''' The eight text-box GotFocus handlers here all behave the same way, so the boxes display text
    ''' but cannot keep keyboard focus.
    ''' </summary>
    Private Sub txtOrderValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrderValue.GotFocus
        ' Take the focus from the text box
        Me.Focus()
    End Sub

    Private Sub txtSIGValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSIGValue.GotFocus
        ' Take the focus from the text box
        Me.Focus()
    End Sub

    Private Sub txtSendToValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSendToValue.GotFocus
        ' Take the focus from the text box
        Me.Focus()
    End Sub

    Private Sub txtScheduleValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScheduleValue.GotFocus
        ' Take the focus from the text box
        Me.Focus()
    End Sub

    Private Sub txtReviewValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReviewValue.GotFocus
        ' Take the focus from the text box
        Me.Focus()
    End Sub

    Private Sub txtProtocolValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProtocolValue.GotFocus
        ' Take the focus from the text box
        Me.Focus()
    End Sub

    Private Sub txtMonitorValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonitorValue.GotFocus
        ' Take the focus from the text box
        Me.Focus()
    End Sub

    Private Sub txtFindingsValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFindingsValue.GotFocus
        ' Take the focus from the text box
        Me.Focus()
    End Sub

#End Region


#Region " Custom Drug Bar "

    ''' <summary>
    ''' Takes the DUR code, med ID and description from the column layout that matches
    ''' OrderFromLibrary, then sets the icons and caption. If the DUR code or the med ID is empty,
    ''' it reports an error and leaves the bar's previous images and text untouched.
    ''' </summary>
    Private Sub LoadCustomDrugBar(ByVal orderRow As Table.Row)
        ' Variable initializations

        Dim sDURIcon As String
        Dim sOrderInfoCount As String
        Dim sOrderInfoDesc As String

        If OrderFromLibrary = 0 Then
            sDURIcon = orderRow(OrderInfoQueryColumns.DURIcon)
            sOrderInfoCount = orderRow(OrderInfoQueryColumns.ClinicalOrderRx_MedID)
            sOrderInfoDesc = orderRow(OrderInfoQueryColumns.Order_Desc)
        Else
            sDURIcon = orderRow(OrderInfoLibraryQueryColumns.DURIcon)
            sOrderInfoCount = orderRow(OrderInfoLibraryQueryColumns.OrderLibraryRx_MedID)
            sOrderInfoDesc = orderRow(OrderInfoLibraryQueryColumns.OrderLibrary_Details)
        End If

        If sDURIcon = "" Or sOrderInfoCount = "" Then
            MsgBox("Could not initialize custom drug bar.", MsgBoxStyle.Critical, "Error")
        Else
            If sDURIcon <> "" Then
                ' The DUR code is spliced into the image name; for example, code 3 gives
                ' IconDur3.gif.
                pictDURIcon.ImageName = "IconDur" & sDURIcon & ".gif"
            Else
                pictDURIcon.ImageName = ""
            End If

            ' The info icon appears only for a med ID other than empty or "0". With ID "0" and DUR
            ' code 2, the bar shows IconDur2.gif and no info icon.
            If sOrderInfoCount <> "" And sOrderInfoCount <> "0" Then
                pictInfoIcon.ImageName = "IconInfo.gif"
            Else
                pictInfoIcon.ImageName = ""
            End If

            lblCustomDrugBarDescr.Text = sOrderInfoDesc
            lblCustomDrugBarDescr.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.EllipsisEnd
        End If

    End Sub

    ''' <summary>
    ''' An empty ImageName also disables both icon click handlers, since each tests for a non-empty
    ''' name.
    ''' </summary>
    Private Sub ClearCustomDrugBar()
        'Reset the icons and the label if any exists
        Me.pictDURIcon.ImageName = ""
        Me.pictInfoIcon.ImageName = ""
        Me.lblCustomDrugBarDescr.Text = ""
    End Sub

    Private Sub pictDURIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictDURIcon.Click
        ' Opens the DUR alert only for a set icon whose name does not end in Dur9.gif, so that
        ' icon is shown but does nothing when clicked. The med ID comes from OrderInfo's first row
        ' in the matching layout, and CInt throws if it is not numeric. This form's type name is
        ' passed along to frmDURAlert.
        If pictDURIcon.ImageName <> "" And Not pictDURIcon.ImageName.EndsWith("Dur9.gif") Then
            FormLock()
            ' Show DUR Alert screen
            Dim OrderDURAlert As Order = New Order(ClinicalOrder_ID)
            If OrderFromLibrary = 0 Then
                OrderDURAlert.ClinicalOrderRx_MedID = CInt(OrderInfo(0)(OrderInfoQueryColumns.ClinicalOrderRx_MedID))
            Else
                OrderDURAlert.ClinicalOrderRx_MedID = CInt(OrderInfo(0)(OrderInfoLibraryQueryColumns.OrderLibraryRx_MedID))
            End If

            frmDURAlert.DisplayForm(OrderDURAlert, Me.GetType.Name)
        End If
    End Sub

    Private Sub pictInfoIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictInfoIcon.Click
        ' Only LoadCustomDrugBar sets this icon, and only from a returned row, so OrderInfo holds
        ' a row here. The form is locked before the drug information page is opened.
        If pictInfoIcon.ImageName <> "" Then
            Dim orderRow As Table.Row
            orderRow = Me.OrderInfo(0)
            Me.FormLock()
            ' For a clinical order the med ID and Order_Desc are passed; for a library order
            ' OrderLibraryRx_MedID and DrugDesc. CType throws if the med ID is not numeric.
            If OrderFromLibrary = 0 Then
                frmDrugInfo.DisplayDrugInfo(CType(orderRow(OrderInfoQueryColumns.ClinicalOrderRx_MedID), Integer), CType(orderRow(OrderInfoQueryColumns.Order_Desc), String))
            Else
                frmDrugInfo.DisplayDrugInfo(CType(orderRow(OrderInfoLibraryQueryColumns.OrderLibraryRx_MedID), Integer), CType(orderRow(OrderInfoLibraryQueryColumns.DrugDesc), String))
            End If
        End If
    End Sub


#End Region


End Class
