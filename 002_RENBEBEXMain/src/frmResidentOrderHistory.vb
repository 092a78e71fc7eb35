' Shows the current resident's order history as a list that is loaded from a server transaction
' one page at a time, and opens order details, drug information or DUR alerts for the selected
' row. PreDisplay, FormReveal and the rdoCurrent option all go through NewOrderHistoryQuery. It
' resets pageNumber to 0 and sends the request, and OrderHistoryQueryResponse either fills
' lbxOrders or appends to it. When the server reports more rows, the response registers a bookmark
' callback that increments pageNumber and requests the next page, so pageNumber is the state that
' the request and the response share. The nested column classes draw per-row DUR and formulary
' icons and handle clicks on them, and ValidateButtons enables buttons according to the selected
' row.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Helper
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.FormTypes


Public Class frmResidentOrderHistory
    Inherits FormExt
    Implements IFormPreDisplay, IFormReveal, IFormReusable
    Implements IMenuStandard
    Implements IToolbarHome, IToolbarChangeResident

#Region "Form Setup"

#Region "Format/Layout"
    ''' <summary>
    ''' Field positions within each order row. NumFields evaluates to 8 and sizes the order
    ''' ParamList sent with the request. btnDrugInfo_Click reads the raw indexes 0 and 1, which are
    ''' MedID and Description.
    ''' </summary>
    Private Enum OrderColumns
        MedID
        Description
        FormData
        DURIcon
        OrderID
        Base
        Status
        OrderDate
        NumFields
    End Enum
    ''' <summary>
    ''' Response parameter indexes read back from the transaction. NumFields is set explicitly to 6
    ''' and passed to the Transaction constructor.
    ''' </summary>
    Private Enum OrderHistoryResponseParams
        ErrorCode           '= 0
        ErrorText           '= 1
        SessionStatus       '= 2
        NumRows
        MoreFlag
        OrderData
        IsTestAccount
        NumFields = 6
    End Enum
#End Region

#Region "Load Form"
    ''' <summary>
    ''' Kept as a field and built with a reference to this form so that clicks in the DUR column can
    ''' call the form's GotoDUR.
    ''' </summary>
    Private ColumnDUR As ResColumnDUR
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ColumnDUR = New ResColumnDUR(GetType(frmResidentOrderHistory), Me)
        lbxOrders.Columns = New Table.Columns
        lbxOrders.Columns.Add(ColumnDUR)
        lbxOrders.Columns.Add(New ResColumnFormulary())
        lbxOrders.Columns.Add(New ColumnTextSimple("Date", 7, 35))
        lbxOrders.Columns.Add(New ColumnTextSimple("Desc", 1))
        lbxOrders.Columns(0).ColumnWidth = 15
        ' The columns are added as DUR (0), formulary (1), date (2) and description (3), so the
        ' description column takes the list width minus 99.
        lbxOrders.Columns(3).ColumnWidth = lbxOrders.Width - 99
    End Sub
#End Region

#End Region

#Region "Pre Display"
    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay

        ' A fresh query runs each time the form is about to be shown, starting again from page 0.
        NewOrderHistoryQuery()

        Select Case clsResident.Current.Resident_Status
            Case "0", "1"
            Case Else

        End Select
    End Sub
#End Region


#Region "FormReveal"

    Public Sub FormReveal() Implements FormTypes.IFormReveal.FormReveal

        FormUnlock()
        ' The flag is cleared before querying, so a single setting triggers only one re-query on
        ' the next reveal.
        If transOnReveal Then
            transOnReveal = False

            NewOrderHistoryQuery()
        End If

    End Sub

    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed
    End Sub
#End Region

#Region " Transactions "

#Region "NewOrderHistoryQuery"
    Private transOnReveal As Boolean = False
    ''' <summary>
    ''' Setting pageNumber to 0 makes the response replace the list instead of appending to it.
    ''' Later pages skip PrepareForTrans and call PerformOrderHistoryQuery directly.
    ''' </summary>
    Private Sub NewOrderHistoryQuery()
        pageNumber = 0
        PrepareForTrans()
        PerformOrderHistoryQuery()
    End Sub
    Private Sub PerformOrderHistoryQuery()
        Dim reqType As Integer
        Dim trans As New Transaction("ResidentOrderHistoryQuery", 5, OrderHistoryResponseParams.NumFields)

        ' Request parameters 2 to 4 are the resident ID, the request type and the zero-based page
        ' number.
        trans.setParameter(2, clsResident.Current.Resident_ID)
        If rdoCurrent.Checked Then reqType = 0
        trans.setParameter(3, reqType)
        trans.setParameter(4, pageNumber)
        ' Parameter 5 is an order table built with 50 and the 8 OrderColumns fields.
        trans.setParamIn(5, New ParamList(50, OrderColumns.NumFields))

        ' The reply is handled in OrderHistoryQueryResponse.
        trans.run(Me, AddressOf OrderHistoryQueryResponse)
    End Sub
    Private Sub OrderHistoryQueryResponse(ByVal trans As Transaction)
        Dim bookmark As Integer

        ' A non-zero error code is checked before the session status, so an error message wins
        ' even when the session is also invalid.
        If trans.GetErrorCode <> "0" Then

            FinishedTrans()
            If trans.GetErrorText <> "" Then
                MsgBox("Order History search failed - error was: " & trans.GetErrorText)
            Else
                MsgBox("Order History search failed - unknown error")
            End If
        ElseIf trans.GetSessionInvalid = "3" Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.GetErrorText)
            FormLock()
            frmResidentSummary.DisplayForm()
        Else
            Dim orderList As Table.List = trans.GetParameter(OrderHistoryResponseParams.OrderData)
            ' An empty first page shows the "no results" helper text. An empty later page only
            ' removes the trailing "Search in progress..." row left by the previous page and
            ' passes the list back through the List setter.
            If orderList.Count <= 0 Then
                If pageNumber = 0 Then
                    lbxOrders.DisplayHelperText(strNoResults)
                    ValidateButtons()
                Else
                    lbxOrders.List.RemoveAt(lbxOrders.List.Count - 1)
                    lbxOrders.List = lbxOrders.List
                End If
                FinishedTrans()
            Else
                moreFlag = trans.GetBoolParameter(OrderHistoryResponseParams.MoreFlag, False)
                If moreFlag Then
                    ' The bookmark is the row that triggers the next page request. For example, 50
                    ' rows give 50 - 25 = 25, which is kept. 45 rows give 20, which is below 25,
                    ' so it becomes 45 / 2 = 22.5, and assigning that to an Integer rounds to
                    ' even, giving 22.
                    bookmark = orderList.Count - 25
                    If bookmark < 25 Then bookmark = orderList.Count / 2
                    ' On later pages the bookmark is offset by the rows already shown, and this
                    ' count still includes the old placeholder row. For example, a first page of
                    ' 50 rows plus the placeholder displays 51 rows, so a second page of 50 rows
                    ' gives a bookmark of 25 + 51 = 76.
                    If pageNumber > 0 AndAlso Not IsNothing(lbxOrders.List) Then
                        bookmark += lbxOrders.List.Count
                    End If
                    lbxOrders.SetAdditionalRowsAvailable(bookmark, AddressOf OrderHistoryQueryRequestNewPage)
                    ' A placeholder row goes at the end of this page. It is removed when the next
                    ' page arrives or turns out to be empty.
                    orderList.Add(New Table.RowMessage("Searching Message", lbxOrders.Width - 20, strSearching))
                End If
                ' Page 0 replaces the list and selects and focuses the first row. Later pages drop
                ' the previous placeholder before appending the new rows.
                If pageNumber = 0 Then
                    lbxOrders.List = orderList
                    lbxOrders.ClickItem(0)
                    lbxOrders.Focus()
                Else
                    lbxOrders.List.RemoveAt(lbxOrders.List.Count - 1)
                    lbxOrders.AddList(orderList)
                End If
                ValidateButtons()
                FinishedTrans()
            End If
        End If
    End Sub
    Private pageNumber As Integer
    Private moreFlag As Boolean
    ''' <summary>
    ''' Called back by lbxOrders through SetAdditionalRowsAvailable. It moves to the next page
    ''' without resetting the list.
    ''' </summary>
    Private Sub OrderHistoryQueryRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)
        pageNumber += 1
        PerformOrderHistoryQuery()
    End Sub

#End Region

#End Region

#Region "Order Info"
    Private strNoResults As String = "No results found."
    Private strSearching As String = "Search in progress..."

    ''' <summary>
    ''' Formulary icon column. FormData holds two values joined by "_": the first is an integer
    ''' status (-1 if it is not numeric), and the second is a boolean that is inverted before it is
    ''' passed on. Rows whose MedID is 0 or not numeric get no icon.
    ''' </summary>
    Public Class ResColumnFormulary
        Inherits ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String

            If ConvInt(row(OrderColumns.MedID), 0) = 0 Then
                Return Nothing
            End If
            Dim data As String = row(OrderColumns.FormData)
            If IsNothing(data) Then
                Return Nothing
            End If

            Dim fStatus As Integer = ConvInt(Split(data, "_").GetValue(0).ToString(), -1)
            Dim fQuery As Boolean = Not ConvBool(Split(data, "_").GetValue(1).ToString(), False)
            Return Order.GetFormIcon(fStatus, fQuery)

        End Function
        ''' <summary>
        ''' A click on a row with a medication shows the formulary text, marks the event as
        ''' cancelled and returns focus to the list.
        ''' </summary>
        Private Sub Form_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent

            Dim row As Table.Row = e.List.Item(e.RowPointer)

            If ConvInt(row(OrderColumns.MedID), 0) = 0 Then
                Exit Sub
            End If

            Dim displayText As String = Order.GetFormText(row(OrderColumns.FormData))
            MsgBox(displayText, MsgBoxStyle.OkOnly, "Formulary Status")
            e.Cancel = True
            e.lbxControl.Focus()

        End Sub
    End Class


    ''' <summary>
    ''' DUR icon column. Its image name is built from the row's DURIcon value, so 3 becomes
    ''' "IconDur3.gif".
    ''' </summary>
    Public Class ResColumnDUR
        Inherits ColumnImageRowBased
        Public FormBack As System.Type
        Public frm As frmResidentOrderHistory
        Public Sub New(ByVal FormBack As System.Type, ByVal frm As frmResidentOrderHistory)
            Me.FormBack = FormBack
            Me.frm = frm
        End Sub
        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String
            If IsNothing(row(OrderColumns.DURIcon)) Then Return Nothing
            Return "IconDur" & row(OrderColumns.DURIcon).ToString & ".gif"
        End Function
        ''' <summary>
        ''' DUR values below 9 open the DUR alert form through the owning form. Values of 9 and
        ''' above only show the DUR text in a message box.
        ''' </summary>
        Private Sub DUR_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent

            Dim row As Table.Row = e.List.Item(e.RowPointer)

            If ConvInt(row(OrderColumns.MedID), 0) = 0 Then
                Exit Sub
            End If

            e.Cancel = True
            Dim durType As Integer = row(OrderColumns.DURIcon)
            If durType < 9 Then 'call to load dur info
                frm.GotoDUR(row)
            Else
                Dim displayText As String = Order.GetDURText(durType, False)
                MsgBox(displayText, MsgBoxStyle.OkOnly, "DUR Alert")
                e.lbxControl.Focus()
            End If
        End Sub
    End Class

    Private Sub btnDrugInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrugInfo.Click
        FormLock()
        frmDrugInfo.DisplayDrugInfo(CInt(lbxOrders.List(lbxOrders.SelectedRow)(0)), CStr(lbxOrders.List(lbxOrders.SelectedRow)(1)))
    End Sub
#End Region

#Region "DUR Info"
    Private Sub btnDUR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDUR.Click
        GotoDUR(lbxOrders.List.Item(lbxOrders.SelectedRow))
    End Sub
    ''' <summary>
    ''' Locks this form and passes the order ID as Int64 together with this form's type name to the
    ''' DUR alert form.
    ''' </summary>
    Private Sub GotoDUR(ByVal sRow As Table.Row)
        FormLock()
        frmDURAlert.DisplayForm(Convert.ToInt64(sRow(OrderColumns.OrderID)), Me.GetType.Name)
    End Sub
#End Region

#Region "Toolbar"
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        frmResidentSummary.DisplayForm()
    End Sub
#End Region

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        GotoOrderInfo()

    End Sub

    Private Sub lbxOrders_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxOrders.ItemActivated
        GotoOrderInfo()
    End Sub

    Private Sub GotoOrderInfo()
        FormLock()
        ' Opens order details with the selected row's OrderID and the current resident ID, both as
        ' Int64, plus 0 and this form's type name.
        frmOrderInfo.DisplayForm(Convert.ToInt64(lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.OrderID)), Convert.ToInt64(clsResident.Current.Resident_ID), 0, Me.GetType.Name)
    End Sub
    Private Sub lbxOrders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxOrders.SelectedIndexChanged
        ValidateButtons()
    End Sub

    ''' <summary>
    ''' Next is enabled whenever a row is selected. Drug info requires a non-empty MedID, and DUR
    ''' additionally requires a DURIcon from 1 to 8. Of the remaining flags, only the three buttons
    ''' set at the end are applied.
    ''' </summary>
    Private Sub ValidateButtons()

        Dim validateDrugInfo As Boolean = False
        Dim validateDUR As Boolean = False
        Dim validatePreviewOrder As Boolean = False
        Dim validateModifyOrder As Boolean = False
        Dim validateScheduleOrder As Boolean = True

        Dim validateInfo As Boolean = False
        If lbxOrders.SelectedRow >= 0 Then

            validateInfo = True

            If lbxOrders.List.Item(lbxOrders.SelectedRow)(OrderColumns.MedID) <> "" Then
                validateDrugInfo = True
                If CInt(lbxOrders.List.Item(lbxOrders.SelectedRow)(OrderColumns.DURIcon)) > 0 And CInt(lbxOrders.List.Item(lbxOrders.SelectedRow)(OrderColumns.DURIcon)) < 9 Then
                    validateDUR = True
                End If
            End If

            If Not (CInt(lbxOrders.List.Item(lbxOrders.SelectedRow)(OrderColumns.Base)) = 3) And _
                (CInt(lbxOrders.List.Item(lbxOrders.SelectedRow)(OrderColumns.Status)) = 2 Or _
                CInt(lbxOrders.List.Item(lbxOrders.SelectedRow)(OrderColumns.Status)) = 7) Then
                validateModifyOrder = True
            End If

            If CInt(lbxOrders.List.Item(lbxOrders.SelectedRow)(OrderColumns.Base)) < 3 And _
                (CInt(lbxOrders.List.Item(lbxOrders.SelectedRow)(OrderColumns.Status)) = 2 Or _
                CInt(lbxOrders.List.Item(lbxOrders.SelectedRow)(OrderColumns.Status)) = 7) Then
                validatePreviewOrder = True
            End If
        End If

        btnDrugInfo.Enabled = validateDrugInfo
        btnDUR.Enabled = validateDUR
        btnNext.Enabled = validateInfo
    End Sub

    Private Sub rdoCurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCurrent.CheckedChanged
        ' A new query runs only once loading has finished and only when rdoCurrent becomes
        ' checked, so unchecking it does not query.
        If Not Loading AndAlso rdoCurrent.Checked Then
            NewOrderHistoryQuery()
        End If
    End Sub

End Class
