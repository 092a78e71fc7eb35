Option Strict On
Option Explicit On

Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Helper

''' <summary>
''' Form for displaying the DUR alerts for a drug order.
''' </summary>
''' <remarks></remarks>
Public Class frmDURAlert
    Implements IMenuStandard
    Implements IFormPreDisplay
    Implements IFormReusable

    ''' <summary>
    ''' Each value is a field position in the header row, and NumFields is the field count.
    ''' </summary>
    Private Enum DURQueryHeaderResponseFields
        ClinicalOrderRx_MedID = 0
        DrugDesc
        GenericName
        FormData
        DURIcon
        ClassID
        OrderSelectType
        NumFields
    End Enum

    Private Enum DURQueryDURResponseFields
        Severity = 0
        Type
        Description
        Details
        RoutedDrugName
        NumFields
    End Enum

    Private Enum DURQueryResponseParams
        ErrorCode = 0
        ErrorText
        SessionState
        HeaderData
        DURData
        NumFields
    End Enum

    Private myOrderHeader As Order
    Private myOrderOriginal As Order
    Private sFormBookmark As String
    Private strNoResults As String = "No results found."

#Region "static form opener"

#Region "For DURAlert called fresh (not re-displayed)"

    Public Shared Sub DisplayForm(ByVal myOrderOriginal As Order, ByVal sFormBookmark As String, Optional ByVal myOrderHeader As Order = Nothing)
        Dim fo As New FormOpener(myOrderOriginal, sFormBookmark, False, myOrderHeader)
    End Sub

    ''' <summary>
    ''' Only ClinicalOrder_ID is set here. The other fields stay as New Order leaves them until the
    ''' response's header row fills them in, and the med ID is sent in the query before that
    ''' happens.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal ClinicalOrder_ID As Long, ByVal sFormBookmark As String)
        Dim myOrder As New Order
        myOrder.ClinicalOrder_ID = ClinicalOrder_ID
        Dim fo As New FormOpener(myOrder, sFormBookmark, False)
    End Sub

#Region "Private opener class"

    Private Class FormOpener

        Private myOrderHeader As Order
        Private myOrderOriginal As Order
        Private sFormBookmark As String

        Private bSuppressPageLoad As Boolean

        Public Sub New(ByVal myOrderOriginal As Order, ByVal sFormBookmark As String, ByVal bSuppressPageLoad As Boolean, Optional ByVal myOrderHeader As Order = Nothing)
            Me.myOrderOriginal = myOrderOriginal
            Me.myOrderHeader = myOrderHeader
            Me.sFormBookmark = sFormBookmark

            Me.bSuppressPageLoad = bSuppressPageLoad
            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmDURAlert))
            runner.SetOnFormDisplay(AddressOf OnFormDisplay)
            runner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim f As frmDURAlert = CType(formRunner.GetForm, frmDURAlert)
            ' On redisplay the order and bookmark from the earlier display stay in place. The
            ' order passed to RedisplayForm is not assigned.
            If Not bSuppressPageLoad Then
                f.myOrderOriginal = myOrderOriginal
                ' myOrderHeader is the copy that DURAlertsQueryResponse overwrites, of the order
                ' whose alerts are shown when one is given apart. myOrderOriginal keeps what the
                ' caller passed, and Back hands it to frmOrderDetail and frmOrderConfirm.
                f.myOrderHeader = If(myOrderHeader, myOrderOriginal).CreateDeepCopy()
                f.sFormBookmark = sFormBookmark
            End If
        End Sub

    End Class

#End Region

#End Region

#Region "For DURAlert re-displayed"

    Public Shared Sub RedisplayForm(ByVal myOrder As Order)
        Dim fo As New FormOpener(myOrder, Nothing, True)
    End Sub

#End Region

#End Region

    Private Class ColumnDUR
        Inherits ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String
            ' The severity picks the icon file. A severity of 2 gives "IconDur2.gif".
            Return "IconDur" & row.Item(colDURData.Severity) & ".gif"
        End Function

    End Class

    ''' <summary>
    ''' The rows in lbxDURAlerts come from the DURData parameter, so these positions must stay in
    ''' the same order as DURQueryDURResponseFields.
    ''' </summary>
    Private Enum colDURData
        Severity
        Type
        Desc
        Details
        RoutedDrugName
        NumFields
    End Enum

#Region " IMenuStandard Interface "

#End Region

#Region "IFormPreDisplay Interface Implementation"

    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        PerformDURAlertsQuery()
    End Sub

#End Region

#Region "IFormReusable Interface implementation"

    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed
        ' This resets to the list view and disables Details until a query response enables it
        ' again.
        txtDetails.Visible = False
        btnDetails.Text = "DUR Details"
        btnDetails.Enabled = False
        lblDetails.Text = "DUR Alerts"
        lbxDURAlerts.Visible = True
        txtDetails.Text = ""
    End Sub

#End Region

    ''' <summary>
    ''' Perform the DUR Alerts query and populate the list box.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PerformDURAlertsQuery()

        PrepareForTrans()

        Const QUERY_ID As Integer = 5
        Const QUERY_VERSION As Integer = 5
        Dim trans As New Transaction("DURAlertsQuery", QUERY_ID, QUERY_VERSION)

        trans.setParameter(2, myOrderHeader.ClinicalOrderRx_MedID)
        trans.setParameter(3, clsResident.Current.Resident_ID)
        trans.setParameter(4, myOrderHeader.ClinicalOrder_ID)

        trans.setParamIn(3, New ParamList(1, 7))
        trans.setParamIn(4, New ParamList(13, 5))
        trans.run(Me, AddressOf DURAlertsQueryResponse)

    End Sub

    ''' <summary>
    ''' Process the results from PerformDURAlertsQuery.
    ''' </summary>
    ''' <param name="trans">Transaction object</param>
    ''' <remarks></remarks>
    Private Sub DURAlertsQueryResponse(ByVal trans As Comm.Transaction)

        If trans.getErrorCode <> "0" Then
            ' Every exit from the response calls FinishedTrans once, which matches the
            ' PrepareForTrans call in PerformDURAlertsQuery.
            FinishedTrans()
            DisplayCustomErrorMsgBox("DUR Alert Search failed", trans)
            Exit Sub
        End If

        ' Response parameters are read by their DURQueryResponseParams position, so HeaderData is
        ' parameter 3.
        Dim dataH As List = CType(trans.getParameter(DURQueryResponseParams.HeaderData), List)

        ' When no header row comes back, myOrderHeader keeps its earlier values. A non-empty DUR
        ' list below still replaces the helper text.
        If dataH.Count > 0 Then
            ' Only 1 DURHeader batch record is returned.

            ' Copy data to myOrderHeader for use by other methods.

            Dim rowH As Row = dataH.Item(0)

            myOrderHeader.ClinicalOrderRx_MedID = ConvInt(rowH.Item(DURQueryHeaderResponseFields.ClinicalOrderRx_MedID), 0)

            myOrderHeader.DrugDesc = ConvString(rowH.Item(DURQueryHeaderResponseFields.DrugDesc), "")

            myOrderHeader.DURIcon = ConvInt(rowH.Item(DURQueryHeaderResponseFields.DURIcon), 9)

            myOrderHeader.FormData = ConvString(rowH.Item(DURQueryHeaderResponseFields.FormData), "")

            myOrderHeader.ClassID = ConvInt(rowH.Item(DURQueryHeaderResponseFields.ClassID), 0)

            myOrderHeader.ClinicalOrder_OrderSelectType = ConvInt(rowH.Item(DURQueryHeaderResponseFields.OrderSelectType), 0)

        Else
            lbxDURAlerts.DisplayHelperText(strNoResults)
        End If

        Dim dataD As List = CType(trans.getParameter(DURQueryResponseParams.DURData), List)

        ' If alternate DURs were returned, fill the List.
        If dataD.Count > 0 Then
            btnDetails.Enabled = True
            lbxDURAlerts.List = dataD
            ' Selecting the first row makes SelectedRow valid before Details can be used, because
            ' ShowAlertDetails indexes List with it.
            lbxDURAlerts.ClickItem(0)
            DrugBarCurrent.DrugData = myOrderHeader
            DrugBarCurrent.MsgBoxType = 2
            ' Alt is enabled only when alerts come back, and the designer starts it disabled.
            btnAlt.Enabled = True
        Else
            btnDetails.Enabled = False
            lbxDURAlerts.DisplayHelperText(strNoResults)
            DrugBarCurrent.DrugData = Nothing
            btnAlt.Enabled = False
        End If

        DrugBarCurrent.Refresh()
        FinishedTrans()

    End Sub

    ''' <summary>
    ''' Pops up a standard Windows message box with both a general message and a specific error message
    ''' specifying what is wrong.
    ''' </summary>
    ''' <param name="strMessage">The general error message.</param>
    ''' <param name="trans">A Transaction object containing the error message.</param>
    ''' <remarks></remarks>
    Private Sub DisplayCustomErrorMsgBox(ByVal strMessage As String, ByVal trans As Transaction)

        Dim strError As String = "unknown error"

        ' Empty error text gives a message such as "DUR Alert Search failed: unknown error".
        If trans.getErrorText <> "" Then
            strError = trans.getErrorText
        End If
        MsgBox(strMessage & ": " & strError, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, "Error")

    End Sub

    ''' <summary>
    ''' Display the details of the selected DUR Alert.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lbxDURAlerts_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxDURAlerts.ItemActivated

        ShowAlertDetails()

    End Sub

    ''' <summary>
    ''' Display the details of the selected DUR Alert.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        If Not lbxDURAlerts.List Is Nothing Then
            ' A negative SelectedRow means no row is selected, so the details view is not opened.
            If lbxDURAlerts.SelectedRow >= 0 Then
                ShowAlertDetails()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Display the details of the selected DUR Alert.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowAlertDetails()
        ' This toggles between the list view and the detail view. Both branches set the same five
        ' controls, and FormRedisplayed repeats the list-view branch.
        If txtDetails.Visible Then
            txtDetails.Visible = False
            btnDetails.Text = "DUR Details"
            lblDetails.Text = "DUR Alerts"
            lbxDURAlerts.Visible = True
            txtDetails.Text = ""
        Else
            Dim Alert As Row
            Alert = lbxDURAlerts.List(lbxDURAlerts.SelectedRow)

            txtDetails.Visible = True
            btnDetails.Text = "DUR Alerts"
            ' The label reads as "RoutedDrugName/Desc".
            lblDetails.Text = Alert.Item(colDURData.RoutedDrugName) & "/" & Alert.Item(colDURData.Desc)
            lbxDURAlerts.Visible = False
            txtDetails.Text = Alert.Item(colDURData.Details)
        End If
    End Sub

    ''' <summary>
    ''' Return to the originating form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Put bookmark logic in form Back/Cancel buttons.
        If sFormBookmark = "frmAdminRecordDetailList" Then
            ' Every navigation away calls FormLock first. An unrecognised bookmark shows the error
            ' message and leaves the form where it is.
            FormLock()
            frmAdminRecordDetailList.RedisplayForm()
        ElseIf sFormBookmark = "frmOrderInfo" Then
            FormLock()
            frmOrderInfo.RedisplayForm()
        ElseIf sFormBookmark = "frmRequestDetails" Then
            FormLock()
            frmRequestDetails.RedisplayForm()
        ElseIf sFormBookmark = "frmResidentOrderHistory" Then
            FormLock()
            ' This origin is opened through FormRunner instead of its own RedisplayForm.
            FormRunner.DisplayForm(GetType(frmResidentOrderHistory))
        ElseIf sFormBookmark = "frmOrderDC" Then
            FormLock()
            frmOrderDC.RedisplayForm()
        ElseIf sFormBookmark = "frmAdminRecordDocument" Then
            FormLock()
            frmAdminRecordDocument.RedisplayForm()
        ElseIf sFormBookmark = "frmOrderSelect" Then
            FormLock()
            frmOrderSelect.RedisplayForm(Nothing)
        ElseIf sFormBookmark = "frmAdminRecordResidentList" Then
            FormLock()
            frmAdminRecordResidentList.RedisplayForm()
        ElseIf sFormBookmark = "frmOrderDetail" Then
            FormLock()
            ' The order handed back is the one received, not the header the query rewrote.
            frmOrderDetail.RedisplayForm(myOrderOriginal)
        ElseIf sFormBookmark = "frmOrderConfirm" Then
            FormLock()
            frmOrderConfirm.RedisplayForm(myOrderOriginal)
        Else
            MsgBox("Error: Could not redirect to previous form.")
        End If
    End Sub

    ''' <summary>
    ''' Display the Drug Alternatives form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAlt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlt.Click
        FormLock()
        ' The bookmark is passed on, so the alternatives form gets the same origin this form had.
        frmDrugAlt.DisplayForm(myOrderHeader, sFormBookmark)

    End Sub

    ''' <summary>
    ''' Display the DUR Alert details when the user clicks a row in the DUR Alert list.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DUR_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs)
        Dim Row As Table.Row

        Row = lbxDURAlerts.List(lbxDURAlerts.SelectedRow)
        e.Cancel = True

        ' A click on the icon column opens the details just as activating the row does.
        ShowAlertDetails()
        Return
    End Sub

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        Me.lbxDURAlerts.Columns = New Table.Columns
        Dim colDUR As New ColumnDUR
        Me.lbxDURAlerts.Columns.Add(colDUR)
        ' Item(0) is the ColumnDUR added just above. Columns are indexed in the order they are
        ' added, and the widths below depend on that order.
        AddHandler Me.lbxDURAlerts.Columns.Item(0).ColumnMouseEvent, AddressOf DUR_ColumnMouseEvent

        Dim colDURType As New Table.ColumnTextSimple("Type", colDURData.Type)
        Me.lbxDURAlerts.Columns.Add(colDURType)
        Me.lbxDURAlerts.Columns.Item(1).ColumnWidth = 70
        Dim colDURDesc As New Table.ColumnTextSimple("Desc", colDURData.Desc)
        Me.lbxDURAlerts.Columns.Add(colDURDesc)
        Me.lbxDURAlerts.Columns.Item(2).ColumnWidth = 100

    End Sub

End Class
