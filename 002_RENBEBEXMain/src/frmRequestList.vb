' Shows residents with pending order requests, filtered by a view type and a physician, and loads
' them page by page from a server transaction. PreDisplay builds the view list, picks a default
' physician and starts a query from page 0. RequestQueryResponse fills the physician combo and the
' result list, and when more rows exist it registers RequestQueryRequestNewPage to fetch and
' append the next page. Changing the view or the physician clears the results and waits for the
' search button. FormOpener passes the requested view code in through a display callback, and
' InitViewList maps that code to a combo row.
Imports System.Drawing
Imports System.Windows.Forms
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar

Partial Class frmRequestList
    Inherits FormExt
    Implements IFormReusable, IFormPreDisplay, IMenuStandard, IToolbarHome, IMenuUsesAssignment

    ''' <summary>
    ''' Column positions within each result row; NumFields (10) matches the column count given to
    ''' the data ParamList in PerformRequestQuery.
    ''' </summary>
    Private Enum DataColumns
        OrderCount = 0
        PhysicianName
        PhysicianID
        OldestDate
        ResidentID
        ResidentName
        GenderAge
        RoomBed
        StatCount
        OrderLibary_ID
        NumFields
    End Enum

    Private Enum PhysicianColumns
        Name = 0
        ID
        NumFields
    End Enum

    ''' <summary>
    ''' Field positions in the transaction response; Data (5) and Physicians (6) line up with the
    ''' two setParamIn calls in PerformRequestQuery.
    ''' </summary>
    Private Enum QueryColumns
        ErrCode = 0
        ErrText
        SessionStatus
        NumRows
        MoreFlag
        Data
        Physicians
        NumFields
    End Enum

    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    Private strTapSearch As String = "Tap the search button to see the results."
    ''' <summary>
    ''' Compared with the physician combo text in GoToDetails to set the flag passed to the details
    ''' form.
    ''' </summary>
    Private strMyText As String = "My Orders"

    ''' <summary>
    ''' Zero-based page being requested: 0 makes the response replace the list, and higher values
    ''' make it append.
    ''' </summary>
    Private pageNumber As Integer
    Private moreFlag As Boolean
    Private ViewList As List 'A list of the views
    ''' <summary>
    ''' Holds a view code (0, 1, 7 or 8), not a combo row index; InitViewList translates it.
    ''' </summary>
    Private oldViewType As Integer = 0
    Private PhysicianList As List
    ''' <summary>
    ''' -1 means no physician has been chosen yet, 0 means no physician filter because the parameter
    ''' is sent only when positive, and a positive value is sent as the filter.
    ''' </summary>
    Private PhysicianID As Int64 = -1

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        lbxResidents.Columns = New RENBEBEX.Classes.Table.Columns
        lbxResidents.Columns.Add(New ColumnTextSimple("Date", DataColumns.OldestDate, 35))
        lbxResidents.Columns.Add(New ColumnTextSimple("Resident", DataColumns.ResidentName, 90))
        lbxResidents.Columns.Add(New ColumnTextSimple("GenderAge", DataColumns.GenderAge, 30))
        lbxResidents.Columns.Add(New ColumnTextSimple("RoomBed", DataColumns.RoomBed))
        ' The RoomBed column takes the width left over after the three fixed-width columns.
        lbxResidents.Columns.Item(3).ColumnWidth = lbxResidents.Width - 189

        Dim cbxColumns As Columns = New Columns
        cbxColumns.Add(New ColumnTextSimple("ViewType", 0, cbxView.Width - 22))
        cbxView.Columns = cbxColumns
        cbxView.TextColumnPointer = 0
        cbxView.ListBoxHeight = 64
        cbxView.ListBoxVPlacement = ComboBoxListVPlacement.down

        Dim cbxColumnsPhysician As Columns = New Columns
        cbxColumnsPhysician.Add(New ColumnTextSimple("Physician", 0, cbxPhys.Width - 22))
        cbxPhys.Columns = cbxColumnsPhysician
        cbxPhys.TextColumnPointer = 0
        cbxPhys.ListBoxHeight = 190
        cbxPhys.ListBoxVPlacement = ComboBoxListVPlacement.down
    End Sub

#Region " Public/Private "

    ''' <summary>
    ''' The FormOpener constructor does all the work, so the instance is not kept.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal viewType As Integer)
        Dim f As FormOpener = New FormOpener(viewType)
    End Sub

#End Region

#Region " Form Interface "

    'Called when the form is redisplayed
    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed

    End Sub

    ''' <summary>
    ''' Runs on each display, so the view list is rebuilt and a fresh first-page query is made every
    ''' time.
    ''' </summary>
    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        InitViewList()

        ' The default is set only while nothing is chosen: a user of type 10 filters on their own
        ' user ID, and anyone else sees all physicians (0). Later displays keep the earlier
        ' choice.
        If cbxPhys.Text = "" AndAlso PhysicianID = -1 Then
            If CInt(RENBEBEX.Classes.Session.Users_Type) = 10 Then
                PhysicianID = Convert.ToInt64(RENBEBEX.Classes.Session.User_ID)
            Else
                PhysicianID = 0
            End If
        End If
        PerformNewRequestQuery()
    End Sub

#End Region

#Region " IMenuUsesAssignment "

    ''' <summary>
    ''' A changed assignment can change the results, so the query restarts from page 0.
    ''' </summary>
    Public Sub AssignmentChanged() Implements IMenuUsesAssignment.AssignmentChanged
        PerformNewRequestQuery()
    End Sub

#End Region

#Region " Functions "

    ''' <summary>
    ''' Clears any helper prompt and resets paging before each new search; PerformRequestQuery alone
    ''' is used for later pages.
    ''' </summary>
    Private Sub PerformNewRequestQuery()
        lbxResidents.DisplayHelperText("")
        pageNumber = 0 'We are starting to get all this data over
        PrepareForTrans()
        PerformRequestQuery()
    End Sub

    Private Sub PerformRequestQuery()
        Dim myTrans As Transaction = New Transaction("OrderRequestQuery", 5, QueryColumns.NumFields)
        myTrans.setParameter(2, pageNumber)
        ' Parameter 3 is the view code held in column 1 of the selected view row, not the
        ' displayed label.
        myTrans.setParameter(3, cbxView.List(cbxView.SelectedRow)(1))

        ' The facility parameter is set only when the session has a facility.
        If RENBEBEX.Classes.Session.Facility_ID <> "" Then
            myTrans.setParameter(4, RENBEBEX.Classes.Session.Facility_ID)
        End If

        If PhysicianID > 0 Then
            myTrans.setParameter(5, PhysicianID)
        End If

        myTrans.setParamIn(5, New ParamList(50, 10)) 'Setup the data list
        myTrans.setParamIn(6, New ParamList(50, 2)) 'Setup the data list

        ' The response, including any error, is handled in RequestQueryResponse.
        myTrans.run(Me, AddressOf RequestQueryResponse)
    End Sub

    Private Sub RequestQueryResponse(ByVal trans As Transaction)
        ' A non-zero error code shows a message, and a session status of "3" denies permission and
        ' returns to the home form; every branch calls FinishedTrans.
        If trans.getErrorCode <> "0" Then
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Request search failed - error was: " + trans.getErrorText)
            Else
                MsgBox("Request search failed - unknown error")
            End If
        ElseIf trans.getSessionInvalid = "3" Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText)
            FormLock()
            FormRunner.DisplayForm(GetType(frmHome))
        Else
            ' The physician list is replaced on every response, including responses for later
            ' pages.
            PhysicianList = DirectCast(trans.getParameter(QueryColumns.Physicians), List)
            cbxPhys.List = PhysicianList

            If PhysicianList.Count > 0 Then
                ' Selects the combo row whose ID matches PhysicianID, then reads the ID back from
                ' the selected row so that the field and the combo agree.
                MainHelper.SelectIDFromCbx(cbxPhys, PhysicianID.ToString, Nothing, PhysicianColumns.ID, Nothing)
                PhysicianID = Convert.ToInt64(cbxPhys.List(cbxPhys.SelectedRow)(PhysicianColumns.ID))
                MainHelper.SetDropDownHeight(cbxPhys)
                cbxPhys.Enabled = True
            Else
                cbxPhys.Enabled = False
            End If

            Dim myList As List = DirectCast(trans.getParameter(QueryColumns.Data), List)
            Dim additionalRows As Integer

            ' An empty first page shows the no-results text. An empty later page only removes the
            ' trailing searching row, and the list is reassigned so the control shows the change.
            If myList.Count <= 0 Then
                If pageNumber = 0 Then
                    lbxResidents.DisplayHelperText(strNoResults)
                    lblPhysicianValue.Text = ""
                    lblOrdersValue.Text = ""
                    btnNext.Enabled = False
                Else
                    lbxResidents.List.RemoveAt(lbxResidents.List.Count - 1)
                    lbxResidents.List = lbxResidents.List
                End If
                FinishedTrans()

            Else
                btnNext.Enabled = True
                moreFlag = trans.getBoolParameter(QueryColumns.MoreFlag, False)
                If moreFlag Then
                    ' Estimates how many rows the list can offer for scrolling. For example, 60
                    ' rows gives 35, while 40 rows gives 15, which is below 25, so it becomes 40 /
                    ' 2 = 20. Rows already shown are then added.
                    additionalRows = myList.Count - 25
                    If additionalRows < 25 Then
                        additionalRows = myList.Count / 2
                    End If

                    If Not IsNothing(lbxResidents.List) Then
                        additionalRows += lbxResidents.List.Count
                    End If

                    ' When the list needs more rows it calls RequestQueryRequestNewPage, which
                    ' asks for the next page.
                    lbxResidents.SetAdditionalRowsAvailable(additionalRows, AddressOf RequestQueryRequestNewPage)
                    ' The placeholder row is kept last so that the next response can remove it by
                    ' position.
                    myList.Add(New RowMessage("Searching Message", lbxResidents.Width - 20, strSearching))
                End If

                ' The first page replaces the list and clicks row 0; later pages drop the
                ' placeholder from the current list before appending.
                If pageNumber = 0 Then
                    lbxResidents.List = myList
                    lbxResidents.ClickItem(0)
                    lbxResidents.Focus()
                Else
                    'Remove the searching datarow from list
                    lbxResidents.List.RemoveAt(lbxResidents.List.Count - 1)

                    lbxResidents.AddList(myList)
                End If
                FinishedTrans()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Advances the page without resetting it, so the response appends its rows.
    ''' </summary>
    Private Sub RequestQueryRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)
        pageNumber += 1
        PerformRequestQuery()
    End Sub

    ''' <summary>
    ''' Each row holds a label in column 0, which the combo displays, and a view code in column 1,
    ''' which is sent to the server and to the details form.
    ''' </summary>
    Public Sub InitViewList()
        Dim i As Integer
        Dim arViews(3, 2) As String
        ViewList = New List(2)
        Dim row As Row

        arViews(0, 0) = "Pending"
        arViews(0, 1) = "0"
        arViews(1, 0) = "Pending Request"
        arViews(1, 1) = "1"
        arViews(2, 0) = "Pending Sign-Off"
        arViews(2, 1) = "7"
        arViews(3, 0) = "D/C Pending Sign-Off"
        arViews(3, 1) = "8"

        While (i < 4) '(this hard coding should change, but for now...)
            row = New Row(1)
            row.Add(arViews(i, 0))
            row.Add(arViews(i, 1))
            ViewList.Add(row)
            i += 1
        End While
        cbxView.List = ViewList

        ' Maps the stored view code to its row; any unknown code falls back to the first view.
        Select Case oldViewType
            Case 0
                cbxView.SelectedRow = 0
            Case 1
                cbxView.SelectedRow = 1
            Case 7
                cbxView.SelectedRow = 2
            Case 8
                cbxView.SelectedRow = 3
            Case Else
                cbxView.SelectedRow = 0
        End Select

    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        FormLock()
        frmResidentSearch.DisplayResidentSearchForm("Next", "NewRequest")
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        FormRunner.DisplayForm(GetType(frmHome))
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        GoToDetails()
    End Sub

    Private Sub lbxResidents_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxResidents.ItemActivated
        GoToDetails()
    End Sub

    ''' <summary>
    ''' Fills the summary labels from the selected row's physician name and order count.
    ''' </summary>
    Private Sub lbxResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxResidents.SelectedIndexChanged
        If lbxResidents.SelectedRow >= 0 Then
            lblPhysicianValue.Text = lbxResidents.List(lbxResidents.SelectedRow)(DataColumns.PhysicianName)
            lblOrdersValue.Text = lbxResidents.List(lbxResidents.SelectedRow)(DataColumns.OrderCount)
        End If
    End Sub

    ''' <summary>
    ''' Changing the view does not run a query; it clears the results, disables Next and prompts the
    ''' user to tap search.
    ''' </summary>
    Private Sub cbxView_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxView.ItemActivated
        If cbxView.SelectedRow >= 0 Then 'Reset the results and prompt the user
            If Not IsNothing(lbxResidents.List) Then
                lbxResidents.List.Clear()
                lbxResidents.List = Nothing
            End If
            lbxResidents.DisplayHelperText(strTapSearch)
            btnNext.Enabled = False
            lblPhysicianValue.Text = ""
            lblOrdersValue.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Needs a selected view row and a selected result row; Next is disabled whenever the results
    ''' are cleared or empty.
    ''' </summary>
    Private Sub GoToDetails()
        FormLock()

        Dim isMyText As Integer = 0

        If cbxPhys.Text = strMyText Then
            isMyText = 1
        End If

        ' Passes the view code, resident ID, order library ID and physician ID from the selected
        ' row, plus 1 when the combo shows "My Orders" and 0 otherwise.
        frmRequestDetails.DisplayForm(CInt(cbxView.List(cbxView.SelectedRow)(1)), Convert.ToInt64(lbxResidents.List(lbxResidents.SelectedRow)(DataColumns.ResidentID)), Convert.ToInt64(lbxResidents.List(lbxResidents.SelectedRow)(DataColumns.OrderLibary_ID)), Convert.ToInt64(lbxResidents.List(lbxResidents.SelectedRow)(DataColumns.PhysicianID)), isMyText)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PerformNewRequestQuery()
    End Sub

    ''' <summary>
    ''' Like the view change, this clears the results, but it also stores the new PhysicianID at
    ''' once so the next search uses it.
    ''' </summary>
    Private Sub cbxPhys_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxPhys.ItemActivated
        If cbxPhys.SelectedRow >= 0 Then 'Reset the results and prompt the user
            If Not IsNothing(lbxResidents.List) Then
                lbxResidents.List.Clear()
                lbxResidents.List = Nothing
            End If
            lbxResidents.DisplayHelperText(strTapSearch)
            btnNext.Enabled = False
            PhysicianID = Convert.ToInt64(cbxPhys.List(cbxPhys.SelectedRow)(PhysicianColumns.ID))
            lblPhysicianValue.Text = ""
            lblOrdersValue.Text = ""
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens the shared form instance and hands it the requested view code through the display
    ''' callback.
    ''' </summary>
    Private Class FormOpener

        Private viewType As Integer

        Public Sub New(ByVal viewType As Integer)

            Me.viewType = viewType

            Dim form As FormRunner = FormRunner.GetFormRunner(GetType(frmRequestList))
            form.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            form.DisplayForm()
        End Sub

        ''' <summary>
        ''' Stores the view code on the form so that InitViewList can select the matching row.
        ''' </summary>
        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim runner As frmRequestList = CType(formRunner.GetForm, frmRequestList)
            runner.oldViewType = Me.viewType
        End Sub
    End Class
End Class
