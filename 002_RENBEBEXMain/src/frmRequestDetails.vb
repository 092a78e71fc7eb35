Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar

''' <summary>
''' The pending orders of one resident for a view of Order Review (frmRequestList), sent by
''' OrderRequestDetailsQuery: p2 view code, p3 Resident_ID, p4 PhysicianID (only if above 0),
''' p5 1 for "My Orders". The reply holds the resident bar (p3) and the orders (p4).
''' </summary>
Partial Class frmRequestDetails
    Inherits FormExt
    Implements IFormReusable, IFormPreDisplay, IMenuStandard, IToolbarHome

    ''' <summary>
    ''' Cell positions within one order row of the reply. NumFields (4) is passed as the row width
    ''' to ParamList. ClinicalOrder_ID and PhysicianName are carried in the row, but no list column
    ''' displays them: the first is read by SelectedOrderID and the second fills lblPhysicianValue.
    ''' </summary>
    Private Enum OrderColumns
        ClinicalOrder_ID = 0
        OrderDate
        Description
        PhysicianName
        NumFields
    End Enum

    ''' <summary>
    ''' Slot positions in the OrderRequestDetailsQuery reply. ResidentBar (3) and Orders (4) are
    ''' filled through setParamIn, and NumFields (5) sizes the transaction's reply.
    ''' </summary>
    Private Enum QueryColumns
        ErrCode = 0
        ErrText
        SessionStatus
        ResidentBar
        Orders
        NumFields
    End Enum

    ''' <summary>
    ''' Shown as helper text in place of rows when the reply holds zero orders.
    ''' </summary>
    Private strNoResults As String = "No results found."

    ''' <summary>
    ''' These query inputs are written only by FormOpener.OnFormDisplay, before PreDisplay runs.
    ''' They stay on the reused form instance, so Back, New and a later redisplay keep using the
    ''' same view, resident, physician and "My Orders" values.
    ''' </summary>
    Private viewType As Integer
    Private residentID As Long
    Private orderLibraryID As Long
    Private physicianID As Long
    Private showOnlyMy As Integer
    ''' <summary>
    ''' Set by RedisplayForm without True, so a return from an order screen keeps the list.
    ''' </summary>
    Private bSuppressQuery As Boolean

    ''' <summary>
    ''' Only Date and Description become visible columns. The description column gets the list width
    ''' less 55, for example 185 of a 240-wide list.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        lbxOrders.Columns = New Columns
        lbxOrders.Columns.Add(New ColumnTextSimple("Date", OrderColumns.OrderDate, 35))
        lbxOrders.Columns.Add(New ColumnTextSimple("Description", OrderColumns.Description, lbxOrders.Width - 55))
    End Sub

    ''' <summary>
    ''' orderLibraryID is the resident's order library (-1 when not known); order select starts its
    ''' library search there.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal viewType As Integer, ByVal residentID As Long, ByVal orderLibraryID As Long, ByVal physicianID As Long, ByVal showOnlyMy As Integer)
        ' Creating the FormOpener is the whole call, because its constructor shows the form.
        ' bSuppressQuery False makes PreDisplay run the query with the values given here.
        Dim f As New FormOpener(viewType, residentID, orderLibraryID, physicianID, showOnlyMy, False)
    End Sub

    ''' <summary>
    ''' Shows the form as it was left; True queries again because an order has changed.
    ''' </summary>
    Public Shared Sub RedisplayForm(Optional ByVal bRefresh As Boolean = False)
        ' The zeros are never copied, because bKeepValues True leaves the form's current inputs in
        ' place. bSuppressQuery is Not bRefresh: RedisplayForm() shows the old list untouched,
        ' while RedisplayForm(True) queries again with the kept values.
        Dim f As New FormOpener(0, 0, 0, 0, 0, Not bRefresh, True)
    End Sub

    Public Sub FormRedisplayed() Implements IFormReusable.FormRedisplayed
    End Sub

    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        ' A suppressed display returns before anything is cleared, so the list, selection, buttons
        ' and physician label stay exactly as they were left.
        If bSuppressQuery Then Exit Sub
        lbxOrders.DisplayHelperText("")
        ' Both buttons stay disabled until a row of the new reply is selected, so SelectedOrderID
        ' cannot read a stale row while the query is running.
        btnDetails.Enabled = False
        btnNext.Enabled = False
        lblPhysicianValue.Text = ""
        PrepareForTrans()
        Dim trans As New Transaction("OrderRequestDetailsQuery", 6, QueryColumns.NumFields)
        trans.setParameter(2, viewType)
        trans.setParameter(3, residentID)
        ' A physician ID of 0 or below leaves parameter 4 unset rather than sending it.
        If physicianID > 0 Then trans.setParameter(4, physicianID)
        trans.setParameter(5, showOnlyMy)
        trans.setParamIn(QueryColumns.ResidentBar, New ParamList(1, clsResident.ResidentBarColumns.NumFields))
        trans.setParamIn(QueryColumns.Orders, New ParamList(50, OrderColumns.NumFields))
        ' The transaction runs with a callback. The form shows its reply only when
        ' RequestDetailsQueryResponse is called, which begins by pairing FinishedTrans with the
        ' PrepareForTrans above.
        trans.run(Me, AddressOf RequestDetailsQueryResponse)
    End Sub

    Private Sub RequestDetailsQueryResponse(ByVal trans As Transaction)
        FinishedTrans()
        ' A non-"0" error code only shows a message, and the list stays empty with the buttons
        ' disabled. The session check is reached only when the error code is "0".
        If trans.getErrorCode <> "0" Then
            If trans.getErrorText <> "" Then
                MsgBox("Request details failed - error was: " + trans.getErrorText)
            Else
                MsgBox("Request details failed - unknown error")
            End If
        ElseIf trans.getSessionInvalid = "3" Then
            ' Session status "3" locks the form and sends the user to the home screen instead of
            ' showing the orders.
            MainHelper.PermissionDenied(trans.getErrorText)
            FormLock()
            FormRunner.DisplayForm(GetType(frmHome))
        Else
            clsResident.SetCurrent(DirectCast(trans.getParameter(QueryColumns.ResidentBar), List))
            ' A known library (above 0) overrides the one from the reply's resident bar.
            ' DisplayForm's -1 keeps the reply's value.
            If orderLibraryID > 0 Then clsResident.Current.OrderLibrary_ID = orderLibraryID.ToString
            ResidentBar.Invalidate()

            Dim myList As List = DirectCast(trans.getParameter(QueryColumns.Orders), List)
            ' With no rows, the list is cleared and shows strNoResults. Otherwise row 0 is clicked
            ' and the list focused; the buttons come on through SelectedIndexChanged.
            If myList.Count <= 0 Then
                lbxOrders.List = Nothing
                lbxOrders.DisplayHelperText(strNoResults)
            Else
                lbxOrders.List = myList
                lbxOrders.ClickItem(0)
                lbxOrders.Focus()
            End If
        End If
    End Sub

    Private Function SelectedOrderID() As Long
        ' Callers run only while btnDetails or btnNext is enabled, that is while SelectedRow is 0
        ' or above. Column 0 of that row is converted to Int64.
        Return Convert.ToInt64(lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.ClinicalOrder_ID))
    End Function

    Private Sub lbxOrders_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxOrders.SelectedIndexChanged
        ' A SelectedRow of -1 disables both buttons. The physician label is not cleared then and
        ' keeps the last selected row's name.
        Dim bSelected As Boolean = lbxOrders.SelectedRow >= 0
        btnDetails.Enabled = bSelected
        btnNext.Enabled = bSelected
        If bSelected Then lblPhysicianValue.Text = lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.PhysicianName)
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        ' FormLock comes before each move to another screen. The list is reopened with this form's
        ' view code.
        frmRequestList.DisplayForm(viewType)
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        FormLock()
        ' The "Details" source and the current query inputs are passed on so the new-request
        ' screen can come back to this view of this resident.
        frmRequestNew.DisplayForm("Details", viewType, residentID, physicianID, showOnlyMy)
    End Sub

    Private Sub btnDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        FormLock()
        ' This form's type name is passed along with the selected order and the resident.
        frmOrderInfo.DisplayForm(SelectedOrderID(), residentID, 0, Me.GetType.Name)
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        FormLock()
        ' The selected order goes to order select together with this form instance and the name
        ' "CompleteOrderRequest".
        frmOrderSelect.DisplayForm(New Order(SelectedOrderID()), Me, "CompleteOrderRequest")
    End Sub

    Private Sub lbxOrders_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxOrders.ItemActivated
        ' Activating a row acts as Next, but only while a row is selected.
        If btnNext.Enabled Then btnNext_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Holds the display arguments until FormRunner has the form instance, then copies them into it
    ''' in OnFormDisplay. The runner is looked up by the form's type, so every open goes through the
    ''' same reusable form.
    ''' </summary>
    Private Class FormOpener
        Private viewType As Integer
        Private residentID As Long
        Private orderLibraryID As Long
        Private physicianID As Long
        Private showOnlyMy As Integer
        Private bSuppressQuery As Boolean
        Private bKeepValues As Boolean

        Public Sub New(ByVal viewType As Integer, ByVal residentID As Long, ByVal orderLibraryID As Long, ByVal physicianID As Long, ByVal showOnlyMy As Integer, ByVal bSuppressQuery As Boolean, Optional ByVal bKeepValues As Boolean = False)
            Me.viewType = viewType
            Me.residentID = residentID
            Me.orderLibraryID = orderLibraryID
            Me.physicianID = physicianID
            Me.showOnlyMy = showOnlyMy
            Me.bSuppressQuery = bSuppressQuery
            Me.bKeepValues = bKeepValues

            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmRequestDetails))
            runner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            runner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim form As frmRequestDetails = CType(formRunner.GetForm, frmRequestDetails)
            ' On a redisplay (bKeepValues True) only bSuppressQuery changes. bSuppressQuery is
            ' written on every display, so each call decides again whether PreDisplay queries.
            If Not bKeepValues Then
                form.viewType = viewType
                form.residentID = residentID
                form.orderLibraryID = orderLibraryID
                form.physicianID = physicianID
                form.showOnlyMy = showOnlyMy
            End If
            form.bSuppressQuery = bSuppressQuery
        End Sub
    End Class
End Class
