' Shows transmission batches returned by the "TransmissionQuery" server transaction, filtered by
' an order-status combo box and an optional date-range combo box. PreDisplay builds both combo
' lists from oldOrderType and oldFromType, then runs page 0 of the query.
' TransmissionQueryResponse fills lbxBatches and, when the server reports more rows, adds a
' placeholder row and registers a callback that asks for the next page. Changing either filter
' clears the results until Search is tapped. Activating a batch opens frmTransmissionDetails with
' the current filter choices and the batch and resident IDs.
Imports RENBEBEX.Classes

Partial Public Class frmTransmissionList
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.FormTypes.IFormReusable
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.Menu.IMenuUsesAssignment
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome

#Region " Types "

    ''' <summary>
    ''' Parameter slots of the TransmissionQuery transaction. BatchData is the slot that receives
    ''' the rows, and NumFields (6) is the slot count passed to the Transaction constructor.
    ''' </summary>
    Private Enum QueryColumns
        ErrCode
        ErrText
        SessionStatus
        NumRows
        MoreFlag
        BatchData
        NumFields
    End Enum

    ''' <summary>
    ''' Field positions inside each returned batch row. NumFields (8) is passed to ParamList as the
    ''' row width.
    ''' </summary>
    Private Enum BatchColumns
        BatchID
        BatchStatus
        BatchDate
        BatchCount
        ResidentName
        ResidentID
        VendorName
        VendorID
        NumFields
    End Enum

    ''' <summary>
    ''' Status codes carried in the BatchStatus field and sent as the order filter. AllOrders (50)
    ''' is only a filter value and has no icon.
    ''' </summary>
    Public Enum OrderStatusCodes
        Sending = 0
        ErrorC = 10
        Cancelled = 11
        Sent = 20
        AllOrders = 50

    End Enum


#End Region


#Region " Form Opener "

    ''' <summary>
    ''' Opens the form through FormRunner and, in the display callback, copies the requested filter
    ''' indexes into the form. PreDisplay later reads them through InitOrdersList and InitFromList.
    ''' </summary>
    Private Class FormOpener
        Private orderType As Integer
        Private fromType As Integer
        Private bSuppressPageLoad As Boolean

        ''' <summary>
        ''' The constructor does all the work, so callers only create an instance and drop it.
        ''' </summary>
        Public Sub New(ByVal orderType As Integer, ByVal fromType As Integer, Optional ByVal bSuppressPageLoad As Boolean = False)
            Me.orderType = orderType
            Me.fromType = fromType
            Me.bSuppressPageLoad = bSuppressPageLoad
            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmTransmissionList))
            runner.SetOnFormDisplay(AddressOf OnFormDisplay)
            runner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal runner As FormRunner)
            Dim frm As frmTransmissionList = CType(runner.GetForm(), frmTransmissionList)
            ' When suppressed, the form keeps the oldOrderType and oldFromType it already had, so
            ' it shows the same filters as before.
            If Not bSuppressPageLoad Then
                frm.oldFromType = fromType
                frm.oldOrderType = orderType
            End If
        End Sub

    End Class

#End Region


#Region " Static Displayers "

    Public Shared Sub DisplayForm(ByVal orderType As Integer, ByVal fromType As Integer)
        Dim x As New FormOpener(orderType, fromType)
    End Sub

    ''' <summary>
    ''' Reopens the form without changing its stored filter choices; the zero arguments are ignored
    ''' because bSuppressPageLoad is True.
    ''' </summary>
    Public Shared Sub ReisplayForm()
        Dim x As New FormOpener(0, 0, True)
    End Sub

#End Region


#Region " Member Variables "

    Dim strSearching As String = "Search in progress..."
    Dim strNoResults As String = "No results found."
    Dim strTapSearch As String = "Tap the search button to see the results."
    ''' <summary>
    ''' Zero-based page index sent as query parameter 2. It is reset to 0 for each new search and
    ''' raised by one per extra page.
    ''' </summary>
    Dim pageNumber As Integer
    Dim moreFlag As Boolean
    ''' <summary>
    ''' A value of 5 or more means "no date limit"; 0 to 4 index the cbxFrom rows built in
    ''' InitFromList.
    ''' </summary>
    Dim oldFromType As Integer = 5
    ''' <summary>
    ''' Row index into cbxOrders, not a status code; the default of 2 selects the "Errors" row.
    ''' </summary>
    Dim oldOrderType As Integer = 2
    ''' <summary>
    ''' When True, the query sends 5 as the date parameter instead of the cbxFrom index.
    ''' </summary>
    Dim showAllDates As Boolean = True
    Private OrderList As Classes.Table.List
    Private FromList As Classes.Table.List


    Private bSuppressPageLoad As Boolean

#End Region


#Region " Constucotr "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        ' define the batches listbox columns
        lbxBatches.Columns = New Classes.Table.Columns
        lbxBatches.Columns.Add(New ColumnStatusIcon)
        lbxBatches.Columns.Add(New Classes.Table.ColumnTextSimple("Date", BatchColumns.BatchDate, 35))
        lbxBatches.Columns.Add(New Classes.Table.ColumnTextSimple("Count", BatchColumns.BatchCount, 15))
        lbxBatches.Columns.Add(New Classes.Table.ColumnTextSimple("Resident", BatchColumns.ResidentName, 70))
        lbxBatches.Columns.Add(New Classes.Table.ColumnTextSimple("Vendor", BatchColumns.VendorName))
        lbxBatches.Columns.Item(BatchColumns.ResidentName).ColumnWidth = lbxBatches.Width - 173


        'define the Orders Combo Box
        Dim l As New Classes.Table.Columns
        l.Add(New Classes.Table.ColumnTextSimple("OrderType", 0, cbxOrders.Width - 22))
        cbxOrders.Columns = l
        cbxOrders.TextColumnPointer = 0
        cbxOrders.ListBoxHeight = 78
        cbxOrders.ListBoxVPlacement = RENBEBEX.Classes.Controls.ComboBoxListVPlacement.Below

        ' define the From Combo Box
        Dim x As New Classes.Table.Columns
        x.Add(New Classes.Table.ColumnTextSimple("From", 0, cbxFrom.Width - 22))
        cbxFrom.Columns = x
        cbxFrom.TextColumnPointer = 0
        cbxFrom.ListBoxHeight = 78
        cbxFrom.ListBoxVPlacement = RENBEBEX.Classes.Controls.ComboBoxListVPlacement.Below


    End Sub

#End Region


#Region " Page Control "

    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed

    End Sub

    ''' <summary>
    ''' The combo lists must exist before the query runs, because PerformTransmissionQuery reads the
    ''' selected cbxOrders row.
    ''' </summary>
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        InitOrdersList()
        InitFromList()
        PerformNewTransmissionQuery()

    End Sub

    ''' <summary>
    ''' A changed assignment invalidates the shown rows, so the search restarts from page 0.
    ''' </summary>
    Public Sub AssignmentChanged() Implements Classes.Menu.IMenuUsesAssignment.AssignmentChanged
        PerformNewTransmissionQuery()

    End Sub

#End Region


#Region " Transmission Query "

    ''' <summary>
    ''' Starts a search from the first page. PrepareForTrans is paired with FinishedTrans, which
    ''' each branch of TransmissionQueryResponse calls.
    ''' </summary>
    Private Sub PerformNewTransmissionQuery()
        lbxBatches.DisplayHelperText("")
        pageNumber = 0
        PrepareForTrans()
        PerformTransmissionQuery()

    End Sub

    Private Sub PerformTransmissionQuery()
        Dim qTran As New Classes.Comm.Transaction("TransmissionQuery", QueryColumns.NumFields, 6)
        qTran.setParameter(2, pageNumber)
        ' The facility parameter is set only when Session.Facility_ID is non-empty.
        If Not Classes.Session.Facility_ID = "" Then qTran.setParameter(3, Classes.Session.Facility_ID)
        ' Sends the status code held in column 1 of the selected order row, e.g. "50" for All
        ' Orders.
        qTran.setParameter(4, cbxOrders.List.Item(cbxOrders.SelectedRow).Item(1))

        'Handles selecting an item from the from combo box or the all dates choice
        If showAllDates Then
            qTran.setParameter(5, 5)
        Else
            qTran.setParameter(5, cbxFrom.SelectedRow)
        End If
        qTran.setParamIn(QueryColumns.BatchData, New Classes.Comm.ParamList(50, BatchColumns.NumFields))

        qTran.run(Me, AddressOf TransmissionQueryResponse)


    End Sub

    ''' <summary>
    ''' Handles errors first: any error code other than "0" shows a message, and a session status of
    ''' "3" denies permission and returns to frmHome. Otherwise the method merges the returned rows
    ''' into lbxBatches.
    ''' </summary>
    Private Sub TransmissionQueryResponse(ByVal trans As Classes.Comm.Transaction)
        If Not trans.getErrorCode() = "0" Then
            FinishedTrans()
            If Not trans.getErrorText() = "" Then
                MsgBox("Transmission search failed - error was: " & trans.getErrorText())
            Else
                MsgBox("Transmission search failed - unknown error")
            End If
        ElseIf trans.getSessionInvalid() = "3" Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText)
            FormLock()
            FormRunner.DisplayForm(GetType(frmHome))
        Else
            Dim results As Classes.Table.List = trans.getParameter(QueryColumns.BatchData)
            ' With no rows on the first page, Next is disabled because there is nothing to open.
            ' An empty later page only drops the placeholder row.
            If results.Count <= 0 Then
                If pageNumber = 0 Then
                    lbxBatches.DisplayHelperText(strNoResults)
                    btnNext.Enabled = False
                Else
                    ' Removes the "Searching Message" placeholder left by the previous page, since
                    ' no further page follows.
                    lbxBatches.List.RemoveAt(lbxBatches.List.Count - 1)
                    lbxBatches.List = lbxBatches.List
                End If
                FinishedTrans()
            Else
                btnNext.Enabled = True
                moreFlag = trans.getBoolParameter(QueryColumns.MoreFlag, False)
                If moreFlag Then
                    ' Chooses the row whose display triggers the next page request. For example,
                    ' 50 results give 50 - 25 = 25, and 40 results give 15, which is below 25, so
                    ' 40 / 2 = 20 is used. On a later page, the existing list count still includes
                    ' the old placeholder row at this point.
                    Dim pos As Integer = results.Count - 25
                    If pos < 25 Then pos = CInt(results.Count / 2)
                    If Not IsNothing(lbxBatches.List) Then pos += lbxBatches.List.Count
                    lbxBatches.SetAdditionalRowsAvailable(pos, AddressOf TransmissionQueryRequestNewPage)
                    ' The placeholder row stays last in the list until the next page arrives and
                    ' replaces it.
                    results.Add(New Classes.Table.RowMessage("Searching Message", lbxBatches.Width - 20, strSearching))
                End If
                ' Page 0 replaces the list and selects its first row. Later pages drop the old
                ' placeholder and append the new rows, including any new placeholder.
                If pageNumber = 0 Then
                    lbxBatches.List = results
                    lbxBatches.ClickItem(0)
                    lbxBatches.Focus()
                Else
                    lbxBatches.List.RemoveAt(lbxBatches.List.Count - 1)
                    lbxBatches.AddList(results)
                End If
                FinishedTrans()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Called through SetAdditionalRowsAvailable; it keeps the current filters and fetches the
    ''' following page.
    ''' </summary>
    Private Sub TransmissionQueryRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
        pageNumber += 1
        PerformTransmissionQuery()

    End Sub

#End Region

#Region " Column Defines "

    ''' <summary>
    ''' Icon column that picks an image from each row's BatchStatus. Clicking the icon shows the
    ''' status name in a message box.
    ''' </summary>
    Private Class ColumnStatusIcon

        Inherits Classes.Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            ' Rows without a status show no image. A status outside the four known codes returns
            ' an empty file name.
            If IsNothing(row.Item(BatchColumns.BatchStatus)) Then Return Nothing
            Dim imageFile As String = ""
            Dim status As OrderStatusCodes = CType(CInt(row.Item(BatchColumns.BatchStatus)), OrderStatusCodes)
            Select Case status
                Case OrderStatusCodes.Sent
                    imageFile = "RxSent.gif"
                Case OrderStatusCodes.Sending
                    imageFile = "RxSending.gif"
                Case OrderStatusCodes.ErrorC
                    imageFile = "RxError.gif"
                Case OrderStatusCodes.Cancelled
                    imageFile = "IconUnchecked.gif"
            End Select
            Return imageFile

        End Function

        Private Sub CompleteStatus_ColumnMouseEvent(ByVal sender As Object, ByVal e As Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            ' Cancels the list box's own handling of the click, so tapping the icon only shows the
            ' status text.
            e.Cancel = True
            Dim row As Classes.Table.Row = e.List.Item(e.RowPointer)
            ' Column 1 is BatchStatus; the cases use the numeric OrderStatusCodes values.
            Dim status As Integer = row.Item(1)
            Dim statusText As String = ""
            Select Case status
                Case 20
                    statusText = "Sent"
                Case 0
                    statusText = "Sending"
                Case 10
                    statusText = "Error"
                Case 11
                    statusText = "Cancelled"
            End Select

            If statusText <> "" Then
                MsgBox(statusText, , "Transmission Status")
                e.lbxControl.Focus()
            End If

        End Sub

    End Class

#End Region


#Region " User Action "

    ''' <summary>
    ''' Builds the status filter rows: column 0 holds the display text and column 1 holds the status
    ''' code as text. It then restores the selection from oldOrderType.
    ''' </summary>
    Public Sub InitOrdersList()
        OrderList = New Classes.Table.List(2)
        
        Dim orders(5, 2) As String

        orders(0, 0) = "All Orders"
        orders(0, 1) = CInt(OrderStatusCodes.AllOrders).ToString
        orders(1, 0) = "Cancelled"
        orders(1, 1) = CInt(OrderStatusCodes.Cancelled).ToString
        orders(2, 0) = "Errors"
        orders(2, 1) = CInt(OrderStatusCodes.ErrorC).ToString
        orders(3, 0) = "Sent"
        orders(3, 1) = CInt(OrderStatusCodes.Sent).ToString
        orders(4, 0) = "Sending"
        orders(4, 1) = CInt(OrderStatusCodes.Sending).ToString

        Dim x As Integer
        Dim row As Classes.Table.Row
        For x = 0 To 4
            row = New Classes.Table.Row(BatchColumns.BatchStatus)
            row.Add(orders(x, 0))
            row.Add(orders(x, 1))
            OrderList.Add(row)
        Next
        cbxOrders.List = OrderList
        cbxOrders.SelectedRow = oldOrderType
    End Sub

    ''' <summary>
    ''' Builds the five date-range rows, whose indexes 0 to 4 are sent directly as query parameter
    ''' 5. If oldFromType is 5 or more, the combo box and its label are hidden and all dates are
    ''' searched.
    ''' </summary>
    Public Sub InitFromList()
        FromList = New Classes.Table.List(1)

        Dim dateName(5) As String
        dateName(0) = "Today"
        dateName(1) = "Yesterday"
        dateName(2) = "This Week"
        dateName(3) = "Last Week"
        dateName(4) = "This Month"

        Dim i As Integer
        Dim row As Classes.Table.Row

        For i = 0 To 4
            row = New Classes.Table.Row(1)
            row.Add(dateName(i))
            FromList.Add(row)
        Next

        Me.cbxFrom.List = FromList

        If oldFromType < 5 Then
            Me.cbxFrom.SelectedRow = (Me.oldFromType)
            Me.showAllDates = False
            Me.cbxFrom.Visible = True
            Me.lblFrom.Visible = True
        Else
            Me.cbxFrom.SelectedRow = (0)
            Me.cbxFrom.Visible = False
            Me.lblFrom.Visible = False
            Me.showAllDates = True
        End If

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PerformNewTransmissionQuery()

    End Sub

    ''' <summary>
    ''' Picking a date range clears the shown results and disables Next until Search is tapped
    ''' again.
    ''' </summary>
    Private Sub cbxFrom_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxFrom.ItemActivated
        If Me.cbxFrom.SelectedRow >= 0 Then
            If Not IsNothing(lbxBatches.List) Then
                lbxBatches.List.Clear()
                lbxBatches.List = Nothing
                Me.showAllDates = False
            End If
            lbxBatches.DisplayHelperText(strTapSearch)
            btnNext.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Picking a status clears the results the same way. The Errors filter hides the date combo box
    ''' and searches all dates; any other status shows the combo box and uses its selection.
    ''' </summary>
    Private Sub cbxOrders_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxOrders.ItemActivated
        If Me.cbxOrders.SelectedRow >= 0 Then
            If Not IsNothing(lbxBatches.List) Then
                lbxBatches.List.Clear()
                lbxBatches.List = Nothing
            End If
            lbxBatches.DisplayHelperText(strTapSearch)
            btnNext.Enabled = False
            'This checking the orders combo box for error 
            'if error then disregard the FromCombo settings
            If CInt(cbxOrders.List.Item(cbxOrders.SelectedRow).Item(1)) = OrderStatusCodes.ErrorC Then
                Me.cbxFrom.Visible = (False)
                Me.lblFrom.Visible = False
                showAllDates = True
            Else : Me.cbxFrom.Visible = True
                    Me.lblFrom.Visible = True
                    showAllDates = False
            End If
        End If
    End Sub


    Private Sub lbxBatches_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxBatches.ItemActivated
        GotoTransmissionDetails()


    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        FormRunner.DisplayForm(GetType(frmHome))
    End Sub


    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        GotoTransmissionDetails()

    End Sub

    ''' <summary>
    ''' Passes the cbxOrders row index and the date choice (5 for all dates) in the same form that
    ''' FormOpener stores as oldOrderType and oldFromType. The selected row's BatchID and ResidentID
    ''' are converted to Int64.
    ''' </summary>
    Private Sub GotoTransmissionDetails()

        FormLock()
        Dim fromType As Integer = 0
        If showAllDates Then
            fromType = 5
        Else
            fromType = cbxFrom.SelectedRow
        End If
        frmTransmissionDetails.DisplayForm(cbxOrders.SelectedRow, fromType, Convert.ToInt64(Me.lbxBatches.List.Item(Me.lbxBatches.SelectedRow).Item(BatchColumns.BatchID)), Convert.ToInt64(Me.lbxBatches.List.Item(Me.lbxBatches.SelectedRow).Item(BatchColumns.ResidentID)))

    End Sub

#End Region

End Class
