' Shows a resident's orders for one unit and lets the user flip each order's transcribed flag,
' either one at a time or for all orders at once. FormOpener gets a reusable form through
' FormRunner and, unless suppressed, copies the unit, order type, from type and resident onto it.
' PreDisplay then sets the button captions and sends the TranscribedDetails transaction, whose
' response fills the resident bar and the order grid. The transcribe button, the grid's image
' column and Transcribe All all go through PerformUpdate, which sends TranscribedUpdate. The
' shared updateAll flag tells the response handler whether to reload the list screen or patch the
' selected row.
Option Strict On
Option Explicit On

Imports RENBEBEX.Classes

Partial Public Class frmTranscribedDetails
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.FormTypes.IFormReusable
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome

#Region "Member Variables"

    ''' <summary>
    ''' These query values are set only by FormOpener.OnFormDisplay; after RedisplayForm they keep
    ''' the values from the previous display.
    ''' </summary>
    Private unitID As Long
    Private orderType As Integer
    Private fromType As Integer
    Private residentID As Long
    ''' <summary>
    ''' A value of 1 asks the server to mark an order transcribed and 0 asks it to clear the mark.
    ''' </summary>
    Private updateType As Integer
    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."

    ''' <summary>
    ''' True when the last request covered all orders; TranscribedUpdateResponse reads it to decide
    ''' between returning to the list and patching the selected row.
    ''' </summary>
    Private updateAll As Boolean = False

    Private bSuppressPageLoad As Boolean

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Column 0 holds the description text and column 1 the check image; the width set below
        ' leaves 41 units of the grid for the image.
        lbxOrders.Columns = New RENBEBEX.Classes.Table.Columns
        lbxOrders.Columns.Add(New Classes.Table.ColumnTextSimple("Desc", 5))
        lbxOrders.Columns.Add(New ColumnTranscribed)

        'Code should go after InitializeComponent call
        lbxOrders.Columns(0).ColumnWidth = lbxOrders.Width - 41
    End Sub

#End Region

#Region "Member Functions"

    ''' <summary>
    ''' Building a FormOpener displays the form; the object itself is not kept.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal unitID As Long, ByVal orderType As Integer, ByVal fromType As Integer, ByVal residentID As Long)
        Dim opener As New FormOpener(unitID, orderType, fromType, residentID)
    End Sub

    Public Shared Sub RedisplayForm()
        ' The zeros never reach the form, because the final True skips the copy in OnFormDisplay,
        ' so the form keeps its earlier unit, order type, from type and resident.
        Dim opener As New FormOpener(0, 0, 0, 0, True)
    End Sub

#End Region

#Region "IFormReusable Interface"

    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

#End Region

#Region "IFormPreDisplay Interface"

#Region "IFormPreDisplay Enums"

    ''' <summary>
    ''' Slot indexes into the transaction: ResidentData (3) and OrderData (4) are read back as
    ''' Table.Lists, and NumFields (5) is passed as the field count.
    ''' </summary>
    Private Enum QueryColumns
        ErrCode
        ErrText
        SessionStatus
        ResidentData
        OrderData
        NumFields
    End Enum

    ''' <summary>
    ''' Column indexes within each order row; NumFields (11) is given as the order list's field
    ''' count.
    ''' </summary>
    Private Enum OrderColumns
        ID
        Status
        StatusDesc
        Transcribed
        TranscribedDesc
        DrugDesc
        DateTime
        BaseStatus
        BaseStatusDesc
        SIG
        SchedDesc
        HoldDates
        NumFields
    End Enum

#End Region

    ''' <summary>
    ''' These captions follow orderType; selecting a row later resets btnTranscribe from that row's
    ''' own flag.
    ''' </summary>
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        If orderType = 1 Then
            btnTranscribe.Text = "Remove"
            btnTranscribeAll.Text = "Remove All"
        Else
            btnTranscribe.Text = "Transcribe"
            btnTranscribeAll.Text = "Transcribe All"
        End If

        PerformTranscribedDetails()
    End Sub

    Private Sub PerformTranscribedDetails()
        ' Both branches of TranscribedDetailsResponse call FinishedTrans, which pairs with this
        ' call.
        PrepareForTrans()

        Dim trans As New Comm.Transaction("TranscribedDetails", QueryColumns.NumFields, 5)
        trans.setParameter(2, unitID)
        trans.setParameter(3, residentID)
        trans.setParameter(4, orderType)
        trans.setParameter(5, fromType)
        trans.setParamIn(QueryColumns.ResidentData, New Comm.ParamList(1, 4))
        trans.setParamIn(QueryColumns.OrderData, New Comm.ParamList(50, OrderColumns.NumFields))
        ' TranscribedDetailsResponse is called with this transaction when the reply arrives.
        trans.run(Me, AddressOf TranscribedDetailsResponse)
    End Sub

    Private Sub TranscribedDetailsResponse(ByVal trans As Comm.Transaction)
        ' The error code is compared as text, and any value other than "0" counts as failure; if
        ' the error text is empty, a generic message is shown instead.
        If trans.getErrorCode <> "0" Then
            ' error searching
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Transcribed details search failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Transcribed details search failed - unknown error")
            End If
        Else
            clsResident.SetCurrent(CType(trans.getParameter(QueryColumns.ResidentData), Table.List))
            ResidentBar.Refresh()

            Dim datOrders As Table.List = CType(trans.getParameter(QueryColumns.OrderData), Table.List)
            ' With no rows, all three action buttons are disabled, because each of them indexes
            ' the selected row.
            If datOrders.Count <= 0 Then
                lbxOrders.DisplayHelperText(strNoResults)
                btnTranscribe.Enabled = False
                btnTranscribeAll.Enabled = False
                btnView.Enabled = False
            Else
                ' load up the grid
                lbxOrders.List = datOrders
                ' Selecting row 0 gives the detail labels and the action buttons a current order
                ' to work on.
                lbxOrders.ClickItem(0)
                lbxOrders.Focus()
                btnTranscribe.Enabled = True
                btnTranscribeAll.Enabled = True
                btnView.Enabled = True
            End If
            FinishedTrans()
        End If
    End Sub


    Private Sub lbxOrders_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxOrders.SelectedIndexChanged
        ' A negative SelectedRow means nothing is selected, so the labels and caption are left
        ' unchanged.
        If lbxOrders.SelectedRow < 0 Then Return

        Dim oRow As Table.Row = lbxOrders.List(lbxOrders.SelectedRow)
        BuildDetails(oRow)

        ' Transcribed is held as text; any value other than "False" shows Remove.
        If (CType(oRow(OrderColumns.Transcribed), String) = "False") Then
            btnTranscribe.Text = "Transcribe"
        Else
            btnTranscribe.Text = "Remove"
        End If
    End Sub

    Private Sub BuildDetails(ByVal oRow As Table.Row)
        If CType(oRow(OrderColumns.DateTime), String) <> "" Then
            ' An empty date leaves the label blank; otherwise the text is parsed in the current
            ' culture and shown as month/day/year with 12-hour time. DateTime.Parse raises
            ' FormatException for text it cannot read.
            lblDateValue.Text = DateTime.Parse(CType(oRow(OrderColumns.DateTime), String)).ToString("MM/dd/yyyy h:mm tt")
        Else
            lblDateValue.Text = ""
        End If

        ' Both statuses are joined with a comma; for example, base "Active" and status "Held" show
        ' as "Active, Held".
        lblStatusValue.Text = CType(oRow(OrderColumns.BaseStatusDesc) & ", " & CType(oRow(OrderColumns.StatusDesc), String), String)

        lblDescValue.Text = CType(oRow(OrderColumns.DrugDesc), String)
        lblSIGValue.Text = CType(oRow(OrderColumns.SIG), String)
        lblSchedValue.Text = CType(oRow(OrderColumns.SchedDesc), String)
        lblHoldValue.Text = CType(oRow(OrderColumns.HoldDates), String)
    End Sub

    ''' <summary>
    ''' Activating a row does the same as the View button.
    ''' </summary>
    Private Sub lbxOrders_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxOrders.ItemActivated
        FormLock()
        ViewOrder()
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click

        GotoTranscribeList()

    End Sub

    Private Sub GotoTranscribeList()
        ' Go to previous screen
        frmTranscribedList.DisplayForm(unitID, orderType, fromType)
    End Sub

    Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        FormLock()
        ViewOrder()
    End Sub

    Private Sub ViewOrder()
        ' Reads the ID of the selected row and converts it to Int64 for frmOrderInfo.
        frmOrderInfo.DisplayForm(Convert.ToInt64(lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.ID)), residentID, 0, Me.GetType.Name)
    End Sub


    Private Sub btnTranscribeAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTranscribeAll.Click
        ' Transcribe All inverts orderType: 1 (captioned Remove) sends 0, and any other value
        ' sends 1, which matches the confirmation text below.
        If (orderType = 1) Then
            updateType = 0
        Else
            updateType = 1
        End If

        Dim response As MsgBoxResult
        If updateType = 1 Then
            response = MsgBox("All orders will be marked as transcribed.  Are you sure you want to mark all orders as transcribed?", MsgBoxStyle.OkCancel, "Confirm")
        Else
            response = MsgBox("All orders will be marked as not transcribed.  Are you sure you want to mark all orders as not transcribed?", MsgBoxStyle.OkCancel, "Confirm")
        End If

        ' On Cancel nothing is sent and updateAll keeps its previous value.
        If response = MsgBoxResult.Ok Then
            updateAll = True
            PerformUpdate()
        End If
    End Sub

    Private Sub btnTranscribe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTranscribe.Click
        Transcribe()
    End Sub

    ''' <summary>
    ''' This method is public so that ColumnTranscribed can call it on the current form.
    ''' </summary>
    Public Sub Transcribe()
        updateAll = False
        PerformUpdate()
    End Sub

    Private Sub PerformUpdate()
        PrepareForTrans()

        ' A single update toggles the row: "True" sends 0 and any other value sends 1. For
        ' Transcribe All, the value set in the click handler is used.
        If Not updateAll Then
            If (CType(lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.Transcribed), String) = "True") Then
                updateType = 0
            Else
                updateType = 1
            End If
        End If
        Dim trans As New Comm.Transaction("TranscribedUpdate", 7, 3)
        ' Slot 2 (the order ID) is left unset when every order is updated.
        If Not updateAll Then
            trans.setParameter(2, lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.ID))
        End If
        trans.setParameter(3, updateType)
        trans.setParameter(4, residentID)
        trans.setParameter(5, orderType)
        trans.setParameter(6, fromType)
        trans.run(Me, AddressOf TranscribedUpdateResponse)

    End Sub

    Private Sub TranscribedUpdateResponse(ByVal trans As Comm.Transaction)
        If trans.getErrorCode <> "0" Then
            ' error searching
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Transcribed update failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Transcribed update failed - unknown error")
            End If
        Else
            ' A success code can still carry session status "3", which is treated as permission
            ' denied; the error text is passed on and the grid is left unchanged.
            If trans.getSessionInvalid = "3" Then
                ' sorry you don't have permission to do this
                FinishedTrans()
                MainHelper.PermissionDenied(trans.getErrorText)
                Return
            End If

            ' After updating all orders, the form returns to the list screen instead of patching
            ' each row here.
            If updateAll Then
                FinishedTrans()
                GotoTranscribeList()
            Else
                ' The row is patched locally to mirror the toggle that was sent, instead of
                ' querying again: "True" becomes "False" with an empty description, and anything
                ' else becomes "True" with "Completed".
                If (CType(lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.Transcribed), String) = "True") Then
                    lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.Transcribed) = "False"
                    lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.TranscribedDesc) = ""
                Else
                    lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.Transcribed) = "True"
                    lbxOrders.List(lbxOrders.SelectedRow)(OrderColumns.TranscribedDesc) = "Completed"
                End If

                ' OnNewContents refreshes the grid, so the selected index is saved and restored
                ' around it to keep the labels and later clicks on the same order.
                Dim id As Integer = lbxOrders.SelectedRow
                lbxOrders.OnNewContents()
                lbxOrders.SelectedRow = id

                BuildDetails(lbxOrders.List(lbxOrders.SelectedRow))

                FinishedTrans()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Holds the display arguments until FormRunner calls OnFormDisplay with the form instance,
    ''' which FormRunner supplies and may reuse.
    ''' </summary>
    Private Class FormOpener
        Private unitID As Long
        Private orderType As Integer
        Private fromType As Integer
        Private residentID As Long
        Private bSuppressPageLoad As Boolean

        Public Sub New(ByVal unitID As Long, ByVal orderType As Integer, ByVal fromType As Integer, ByVal residentID As Long, Optional ByVal bSuppressPageLoad As Boolean = False)
            Me.unitID = unitID
            Me.orderType = orderType
            Me.fromType = fromType
            Me.residentID = residentID
            Me.bSuppressPageLoad = bSuppressPageLoad

            ' The callback is registered before DisplayForm is called, so FormRunner has it when
            ' the form is shown.
            Dim formRunner As RENBEBEX.Classes.FormRunner = Classes.FormRunner.GetFormRunner(GetType(frmTranscribedDetails))
            formRunner.SetOnFormDisplay(New RENBEBEX.Classes.FormRunnerEvent(AddressOf OnFormDisplay))
            formRunner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As RENBEBEX.Classes.FormRunner)
            Dim oForm As frmTranscribedDetails = CType(formRunner.GetForm(), frmTranscribedDetails)

            If Not bSuppressPageLoad Then
                oForm.unitID = Me.unitID
                oForm.orderType = Me.orderType
                oForm.fromType = Me.fromType
                oForm.residentID = Me.residentID
            End If
        End Sub
    End Class

    ''' <summary>
    ''' An image column that shows each row's transcribed state and toggles it when clicked.
    ''' </summary>
    Private Class ColumnTranscribed
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As Classes.Table.Row) As String
            If IsNothing(row) Then Return Nothing

            ' ConvBool defaults to False, so a missing or unreadable flag shows as unchecked.
            Dim bState As Boolean = Classes.Helper.ConvBool(row(OrderColumns.Transcribed), False)

            If bState Then
                Return "IconCheck.gif"
            Else
                Return "IconUnchecked.gif"
            End If
        End Function

        ''' <summary>
        ''' The click cancels the default handling and calls Transcribe on the current form, which
        ''' acts on the grid's selected row.
        ''' </summary>
        Private Sub Active_ColumnMouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim oRow As Table.Row = e.List(e.RowPointer)
            If IsNothing(oRow) Then Return

            e.Cancel = True

            With CType(RENBEBEX.Classes.FormRunner.CurrentFormRunner.form, frmTranscribedDetails)
                .Transcribe()
            End With
        End Sub
    End Class

#End Region

End Class
