' Lists residents with a count column, filtered by unit, by order type (not transcribed,
' transcribed or all) and by date range, and opens a detail form for the resident picked.
' DisplayForm uses FormOpener to put the starting unit and filter choices into the form before it
' is shown. PreDisplay then fills the filter combo boxes, and AfterDisplay runs the first query.
' Results arrive in pages: page 0 replaces the list and later pages are appended after a trailing
' placeholder row is removed. Changing a filter clears the list until Search is tapped.
Imports RENBEBEX.Classes, RENBEBEX.Classes.Controls, RENBEBEX.Classes.Table, RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.FormTypes, RENBEBEX.Classes.Menu, RENBEBEX.Classes.Toolbar

Public Class frmTranscribedList
    Inherits FormExt
    Implements IFormPreDisplay, IFormAfterDisplay, IFormReusable, IMenuStandard, IMenuUsesAssignment, IToolbarHome

#Region "Indexes"
    ''' <summary>
    ''' Output parameter positions of the TranscribedQuery transaction. The response handler uses
    ''' the same values as literals: 4 for the more flag, 5 for the unit list and 6 for the resident
    ''' rows.
    ''' </summary>
    Private Enum QueryColumns
        ErrCode = 0
        ErrText
        SessionStatus
        NumRows
        MoreFlag
        'Unit List
        UnitData
        ResidentData
        NumFields
    End Enum

    ''' <summary>
    ''' Column positions in a resident row. Count feeds the list's second column, and ID (1) is what
    ''' GotoTranscribeDetails reads.
    ''' </summary>
    Private Enum ResidentColumns
        Name = 0
        ID
        Count
        NumFields
    End Enum

    ''' <summary>
    ''' Column positions in a unit row. UnitID (1) is the column read when a unit is chosen and
    ''' matched when it is reselected.
    ''' </summary>
    Private Enum UnitColumns
        UnitName = 0
        UnitID
        FacilityID
        NumFields
    End Enum
#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()
        'Define List columns
        lbxResidents.Columns = New Table.Columns
        lbxResidents.Columns.Add(New Table.ColumnTextSimple("Name", , 175))
        lbxResidents.Columns.Add(New Table.ColumnTextSimple("Count", ResidentColumns.Count))
        ' The count column takes what is left after the 175-wide name column, minus another 26.
        ' For example, a 240-wide list gives a 39-wide count column.
        lbxResidents.Columns(1).ColumnWidth = lbxResidents.Width - 201

        'ComboBoxes
        Dim oUnitCols As New Table.Columns
        ' Each combo box has a single column, 22 narrower than the box itself.
        oUnitCols.Add(New Table.ColumnTextSimple("Unit", , cbxUnit.Width - 22))
        cbxUnit.Columns = oUnitCols
        cbxUnit.TextColumnPointer = 0
        cbxUnit.ListBoxHeight = 230
        cbxUnit.ListBoxVPlacement() = ComboBoxListVPlacement.Below

        Dim oOrderCols As New Table.Columns
        oOrderCols.Add(New Table.ColumnTextSimple("OrderType", , cbxOrders.Width - 22))
        cbxOrders.Columns = oOrderCols
        cbxOrders.TextColumnPointer = 0
        cbxOrders.ListBoxHeight = 47
        cbxOrders.ListBoxVPlacement() = ComboBoxListVPlacement.Below

        Dim oFromCols As New Table.Columns
        oFromCols.Add(New Table.ColumnTextSimple("From", , cbxFrom.Width - 22))
        cbxFrom.Columns = oFromCols
        cbxFrom.TextColumnPointer = 0
        cbxFrom.ListBoxHeight = 78
        cbxFrom.ListBoxVPlacement() = ComboBoxListVPlacement.Below

    End Sub
#End Region

    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    Private strTapSearch As String = "Tap the search button to see the results."
    Private pageNumber As Integer
    Private moreFlag As Boolean
    ''' <summary>
    ''' A value of 0 means no unit filter, and the query then sends no unit parameter.
    ''' </summary>
    Private unitID As Long = 0
    ''' <summary>
    ''' A value of 5 stands for "no date range". It is what gets sent and passed on while cbxFrom is
    ''' hidden, and InitFromList leaves the selection alone for it.
    ''' </summary>
    Private oldFromType As Integer = 0
    Private oldOrderType As Integer = 0
    Private OrderList As List
    Private FromList As List

#Region "Form Opener"
    ''' <summary>
    ''' Holds the opening arguments until the form instance exists, then copies them into it through
    ''' the display callback.
    ''' </summary>
    Private Class FormOpener
        Private unitID As Long
        Private orderType, fromType As Integer

        Public Sub New(ByVal unitID As Long, ByVal orderType As Integer, ByVal fromType As Integer)
            Me.unitID = unitID
            Me.orderType = orderType
            Me.fromType = fromType
            Dim formRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmTranscribedList))
            ' The callback must be registered before DisplayForm runs. PreDisplay reads
            ' oldOrderType and oldFromType, so these values have to be in place for the saved
            ' selections to be restored.
            formRunner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            formRunner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim theForm As frmTranscribedList = formRunner.GetForm()
            theForm.unitID = unitID
            theForm.oldFromType = fromType
            theForm.oldOrderType = orderType
        End Sub
    End Class

    Public Shared Sub DisplayForm(ByVal unitID As Long, ByVal orderType As Integer, ByVal fromType As Integer)
        Dim formOpener As New FormOpener(unitID, orderType, fromType)
    End Sub
#End Region

#Region "Form Reusable"
    Public Sub FormRedisplayed() Implements IFormReusable.FormRedisplayed

    End Sub
#End Region

#Region "Display Conditions"
    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        InitOrdersList()
        InitFromList()
    End Sub

    Public Sub AfterDisplay() Implements IFormAfterDisplay.AfterDisplay
        PerformNewTranscribedQuery()
    End Sub

    Public Sub AssignmentChanged() Implements IMenuUsesAssignment.AssignmentChanged
        PerformNewTranscribedQuery()
    End Sub

#End Region

#Region "Methods"
    Private Sub PerformNewTranscribedQuery()
        ' Clears any helper text and restarts at page 0 so the response replaces the list instead
        ' of appending to it.
        lbxResidents.DisplayHelperText("")
        pageNumber = 0
        PrepareForTrans()
        PerformTranscribedQuery()
    End Sub

    ''' <summary>
    ''' Initiates a new Transcribed transaction with parameters selected by the user
    ''' </summary>
    Private Sub PerformTranscribedQuery()
        Dim trans As New Transaction("TranscribedQuery", 7, 7)
        trans.setParameter(2, pageNumber)
        ' The facility is sent only when it is neither empty nor "0". The unit is sent only when
        ' one has been chosen.
        If Session.Facility_ID <> "" And Session.Facility_ID <> "0" Then trans.setParameter(3, Session.Facility_ID)
        If unitID <> 0 Then trans.setParameter(4, unitID)
        ' The order type is sent as the selected row index (0 to 2). The date range is sent as its
        ' row index (0 to 4), or as 5 when cbxFrom is hidden because "Not Transcribed" is
        ' selected.
        trans.setParameter(5, cbxOrders.SelectedRow)
        If cbxFrom.Visible Then
            trans.setParameter(6, cbxFrom.SelectedRow)
        Else
            trans.setParameter(6, 5)
        End If
        trans.setParamIn(5, New ParamList(50, 3))
        trans.setParamIn(6, New ParamList(50, 3))
        trans.run(Me, New TransactionEvent(AddressOf TranscribedQueryResponse))
    End Sub

    ''' <summary>
    ''' Processes the response from the database by adding the new Transcribed orders to the ListBox.
    ''' </summary>
    Private Sub TranscribedQueryResponse(ByVal trans As Transaction)
        ' Each early exit calls FinishedTrans first, so the form leaves its in-transaction state
        ' before showing a message or navigating away.
        If trans.getErrorCode() <> "0" Then
            FinishedTrans()
            If trans.getErrorText() <> "" Then
                MsgBox("Transcribed search failed - error was: " & trans.getErrorText())
            Else
                MsgBox("Transcribed search failed - unknown error")
            End If
            Return
        ElseIf trans.getSessionInvalid() = "3" Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText())
            FormLock()
            FormRunner.DisplayForm(GetType(frmHome))
            Return
        End If

        'Check if there are results matching filters. 
        Dim unitList As Table.List = trans.getParameter(5)
        If unitList.Count > 0 Then
            'set units list
            cbxUnit.List = unitList
            cbxUnit.Enabled = True
            ' Reselects the current unit by matching its ID against column 1 of the refreshed unit
            ' list.
            If unitID > 0 Then MainHelper.SelectIDFromCbx(cbxUnit, unitID.ToString(), Nothing, 1, Nothing)
            MainHelper.SetDropDownHeight(cbxUnit)
        Else
            cbxUnit.Enabled = False
        End If

        Dim data As Table.List = trans.getParameter(6)
        If (data.Count <= 0) Then
            ' No results
            If pageNumber = 0 Then
                lbxResidents.DisplayHelperText(strNoResults)
                btnNext.Enabled = False
            Else
                lbxResidents.List.RemoveAt(lbxResidents.List.Count - 1)
                lbxResidents.List = lbxResidents.List
            End If

            FinishedTrans()
            Return
        End If

        btnNext.Enabled = True
        moreFlag = trans.getBoolParameter(4, False)
        ' Sets where the next page is fetched. For example, 60 new rows on page 0 give 60 - 25 =
        ' 35. With 40 rows, 15 is below 25, so half is used instead (20). Rows already in the list
        ' are added so the position points into the combined list.
        If moreFlag Then
            Dim toDisplay = data.Count - 25
            If toDisplay < 25 Then toDisplay = data.Count / 2
            If Not IsNothing(lbxResidents.List) Then toDisplay += lbxResidents.List.Count
            lbxResidents.SetAdditionalRowsAvailable(toDisplay, New EventHandler(AddressOf TranscribedQueryRequestNewPage))
            ' A placeholder row is appended at the end whenever more pages exist. Both the append
            ' path and the empty-page path remove the last row on the following response, and they
            ' rely on it being this placeholder.
            data.Add(New Table.RowMessage("Searching Message", lbxResidents.Width - 20, strSearching))
        End If
        If pageNumber = 0 Then
            ' Replace existing data
            lbxResidents.List = data
            ' Selecting the first row on a fresh list gives btnNext a row to open.
            lbxResidents.ClickItem(0)

            lbxResidents.Focus()

        Else
            ' Append data
            lbxResidents.List.RemoveAt(lbxResidents.List.Count - 1)
            lbxResidents.AddList(data)
        End If
        FinishedTrans()
    End Sub

    ''' <summary>'
    ''' Create and display more Transcribed Results when the end of the specified date range is reached and more 
    ''' listings are available in the database that fall into these dates. Another transaction in created in this function 
    ''' to get the most recent Transcribed information. 
    ''' </summary>
    Private Sub TranscribedQueryRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
        ' Reruns the query with the current filters. It skips PrepareForTrans and keeps the page
        ' number, so the response appends.
        pageNumber += 1
        PerformTranscribedQuery()
    End Sub

    Public Sub InitOrdersList()
        'fill in order type combo box
        OrderList = New List(1)
        Dim i As Integer
        Dim orderTypes(3) As String
        orderTypes(0) = "Not Transcribed"
        orderTypes(1) = "Transcribed"
        orderTypes(2) = "All"

        ' Row indices 0 to 2 are the order-type values sent to the query and passed to the detail
        ' form.
        For i = 0 To 2
            Dim tmpRow As New Table.Row(1)
            tmpRow.Add(orderTypes(i))
            OrderList.Add(tmpRow)
        Next
        cbxOrders.List = OrderList
        cbxOrders.SelectedRow = oldOrderType

        'force from cbx and transcribed list update
        ResetOrders()
    End Sub

    Public Sub InitFromList()
        FromList = New List(1)
        Dim fromTypes(5) As String
        fromTypes(0) = "Today"
        fromTypes(1) = "Yesterday"
        fromTypes(2) = "This Week"
        fromTypes(3) = "Last Week"
        fromTypes(4) = "This Month"
        Dim i As Integer

        For i = 0 To 4
            Dim tmpRow As New Table.Row(1)
            tmpRow.Add(fromTypes(i))
            FromList.Add(tmpRow)
        Next
        cbxFrom.List = FromList
        ' Five ranges (rows 0 to 4). A saved value of 5 (no range) leaves the current selection
        ' unchanged.
        If oldFromType < 5 Then cbxFrom.SelectedRow = oldFromType
    End Sub
#End Region

#Region "View"
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        PerformNewTranscribedQuery()
    End Sub

    Private Sub cbxUnits_ItemActivated(ByVal sender As Object, ByVal e As EventArgs) Handles cbxUnit.ItemActivated
        If cbxUnit.SelectedRow >= 0 Then
            ' Only records the new unit and clears the results. The query runs when Search is
            ' tapped.
            unitID = Convert.ToInt64(cbxUnit.List.Item(cbxUnit.SelectedRow).Item(1))
            If Not IsNothing(lbxResidents.List) Then
                lbxResidents.List.Clear()
                lbxResidents.List = Nothing
            End If
            lbxResidents.DisplayHelperText(strTapSearch)
            btnNext.Enabled = False
        End If
    End Sub

    Private Sub cbxFrom_ItemActivated(ByVal sender As Object, ByVal e As EventArgs) Handles cbxFrom.ItemActivated
        If cbxFrom.SelectedRow >= 0 Then
            ' The selected range is read only when the next query is built, so nothing is stored
            ' here.
            If Not IsNothing(lbxResidents.List) Then
                lbxResidents.List.Clear()
                lbxResidents.List = Nothing
            End If
            lbxResidents.DisplayHelperText(strTapSearch)
            btnNext.Enabled = False
        End If
    End Sub

    Private Sub cbxOrders_ItemActivated(ByVal sender As Object, ByVal e As EventArgs) Handles cbxOrders.ItemActivated
        ResetOrders()
    End Sub

    Private Sub ResetOrders()
        If cbxOrders.SelectedRow >= 0 Then
            If Not IsNothing(lbxResidents.List) Then lbxResidents.List = Nothing
            lbxResidents.DisplayHelperText(strTapSearch)
            btnNext.Enabled = False
            ' "Not Transcribed" (row 0) has no date range, so cbxFrom is hidden. The query and the
            ' detail form then receive 5 in its place.
            If cbxOrders.SelectedRow = 0 Then
                lblFrom.Visible = False
                cbxFrom.Visible = False
            Else
                lblFrom.Visible = True
                cbxFrom.Visible = True
            End If
        End If
    End Sub

    Private Sub lbxResidents_ItemActivated(ByVal sender As Object, ByVal e As EventArgs) Handles lbxResidents.ItemActivated
        GotoTranscribeDetails()
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        FormLock()
        FormRunner.DisplayForm(GetType(frmHome))
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        GotoTranscribeDetails()
    End Sub

    ''' <summary>
    ''' Passes the current filters, with 5 for a hidden range, and the ID from column 1 of the
    ''' selected resident row. btnNext and activating a list item both open the details this way.
    ''' </summary>
    Private Sub GotoTranscribeDetails()
        FormLock()
        Dim theFrom As Integer = cbxFrom.SelectedRow
        If Not cbxFrom.Visible Then theFrom = 5
        frmTranscribedDetails.DisplayForm(unitID, cbxOrders.SelectedRow, theFrom, Convert.ToInt64(lbxResidents.List.Item(lbxResidents.SelectedRow).Item(1)))
    End Sub
#End Region

End Class
