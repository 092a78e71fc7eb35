' Shows one transmission batch: its destination, date, time and status, the resident, and the
' orders it contains. The batch can be resent or cancelled from here. DisplayForm hands the batch
' and resident IDs to the form through a FormOpener before the form appears. PreDisplay and
' FormReveal run the TransmissionDetails query, and its response callback fills the labels and the
' order list. Resend and cancel each run their own transaction, and on completion both return to
' frmTransmissionList with the orderType and fromType this form was given.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Globals
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar

Partial Public Class frmTransmissionDetails
    Implements IFormReusable, IMenuStandard, IToolbarHome, IFormReveal, IFormPreDisplay

    ''' <summary>
    ''' Slot positions in the transaction result: ErrCode is 0 and OrderData is 5, so NumFields is
    ''' 6.
    ''' </summary>
    Private Enum QueryColumns
        ErrCode
        ErrText
        SessionStatus
        BatchData
        ResidentData
        OrderData
        NumFields
    End Enum

    ''' <summary>
    ''' Column positions within the single batch row. Only BatchStatus is converted to a number.
    ''' </summary>
    Private Enum BatchColumns
        VendorName
        BatchDateTime
        BatchStatus
        BatchStatusDesc
        NumFields
    End Enum

    ''' <summary>
    ''' Column positions within each order row. ViewOrder reads only ClinicalOrderID.
    ''' </summary>
    Private Enum OrderColumns
        TransmissionOrderID
        ClinicalOrderID
        OrderDesc
        OrderBase
        OrderBaseDesc
        IncludeInCurrent
        NumFields
    End Enum

#Region "Form Reusable Code"
    ''' <summary>
    ''' Set by FormOpener before display. They are read by the transactions and by
    ''' GotoTransmissionList.
    ''' </summary>
    Private orderType As Integer
    Private fromType As Integer
    Private residentID As Long
    Private batchID As Long
    Private batchStatus As Integer
    Private updateType As Integer

    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    Private bSuppressPageLoad As Boolean

    ''' <summary>
    ''' Carries the open parameters across the asynchronous form display. The FormRunner calls
    ''' OnFormDisplay, which copies them onto the form instance.
    ''' </summary>
    Private Class FormOpener
        Private batchID As Long
        Private orderType As Integer
        Private fromType As Integer
        Private residentID As Long
        Private bSuppressPageLoad As Boolean

        Public Sub New(ByVal orderType As Integer, ByVal fromType As Integer, ByVal batchID As Long, ByVal residentID As Long, Optional ByVal bSuppressPageLoad As Boolean = False)
            Me.batchID = batchID
            Me.orderType = orderType
            Me.fromType = fromType
            Me.residentID = residentID
            Me.bSuppressPageLoad = bSuppressPageLoad

            Dim f As FormRunner = FormRunner.GetFormRunner(GetType(frmTransmissionDetails))
            f.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            f.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim form As frmTransmissionDetails = formRunner.GetForm()
            ' When suppressed, the form's existing fields are left untouched, so a redisplayed
            ' form keeps the batch it showed before.
            If Not bSuppressPageLoad Then
                form.batchID = batchID
                form.orderType = orderType
                form.fromType = fromType
                form.residentID = residentID
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The opener is created only for its constructor's side effect of displaying the form. Nothing
    ''' else holds on to it.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal orderType As Integer, ByVal fromType As Integer, ByVal batchID As Long, ByVal residentID As Long)
        ' Start FormOpener
        Dim opener As New FormOpener(orderType, fromType, batchID, residentID)
    End Sub

    ''' <summary>
    ''' The Nothing arguments become zeros. They are never copied because bSuppressPageLoad is True.
    ''' </summary>
    Public Shared Sub RedisplayForm()
        ' Start FormOpener privately
        Dim opener As New FormOpener(Nothing, Nothing, Nothing, Nothing, True)
    End Sub

    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed
        'Do nothing because this does not need preserved
    End Sub

    ''' <summary>
    ''' Runs the query before the form is shown, so it appears with the current batch data.
    ''' </summary>
    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        PerformTransmissionDetails()
    End Sub
#End Region

    'Overrides sub New
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        lbxOrders.Columns = New Columns
        ' Add first column
        lbxOrders.Columns.Add(New ColumnTextSimple("BaseDesc", 4, 65))
        ' Add second column
        lbxOrders.Columns.Add(New ColumnTextSimple("Desc", 2))
        ' Size second column to fill remaining space.
        lbxOrders.Columns(1).ColumnWidth = lbxOrders.Width - 91
    End Sub

#Region "Received PerformTransmissionDetails"
    ''' <summary>
    ''' Sends 4 parameters and expects 6 result slots. Parameters 2 and 3 carry the batch and
    ''' resident IDs. The ParamLists size the table slots: the batch slot holds 1 row of 4 columns,
    ''' the resident slot 1 row of 4, and the order slot 20 rows of 6.
    ''' </summary>
    Private Sub PerformTransmissionDetails()
        PrepareForTrans()
        Dim trans As Transaction = New Transaction("TransmissionDetails", _
            4, _
            QueryColumns.NumFields _
        )
        trans.setParameter(2, batchID)
        trans.setParameter(3, residentID)
        trans.setParamIn(QueryColumns.BatchData, _
            New ParamList(1, BatchColumns.NumFields))
        trans.setParamIn(QueryColumns.ResidentData, _
            New ParamList(1, 4))
        trans.setParamIn(QueryColumns.OrderData, _
            New ParamList(20, OrderColumns.NumFields))

        trans.run(Me, New Classes.Comm.TransactionEvent(AddressOf TransmissionDetailsResponse))
    End Sub

    Private Sub TransmissionDetailsResponse(ByVal trans As Classes.Comm.Transaction)
        ' FinishedTrans is called on both the error path and the success path, so the form never
        ' stays in its busy state.
        If trans.getErrorCode <> "0" Then
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Transmission details search failed - error was: " + trans.getErrorText, MsgBoxStyle.OkOnly)
            Else
                MsgBox("Transmission details search failed - unknown error", MsgBoxStyle.OkOnly)
            End If
            Exit Sub
        End If

        ' Sets the current resident from the result and redraws the resident bar to show it.
        clsResident.SetCurrent(trans.getParameter(QueryColumns.ResidentData))
        ResidentBar.Refresh()

        Dim batchData As Table.List = trans.getParameter(QueryColumns.BatchData)
        lblDestinationValue.Text = batchData(0)(BatchColumns.VendorName)
        ' An empty date/time clears both labels instead of being parsed. A value holding 14:05 is
        ' shown as "2:05 PM".
        If batchData(0)(BatchColumns.BatchDateTime) <> "" Then
            lblDateValue.Text = Date.Parse(batchData(0)(BatchColumns.BatchDateTime)).ToString("MM/dd/yyyy")
            lblTimeValue.Text = Date.Parse(batchData(0)(BatchColumns.BatchDateTime)).ToString("h:mm tt")
        Else
            lblDateValue.Text = ""
            lblTimeValue.Text = ""
        End If
        lblStatusValue.Text = batchData(0)(BatchColumns.BatchStatusDesc)
        batchStatus = CInt(batchData(0)(BatchColumns.BatchStatus))
        ' Resend and cancel are offered only when the batch status equals 10. For any other status
        ' both buttons are disabled.
        If batchStatus = 10 Then
            btnResendAll.Enabled = True
            btnCancel.Enabled = True
        Else
            btnResendAll.Enabled = False
            btnCancel.Enabled = False
        End If
        Dim orderData As Table.List = trans.getParameter(QueryColumns.OrderData)
        ' With no orders, View is disabled, so ViewOrder is never reached without a row. Otherwise
        ' the first row is selected and gets focus.
        If orderData.Count <= 0 Then
            lbxOrders.DisplayHelperText(strNoResults)
            btnView.Enabled = False
        Else
            lbxOrders.List = orderData
            lbxOrders.ClickItem(0)
            lbxOrders.Focus()
            btnView.Enabled = True
        End If

        FinishedTrans()
    End Sub
#End Region

    Private Sub lbxOrders_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxOrders.SelectedIndexChanged
        If lbxOrders.SelectedRow < 0 Then Exit Sub

        Dim row As Classes.Table.Row = lbxOrders.List(lbxOrders.SelectedRow)
    End Sub

    Private Sub lbxOrders_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxOrders.ItemActivated
        ViewOrder()
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        GotoTransmissionList()
    End Sub

    Private Sub GotoTransmissionList()
        frmTransmissionList.DisplayForm(orderType, fromType)
        Exit Sub
    End Sub

    Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        ViewOrder()
    End Sub

    ''' <summary>
    ''' Opens the order using the clinical order ID of the selected row. It relies on a row being
    ''' selected, which the response guarantees whenever orders exist.
    ''' </summary>
    Private Sub ViewOrder()
        frmOrderInfo.DisplayForm( _
            Convert.ToInt64(lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.ClinicalOrderID)), _
            residentID, _
            0, _
            Me.GetType().Name _
        )
    End Sub

    Private Sub btnResendAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResendAll.Click
        PerformResendAll()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        PerformCancel()
    End Sub

    ''' <summary>
    ''' Called when the form is revealed again. It unlocks the form and reloads the data so the
    ''' status and buttons are current.
    ''' </summary>
    Public Sub FormReveal() Implements FormTypes.IFormReveal.FormReveal
        FormUnlock()
        PerformTransmissionDetails()
    End Sub

#Region "Received PerformResendAll"
    Private Sub PerformResendAll()
        PrepareForTrans()
        ' NumFields - 3 gives 3 for both counts. The only value set is the batch ID in parameter
        ' 2.
        Dim trans As Transaction = New Transaction("TransmissionResend", _
            QueryColumns.NumFields - 3, _
            QueryColumns.NumFields - 3 _
        )
        trans.setParameter(2, batchID)
        trans.run(Me, New Classes.Comm.TransactionEvent(AddressOf TransmissionResendResponse))
    End Sub

    Private Sub TransmissionResendResponse(ByVal trans As Classes.Comm.Transaction)
        ' Unlike the details response, FinishedTrans runs first, so every outcome below starts
        ' with the form released.
        FinishedTrans()
        If trans.getErrorCode <> "0" Then
            If trans.getErrorText <> "" Then
                MsgBox("Transmission resend failed - error was: " + trans.getErrorText, MsgBoxStyle.OkOnly)
            Else
                MsgBox("Transmission resend failed - unknown error", MsgBoxStyle.OkOnly)
            End If
            Exit Sub
        End If

        ' A session status of "3" shows the permission-denied message, but control still falls
        ' through to the transmission list.
        If trans.getSessionInvalid() = "3" Then
            MainHelper.PermissionDenied(trans.getErrorText())
        End If

        GotoTransmissionList()
    End Sub
#End Region

#Region "Received PerformCancel"
    Private Sub PerformCancel()
        PrepareForTrans()
        ' Uses the same 3-slot layout as the resend transaction and sends only the batch ID.
        Dim trans As Transaction = New Transaction("TransmissionCancel", _
            QueryColumns.NumFields - 3, _
            QueryColumns.NumFields - 3 _
        )
        trans.setParameter(2, batchID)
        trans.run(Me, New Classes.Comm.TransactionEvent(AddressOf TransmissionCancelResponse))
    End Sub

    Private Sub TransmissionCancelResponse(ByVal trans As Classes.Comm.Transaction)
        FinishedTrans()
        If trans.getErrorCode <> "0" Then
            If trans.getErrorText <> "" Then
                MsgBox("Transmission cancel failed - error was: " + trans.getErrorText, MsgBoxStyle.OkOnly)
            Else
                MsgBox("Transmission cancel failed - unknown error", MsgBoxStyle.OkOnly)
            End If
            Exit Sub
        End If

        ' The cancellation confirmation appears only when permission was not denied. Either way,
        ' the form then returns to the list.
        If trans.getSessionInvalid() = "3" Then
            MainHelper.PermissionDenied(trans.getErrorText())
        Else
            MsgBox("You have canceled the transmission of the batch.  The orders remain active.   Please make sure the Vendor has received the orders.", MsgBoxStyle.OkOnly, "Transmission Canceled")
        End If
        GotoTransmissionList()
    End Sub

#End Region

End Class
