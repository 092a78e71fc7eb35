' Lets the user build an order's diagnosis list by picking rows from one of three sources chosen
' by radio buttons: the resident's history, a browsable library tree, or a paged code and
' description search. SetOrderData must run before PreDisplay. PreDisplay loads the order's
' existing diagnoses into lbxDx, either from memory or through OrderDxQuery, then runs
' ResidentDxQuery. That response fills the history list and sets DiagnosisLibrary_ID, which the
' library and search queries both read. Every selection passes through SelectRow into SelectedRow,
' AddDx copies it into lbxDx unless its code is already there, and Next writes lbxDx back to
' Order.DxList and DxActive before closing.
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Table

Public Class frmDiagnosis
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements IMenuStandard
    Implements IOrderForm
    Implements IFormPreDisplay
    Implements IFormNeedsCloseConfirm
    Implements IFormReusable

#Region "Fields"

    ''' <summary>
    ''' Shared by the history, library and search lists, so it holds whichever list last raised a
    ''' selection; AddDx reads it and picks the code column by which radio button is checked.
    ''' </summary>
    Private SelectedRow As Row
    ''' <summary>
    ''' The lbxDx row that RemoveDx will take out; it is reset to Nothing after each removal.
    ''' </summary>
    Private SelectedDxRow As Row
    ''' <summary>
    ''' Set only by SetOrderData and dereferenced by PreDisplay and the queries, so it must be
    ''' assigned before the form is shown; NewDiagnosisLibraryQuery is the only method that checks
    ''' it for Nothing.
    ''' </summary>
    Private Order As clsOrderLegacy

    Private strNoSearch As String = "Enter search criteria and click the 'Search' button."
    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    Private strNoHx As String = "The resident has no current diagnoses. Select 'Search' to find a new diagnosis."
    ''' <summary>
    ''' When True, showing the library panel does not reload the root library. It is set when the
    ''' resident has no library (ID 0) and after any library page loads, so returning to the tab
    ''' keeps the current position.
    ''' </summary>
    Private bSuppressLibraryLogic As Boolean = False

    ''' <summary>
    ''' Set by FormRedisplayed and cleared by the resident query response or by LibraryTabActivated;
    ''' while True and library rows exist, activating the tab reloads the root library.
    ''' </summary>
    Private bRedisplay As Boolean = False
    Private strNoResultsLibrary As String = "There is no diagnosis library set up." + ControlChars.NewLine + _
        "You can check for diagnoses by clicking 'History' or search for diagnoses by clicking 'Search'."

#End Region

#Region "Query parameters"

    ''' <summary>
    ''' Comes from the resident query response; 0 means the resident has no library, which disables
    ''' the library radio and is also sent to the search query.
    ''' </summary>
    Private DiagnosisLibrary_ID As Int64

#End Region

#Region "Diagnosis Search vars"
    ''' <summary>
    ''' Zero for the first page of a search; DxSearchQueryRequestNewPage increments it for each
    ''' further page.
    ''' </summary>
    Dim PageNumber As Integer = 0
    ''' <summary>
    ''' Filled once per new search, so later pages reuse the same code and description even if the
    ''' text boxes change afterwards.
    ''' </summary>
    Dim SearchCriteria As New Hashtable()

#End Region

#Region "Constructor"

    Public Sub New()

        MyBase.New()

        InitializeComponent()

        ' Each list's column set is built here. The description width is the list width less room
        ' for the 52-pixel code column.
        lbxHx.Columns = New Columns
        lbxHx.Columns.Add(New ColumnTextSimple("DxCode", 0, 52))
        lbxHx.Columns.Add(New ColumnTextSimple("Description", 1, lbxHx.Width - 78))

        lbxLibrary.Columns = New Columns
        ' The library list puts a ColumnGroup image first; its code and description columns read
        ' fields 3 and 0, the positions DxList gives for ICD9_Code and LibraryDisplay_Desc.
        lbxLibrary.Columns.Add(New ColumnGroup)
        lbxLibrary.Columns.Add(New ColumnTextSimple("DxCode", 3, 52))
        lbxLibrary.Columns.Add(New ColumnTextSimple("Description", 0, lbxLibrary.Width - 97))
        ' Clicks on any of the three library columns go to OnLibraryClick, which only navigates
        ' when the row is a group row.
        AddHandler lbxLibrary.Columns(0).ColumnMouseEvent, AddressOf OnLibraryClick
        AddHandler lbxLibrary.Columns(1).ColumnMouseEvent, AddressOf OnLibraryClick
        AddHandler lbxLibrary.Columns(2).ColumnMouseEvent, AddressOf OnLibraryClick

        lbxSearch.Columns = New Columns
        lbxSearch.Columns.Add(New ColumnTextSimple("DxCode", 0, 52))
        lbxSearch.Columns.Add(New ColumnTextSimple("Description", 1, lbxSearch.Width - 78))

        lbxDx.Columns = New Columns
        lbxDx.Columns.Add(New ColumnTextSimple("DxCode", 0, 52))
        ' A wider margin is taken here than in the other lists to leave room for the two reorder
        ' arrow columns that follow.
        lbxDx.Columns.Add(New ColumnTextSimple("Description", 1, lbxDx.Width - 116))
        lbxDx.Columns.Add(New ColumnSequenceUp)
        lbxDx.Columns.Add(New ColumnSequenceDown)

    End Sub

#End Region

#Region "SetOrder"

    Public Sub SetOrderData(ByVal Order As clsOrderLegacy) Implements IOrderForm.SetOrderData

        Me.Order = Order

    End Sub

#End Region

    ''' <summary>
    ''' Empties the chosen-diagnosis list so PreDisplay can refill it for the newly selected order,
    ''' and flags the library for a fresh root load.
    ''' </summary>
    Public Sub FormRedisplayed() Implements IFormReusable.FormRedisplayed

        ''this form needs data populated once when order selected in this path
        ''this flag will repopulate if library had previously been accessed
        If Not IsNothing(lbxDx.List) Then
            lbxDx.List.Clear()
            lbxDx.List = Nothing
        End If
        bRedisplay = True

    End Sub

    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay

        ' If the history radio was not already checked, this raises CheckedChanged and
        ' SearchPanelDisplay hides both the search and library panels, leaving the history list
        ' showing.
        rdoHx.Checked = True

        ' Type 1 orders show the drug bar bound to the order; every other type shows its OrderType
        ' text instead.
        If Order.ClinicalOrder_Type = 1 Then
            DrugBarCurrent.DrugData = Order
            DrugBarCurrent.Visible = True
            lblOrderType.Visible = False
        Else
            lblOrderType.Text = Order.OrderType
            lblOrderType.Visible = True
            DrugBarCurrent.Visible = False
        End If

        ' A DxActive of 0 means nothing is held in memory, so saved orders (ID above 0) fetch
        ' their diagnoses from the server. Otherwise the rows kept by an earlier Next are shown
        ' again.
        If Order.DxActive = 0 Then
            If Order.ClinicalOrder_ID > 0 Then
                PerformOrderDxQuery()
            End If
        Else
            Dim myDx As Row, Dx As List
            ' AddList takes a list, so each row is wrapped in its own one-row List before being
            ' appended.
            For Each myDx In Order.DxList
                Dx = New List(2)
                Dx.Add(myDx)
                lbxDx.AddList(Dx)
            Next
        End If

        ' Always runs last; its response sets DiagnosisLibrary_ID and the library radio's Enabled
        ' state.
        PerformResidentDxQuery()

    End Sub

#Region "Button clicks"

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If ConfirmClose() Then
            ExitForm()
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

        ' The order's list is rebuilt from scratch, so removals and reorderings in lbxDx carry
        ' over. With an empty lbxDx (Nothing), DxActive stays 0 and PreDisplay will query the
        ' server again next time.
        Order.DxList.Clear()
        Order.DxActive = 0

        If Not lbxDx.List Is Nothing Then
            Dim myDx As Row, Dx As List
            For Each myDx In lbxDx.List
                Dx = New List(2)
                Dx.Add(myDx)
                Order.DxList.Add(myDx)
                Order.DxActive += 1
            Next
        End If

        ExitForm()

    End Sub

    ''' <summary>
    ''' Locks the form through FormLock before closing; both Back, after confirmation, and Next
    ''' leave through here.
    ''' </summary>
    Private Sub ExitForm()
        FormLock()
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Returns True unconditionally, so every close of this form is treated as needing
    ''' confirmation.
    ''' </summary>
    Public Function NeedsCloseConfirm() As Boolean Implements IFormNeedsCloseConfirm.NeedsCloseConfirm

        Return True

    End Function

#Region "Radio checks"

    Private Sub rdoHx_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoHx.CheckedChanged

        SearchPanelDisplay()

    End Sub

    Private Sub rdoSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSearch.CheckedChanged

        SearchPanelDisplay()

    End Sub

    ''' <summary>
    ''' History checked hides both panels. Search checked shows the search panel and resets it.
    ''' Library checked shows the library panel and, unless suppressed, restarts browsing at the
    ''' resident's root library.
    ''' </summary>
    Private Sub SearchPanelDisplay()

        Dim bSearch As Boolean, bLibrary As Boolean

        bSearch = rdoSearch.Checked
        bLibrary = rdoLibrary.Checked

        pnlSearch.Visible = bSearch
        pnlLibrary.Visible = bLibrary

        If bSearch Then
            ClearDxSearch()
        End If

        If bLibrary Then
            If Not bSuppressLibraryLogic Then
                ' Library_ID is kept as a string because HandleNext also fills it from row values.
                Library_ID = DiagnosisLibrary_ID.ToString
                NewDiagnosisLibraryQuery()
            End If
            LibraryTabActivated()
        End If

    End Sub

#End Region

#Region "Lists as collections"

    ''' <summary>
    ''' Ignored while Loading is set, leaving SelectedRow and the Add buttons unchanged. Each panel
    ''' enables only its own Add button, chosen by which radio is checked.
    ''' </summary>
    Private Sub SelectRow(ByVal Row As Row)

        If Loading Then Exit Sub

        SelectedRow = Row

        If rdoHx.Checked Then
            btnHxAdd.Enabled = Not IsNothing(Row)
        ElseIf rdoLibrary.Checked Then
            btnLibraryAdd.Enabled = False
            ' Library rows with no value in field 3 (ICD9_Code) cannot be added, so their Add
            ' button stays disabled.
            If Not IsNothing(Row) AndAlso Row(3) <> Nothing Then
                btnLibraryAdd.Enabled = True
            End If
        Else
            btnSearchAdd.Enabled = Not IsNothing(Row)
        End If

    End Sub

    Private Sub SelectDxRow(ByVal Row As Row)

        If Loading Then Exit Sub

        SelectedDxRow = Row
        btnRemove.Enabled = Not IsNothing(Row)

    End Sub

#End Region

#Region "Resident Diagnosis List Query"

    Private Sub PerformResidentDxQuery()

        PrepareForTrans()

        Dim Trans As New Transaction("ResidentDxQuery", 3, 4)

        Trans.setParameter(2, Order.Resident_ID)
        Trans.setParamIn(3, New ParamList(13, 2))
        Trans.setParamIn(4, New ParamList(1, 1))
        Trans.run(Me, AddressOf ResidentDxQueryResponse)

    End Sub

    Private Sub ResidentDxQueryResponse(ByVal trans As Transaction)

        'Response params: (...,Hx_List(TypeCodes.[List]), Diagnosis_Library_ID(Integer))
        If trans.getErrorCode <> "0" Then

            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Diagnosis history retrieval failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Diagnosis history retrieval failed - unknown error")
            End If

        Else
            ' Parameter 3 holds the history rows; an empty list shows the no-history text and
            ' moves the user to the search panel.
            Dim Hx As List = trans.getParameter(3)

            If Hx.Count > 0 Then
                lbxHx.List = Hx
            Else
                lbxHx.DisplayHelperText(strNoHx)
                rdoSearch.Checked = True
                SearchPanelDisplay()
            End If

            Dim LibraryID As List = trans.getParameter(4)
            ' The library ID is the first field of the first row. An empty list means no
            ' library, so the ID is 0.
            If LibraryID.Count > 0 Then
                ' ConvLong falls back to 0 when the first field cannot be converted, which is the
                ' same as having no library.
                DiagnosisLibrary_ID = RENBEBEX.Classes.Helper.ConvLong(LibraryID(0)(0), 0)
            Else
                DiagnosisLibrary_ID = 0
            End If

            'enable tab if a Library_ID was passed
            rdoLibrary.Enabled = DiagnosisLibrary_ID > 0

            'if library doesn't exist, don't show error message
            bSuppressLibraryLogic = (DiagnosisLibrary_ID = 0)
            ' A completed resident query counts as a fresh display, so the pending library reload
            ' is dropped.
            bRedisplay = False

            FinishedTrans()
        End If

    End Sub

#End Region

#Region "Order Diagnosis List Query"

    Private Sub PerformOrderDxQuery()

        PrepareForTrans()

        Dim Trans As New Transaction("OrderDxQuery", 3, 3)

        Trans.setParameter(2, Order.ClinicalOrder_ID)
        Trans.setParamIn(3, New ParamList(13, 2))
        Trans.run(Me, AddressOf OrderDxQueryResponse)

    End Sub

    Private Sub OrderDxQueryResponse(ByVal trans As Transaction)

        If trans.getErrorCode <> "0" Then

            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Order diagnosis retrieval failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Order diagnosis retrieval failed - unknown error")
            End If

        Else
            ' The server result replaces the order's list, and DxActive follows its count; for
            ' example, 3 rows give DxActive 3 and three entries appended to lbxDx.
            Order.DxList = trans.getParameter(3)

            Order.DxActive = Order.DxList.Count

            If Order.DxActive > 0 Then
                Dim myDx As Row, Dx As List
                For Each myDx In Order.DxList
                    Dx = New List(2)
                    Dx.Add(myDx)
                    lbxDx.AddList(Dx)
                Next
            ElseIf Not IsNothing(lbxDx.List) Then
                ' With no diagnoses, lbxDx is set to Nothing rather than left empty, the same
                ' convention RemoveDx, AddDx and Next rely on.
                lbxDx.List.Clear()
                lbxDx.List = Nothing
            End If

            FinishedTrans()
        End If

    End Sub

#End Region

#Region "Diagnosis Search"

    ''' <summary>
    ''' Resets the inputs to their defaults ("containing" checked) and clears the selection, so the
    ''' search Add button starts disabled.
    ''' </summary>
    Private Sub ClearDxSearch()

        txtCode.Text = Nothing
        txtDesc.Text = Nothing
        chkContaining.Checked = True

        SelectRow(Nothing)
        lbxSearch.DisplayHelperText(strNoSearch)
        VerifySearchButtons()

    End Sub

    Private Sub VerifySearchButtons()

        Dim NewEnable As Boolean
        ' In Visual Basic a string equals Nothing when it is empty, so either box holding any text
        ' enables Search and Clear.
        NewEnable = (txtCode.Text <> Nothing) Or (txtDesc.Text <> Nothing)

        btnSearch.Enabled = NewEnable
        btnClear.Enabled = NewEnable

    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged
        VerifySearchButtons()
    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        VerifySearchButtons()
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ClearDxSearch()

    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        NewDxSearchQuery()

    End Sub

    Private Sub NewDxSearchQuery()

        PrepareForTrans()

        ' A new search always starts at page 0, so the response replaces the list instead of
        ' appending to it.
        PageNumber = 0
        SearchCriteria.Clear()

        ' The emptiness test comes before Trim, so a box of only spaces still adds a criterion,
        ' stored as an empty string.
        If txtCode.Text <> "" Then SearchCriteria.Add("Diagnosis_Code", txtCode.Text.Trim)
        If txtDesc.Text <> "" Then SearchCriteria.Add("Description", txtDesc.Text.Trim)

        PerformDxSearchQuery()

    End Sub

    Private Sub PerformDxSearchQuery()

        ' Setup the driving variables
        Dim Trans As New Transaction("DxSearchQuery", 9, 6)

        ' Setup the query parameters
        Trans.setParameter(2, Order.Resident_ID)
        ' The library ID is sent with every search, including 0 when the resident has none.
        Trans.setParameter(3, DiagnosisLibrary_ID)
        If SearchCriteria.ContainsKey("Diagnosis_Code") Then
            Trans.setParameter(4, SearchCriteria("Diagnosis_Code"))
        End If
        If SearchCriteria.ContainsKey("Description") Then
            Trans.setParameter(5, SearchCriteria("Description"))
        End If
        ' Read live on each call, so a page request uses the checkbox's current state rather than
        ' its state at the first search.
        Trans.setParameter(6, chkContaining.Checked)
        Trans.setParameter(7, PageNumber)
        Trans.setParameter(8, CInt(0))
        Trans.setParamIn(5, New ParamList(13, 2)) 'Data - 2 fields: DiagnosisList_Desc, Diagnosis Code

        ' Run the query
        Trans.run(Me, AddressOf DxSearchQueryResponse)

    End Sub

#Region "On Query Response - Dx Search"

    ''' <summary>
    ''' Positions of the search response parameters; the response reads Data (5) and MoreFlag (4).
    ''' The library response uses the same positions as literal numbers.
    ''' </summary>
    Public Enum SearchResponseParams

        ErrorCode       ' String      0
        ErrorText       ' String      1
        SessionStatus   ' String      2
        NumRows         ' Integer     3
        MoreFlag        ' Boolean     4
        Data            ' TypeCodes.List    5
        NumFields       ' (just for convenience)

    End Enum

    Private Sub DxSearchQueryResponse(ByVal trans As Transaction)

        If trans.getErrorCode <> "0" Then

            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Diagnosis search failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Diagnosis search failed - unknown error")
            End If

        Else
            Dim resultList As List = trans.getParameter(SearchResponseParams.Data)

            If resultList.Count > 0 Then
                ' When the server says more rows exist, the list is given an estimate of its total
                ' size plus a trailing Searching row. The callback then fetches the next page.
                If trans.getBoolParameter(SearchResponseParams.MoreFlag, False) Then
                    Dim iRowsLeft As Integer
                    ' Example: 60 rows give 60 - 25 = 35. 40 rows give 15, which is under 25, so
                    ' 40 / 2 = 20 is used. Assigning the Double result to an Integer rounds half
                    ' to even, so 41 / 2 gives 20.
                    iRowsLeft = resultList.Count - 25
                    If iRowsLeft < 25 Then
                        iRowsLeft = resultList.Count / 2
                    End If
                    ' On later pages the rows already listed, including the old Searching row, are
                    ' added to the estimate.
                    If PageNumber > 0 AndAlso Not IsNothing(lbxSearch.List) Then
                        iRowsLeft += lbxSearch.List.Count
                    End If
                    lbxSearch.SetAdditionalRowsAvailable(iRowsLeft, AddressOf DxSearchQueryRequestNewPage)
                    ' The Searching row must stay last, because the next page's response removes
                    ' the final row before appending.
                    resultList.Add(New RowMessage("Searching Message", lbxSearch.Width - 20, strSearching))
                End If

                ' Only the first page replaces the list and selects its first row; later pages
                ' drop the trailing Searching row and append.
                If PageNumber = 0 Then
                    ' Display the data
                    lbxSearch.List = resultList
                    ' Select the first item
                    lbxSearch.ClickItem(0)
                    lbxSearch.Focus()

                Else
                    ' Remove the search Searching message
                    lbxSearch.List.RemoveAt(lbxSearch.List.Count - 1)
                    ' Add the additional rows to the reference list
                    lbxSearch.AddList(resultList)

                End If

                FinishedTrans()

            Else
                FinishedTrans()
                If PageNumber = 0 Then
                    lbxSearch.DisplayHelperText(strNoResults)
                Else
                    ' An empty later page only drops the Searching row; assigning the list to
                    ' itself makes the control redraw it.
                    lbxSearch.List.RemoveAt(lbxSearch.List.Count - 1)
                    lbxSearch.List = lbxSearch.List
                End If

            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Called by the list when more rows are wanted; it reuses the stored criteria with the next
    ''' page number.
    ''' </summary>
    Private Sub DxSearchQueryRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)
        PageNumber += 1
        PerformDxSearchQuery()
    End Sub

#End Region

#Region "Add and Remove"

    ''' <summary>Adds the currently selected Dx to the Diagnosis list</summary>
    Private Sub AddDx()

        ' Library rows keep the code in field 3 (ICD9_Code). History and search rows keep it in
        ' field 0.
        If SelectedRow Is Nothing Then Exit Sub

        Dim AddOK As Boolean = True
        Dim Code As String

        If rdoLibrary.Checked Then

            Code = SelectedRow(3)

        Else

            Code = SelectedRow(0)

        End If

        If Code = Nothing Then

            AddOK = False

        Else

            ' Duplicates are found by comparing against field 0 of each row already in lbxDx, so
            ' every row there must carry its code in field 0.
            If Not lbxDx.List Is Nothing Then
                For Each Row As Row In lbxDx.List
                    If Row(0) = Code Then AddOK = False : Exit For
                Next
            End If

            If AddOK Then

                Dim List As New List(2)
                If rdoLibrary.Checked Then
                    ' Library rows are repacked as code then description so they match the
                    ' two-field layout of lbxDx; history and search rows are added as they are.
                    Dim Row As New Row(1)
                    Row.Add(SelectedRow(3)) 'ICD9_Code
                    Row.Add(SelectedRow(4)) 'ICD9_Desc
                    List.Add(Row)

                Else
                    List.Add(SelectedRow)
                End If
                lbxDx.AddList(List)
            Else
                MsgBox("Diagnosis already added.", MsgBoxStyle.Critical, "Dx Add Error")
            End If

        End If

    End Sub

    ''' <summary>Removes the currently selected Dx from the Diagnosis list</summary>
    Private Sub RemoveDx()

        If SelectedDxRow Is Nothing Then Exit Sub

        ' Assumes lbxDx.List exists, which holds whenever a row was selected in it.
        lbxDx.List.Remove(SelectedDxRow)

        If lbxDx.List.Count > 0 Then
            ' Assigning the list to itself refreshes the display; an emptied list becomes Nothing,
            ' which Next and AddDx treat as no diagnoses.
            lbxDx.List = lbxDx.List
        Else
            lbxDx.List = Nothing
        End If

        SelectedDxRow = Nothing

    End Sub

    Private Sub btnHxAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHxAdd.Click

        If SelectedRow Is Nothing OrElse lbxHx.SelectedRow >= 0 Then
            ' The list's highlighted row is used when there is one, or when no selection reached
            ' SelectRow; -1 means none.
            Dim count As Integer = lbxHx.SelectedRow
            If count < 0 Then Exit Sub
            SelectRow(lbxHx.List(count))
        End If

        AddDx()

    End Sub

    Private Sub lbxHx_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxHx.ItemActivated

        AddDx()

    End Sub

    Private Sub lbxHx_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxHx.SelectedIndexChanged

        ' A negative pointer means nothing is selected, which clears SelectedRow and disables the
        ' matching Add button.
        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer

        If iRowPointer >= 0 Then
            SelectRow(lbxHx.List(iRowPointer))
        Else
            SelectRow(Nothing)
        End If

    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        RemoveDx()

    End Sub

    Private Sub lbxDx_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxDx.SelectedIndexChanged

        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer

        If iRowPointer >= 0 Then
            SelectDxRow(lbxDx.List(iRowPointer))
        Else
            SelectDxRow(Nothing)
        End If

    End Sub

    Private Sub btnSearchAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchAdd.Click

        AddDx()

    End Sub

    Private Sub lbxSearch_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxSearch.ItemActivated
    End Sub

    Private Sub lbxSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxSearch.SelectedIndexChanged

        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer

        If iRowPointer >= 0 Then
            SelectRow(lbxSearch.List(iRowPointer))
        Else
            SelectRow(Nothing)
        End If

    End Sub

    Private Sub btnLibraryAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLibraryAdd.Click

        AddDx()

    End Sub

    Private Sub lbxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxLibrary.SelectedIndexChanged

        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer

        If iRowPointer >= 0 Then
            SelectRow(lbxLibrary.List(iRowPointer))
        Else
            SelectRow(Nothing)
        End If

    End Sub

#End Region


#Region "Library Logic"

#Region "Lists as collections"

    ''' <summary>
    ''' Runs for a click in any library column; a negative RowPointer means the click hit no row.
    ''' </summary>
    Private Sub OnLibraryClick(ByVal sender As Object, ByVal e As ColumnMouseEventArgs)

        'select the proper row to get to select events to fire
        If e.RowPointer < 0 Then Exit Sub
        Dim Row As Row = e.List.Item(e.RowPointer)

        HandleNext(Row)

    End Sub

#End Region

    ''' <summary>
    ''' Field positions of a library row, as requested in PerformDiagnosisLibraryQuery and read by
    ''' HandleNext, AddDx and ColumnGroup.
    ''' </summary>
    Private Enum DxList
        LibraryDisplay_Desc = 0
        LibraryID = 1
        LibraryType = 2
        ICD9_Code = 3
        ICD9_Desc = 4
        RowNum = 5
        NumFields = 6
    End Enum

    Private Sub HandleNext(ByVal Row As Row)

        'handle library logic
        If rdoLibrary.Checked = True Then
            ' Type "1" rows open a child library: the current ID is pushed so a type "9" row can
            ' return to it.
            If Row(DxList.LibraryType) = "1" Then
                Library_IDs.Push(Library_ID)
                Library_ID = Row(DxList.LibraryID)
                NewDiagnosisLibraryQuery()
            ElseIf Row(DxList.LibraryType) = "9" Then
                If Library_IDs.Count > 0 Then
                    Library_ID = Library_IDs.Pop
                Else
                    ' With nothing left on the stack, "up" goes back to the resident's root
                    ' library.
                    Library_ID = DiagnosisLibrary_ID.ToString
                End If
                NewDiagnosisLibraryQuery()
            End If
        End If

    End Sub

#End Region

#Region "Library Tab Logic"

#Region "Library Tab New Search Query"

    Private Sub LibraryTabActivated()

        'the library is displayed only once, when it is selected after
        'history selection. This flag will cause it to be displayed whenever
        'activated if history has been selected.
        If bRedisplay And Not IsNothing(lbxLibrary.List) Then
            bRedisplay = False
            Library_ID = DiagnosisLibrary_ID.ToString
            NewDiagnosisLibraryQuery()
        ElseIf bSuppressLibraryLogic Then
            Exit Sub
        End If

        ' Restores the Add button state for the library panel, re-selecting the highlighted row or
        ' the first row.
        If IsNothing(lbxLibrary.List) Then
            SelectRow(Nothing)
        ElseIf lbxLibrary.List.Count > 0 Then
            lbxLibrary.Focus()
            If lbxLibrary.SelectedRow < 0 Then
                lbxLibrary.SelectRow(0)
            Else
                SelectRow(lbxLibrary.List(lbxLibrary.SelectedRow))
            End If

        Else
            SelectRow(Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Empties the stack of parent library IDs.
    ''' </summary>
    Private Sub ClearLibraryStack()
        Do While Library_IDs.Count > 0
            Library_IDs.Pop()
        Loop
    End Sub

    Private Sub SetLibrarySearchHelper(ByVal strText As String)
        lbxLibrary.DisplayHelperText(strText)
    End Sub

    Private Sub NewDiagnosisLibraryQuery()

        ' Leaves without a query when no order has been set yet.
        If IsNothing(Order) Then Exit Sub

        ' Initialize and clear the screen for the starting display
        SelectRow(Nothing)

        ' Prepare for the new query and activate the wait cursor
        PrepareForTrans(strSearching)

        ' Clear the search criteria and start the new page number with zero
        LibraryPageNumber = 0
        LibrarySearchCriteria.Clear()
        ' The library ID is stored as criteria so page requests reuse the same library while
        ' LibraryPageNumber advances.
        LibrarySearchCriteria.Add("DiagnosisLibrary_ID", Library_ID)

        ' Perform the diagnosis library retrieval
        PerformDiagnosisLibraryQuery()

    End Sub

#End Region

#Region "Library Tab Query"

    ''' <summary>
    ''' Library_ID is the library currently shown, and Library_IDs stacks its parents for "up"
    ''' navigation. The page number and criteria work like the search ones but for the library.
    ''' </summary>
    Dim Library_ID As String
    Dim Library_IDs As New Stack
    Dim LibraryPageNumber As Integer = 0
    Dim LibrarySearchCriteria As New Hashtable()

    Private Sub PerformDiagnosisLibraryQuery()

        ' Setup the driving variables
        Dim Trans As New Transaction("DiagnosisLibraryQuery", 4, 6)

        ' Setup the query parameters
        Trans.setParameter(2, LibraryPageNumber)
        ' The ID is sent only when present in the criteria; NewDiagnosisLibraryQuery always adds
        ' it.
        If LibrarySearchCriteria.ContainsKey("DiagnosisLibrary_ID") Then
            Trans.setParameter(3, LibrarySearchCriteria("DiagnosisLibrary_ID"))
        End If

        Trans.setParamIn(5, New ParamList(13, 6)) 'Data - 6 fields: DxLib_Desc, DxLibraryID, DxLibType, Dx Code, Dx Desc, RowNum

        ' Run the query
        Trans.run(Me, AddressOf DiagnosisLibraryQueryResponse)

    End Sub

    Public Class ColumnGroup
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased
        ''' <summary>
        ''' Picks the row's icon from its LibraryType: 1 gets a down arrow and 9 an up arrow; any
        ''' other type, such as a diagnosis row, gets an empty name.
        ''' </summary>
        Public Overrides Function RetrieveExternal(ByVal row As Row) As String
            Dim iLibraryType As Integer = CType(row(DxList.LibraryType), Integer)
            If iLibraryType = 1 Then
                Return "IconArrowDown.gif"
            ElseIf iLibraryType = 9 Then
                Return "IconArrowUp.gif"
            Else
                Return ""
            End If
        End Function
    End Class

#End Region

#Region "On Query Response - Library"

    Private Sub DiagnosisLibraryQueryResponse(ByVal trans As Transaction)

        If trans.getErrorCode <> "0" Then
            FinishedTrans()

            If trans.getErrorText <> "" Then
                MsgBox("Library Search failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Library Search failed - unknown error")
            End If

        Else
            ' Success! Get the parameters
            Dim resultList As List = trans.getParameter(5)

            If resultList.Count > 0 Then

                ' The paging follows DxSearchQueryResponse: parameter 4 is the more-rows flag, the
                ' total is estimated the same way, and a Searching row is appended last.
                If trans.getBoolParameter(4, False) Then
                    Dim iRowsLeft As Integer
                    iRowsLeft = resultList.Count - 25
                    If iRowsLeft < 25 Then
                        iRowsLeft = resultList.Count / 2
                    End If
                    If LibraryPageNumber > 0 AndAlso Not IsNothing(lbxLibrary.List) Then
                        iRowsLeft += lbxLibrary.List.Count
                    End If
                    lbxLibrary.SetAdditionalRowsAvailable(iRowsLeft, AddressOf DiagnosisLibraryQueryRequestNewPage)
                    resultList.Add(New RowMessage("Searching Message", lbxLibrary.Width - 20, strSearching))
                End If

                If LibraryPageNumber = 0 Then
                    ' Display the data
                    lbxLibrary.List = resultList
                    ' Select the first item
                    lbxLibrary.ClickItem(0)
                    lbxLibrary.Focus()
                Else
                    ' Remove the search Searching message
                    lbxLibrary.List.RemoveAt(lbxLibrary.List.Count - 1)
                    ' Add the additional rows to the reference list
                    lbxLibrary.AddList(resultList)

                End If

                FinishedTrans()

                ' Once any library page has loaded, later tab activations keep the current
                ' position instead of reloading the root.
                bSuppressLibraryLogic = True

            Else
                FinishedTrans()
                ' An empty page after the first leaves the rows already shown and only drops the
                ' Searching row. Only an empty first page shows the no-library text.
                If LibraryPageNumber = 0 Then
                    SetLibrarySearchHelper(strNoResultsLibrary)
                Else
                    lbxLibrary.List.RemoveAt(lbxLibrary.List.Count - 1)
                    lbxLibrary.List = lbxLibrary.List
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Fetches the next page of the current library using the stored criteria.
    ''' </summary>
    Private Sub DiagnosisLibraryQueryRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)

        LibraryPageNumber += 1
        PerformDiagnosisLibraryQuery()

    End Sub

#End Region

#End Region

#Region "Column classes"

    ''' <summary>
    ''' Shows a greyed arrow on the first row, where moving up is impossible; a click moves the row
    ''' up one place in the list.
    ''' </summary>
    Private Class ColumnSequenceUp
        Inherits RENBEBEX.Classes.Table.ColumnImage

        Public Overrides Function RetrieveExternal(ByVal list As List, ByVal iPointer As Integer, ByVal row As Row) As String
            If iPointer = 0 Then
                Return "IconArrowUpDisabled.gif"
            Else
                Return "IconArrowUp.gif"
            End If
        End Function

        Private Sub SequenceUp_ColumnMouseEvent( _
            ByVal sender As Object, _
            ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent

            ' Marks the mouse event as cancelled before the row is moved.
            e.Cancel = True

            Dim iSelectedIndex As Integer = e.RowPointer
            Dim iTotal As Integer = e.List.Count
            If iSelectedIndex <= 0 Then Exit Sub

            Dim row As Row
            row = e.List.Item(iSelectedIndex)
            e.List.Remove(row)
            ' Example: with rows A, B, C, clicking up on index 2 removes C and inserts it at 1,
            ' giving A, C, B.
            e.List.Insert(iSelectedIndex - 1, row)

            ' The list is changed in place, so the control is told its contents changed in order
            ' to redraw.
            CType(e.lbxControl, ListBoxExt).OnNewContents()

        End Sub

    End Class

    ''' <summary>
    ''' Mirror of ColumnSequenceUp: the last row shows a greyed arrow and a click moves the row down
    ''' one place.
    ''' </summary>
    Private Class ColumnSequenceDown
        Inherits RENBEBEX.Classes.Table.ColumnImage

        Public Overrides Function RetrieveExternal(ByVal list As List, ByVal iPointer As Integer, ByVal row As Row) As String
            If iPointer = list.Count - 1 Then
                Return "IconArrowDownDisabled.gif"
            Else
                Return "IconArrowDown.gif"
            End If
        End Function

        Private Sub SequenceDown_ColumnMouseEvent( _
            ByVal sender As Object, _
            ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent

            e.Cancel = True

            Dim iSelectedIndex As Integer = e.RowPointer
            Dim iTotal As Integer = e.List.Count
            ' The last row (index Count - 1) cannot move down, so nothing changes.
            If iSelectedIndex >= iTotal - 1 Then Exit Sub

            Dim row As Row
            row = e.List.Item(iSelectedIndex)
            e.List.Remove(row)
            ' Example: with rows A, B, C, clicking down on index 0 removes A and inserts it at 1,
            ' giving B, A, C.
            e.List.Insert(iSelectedIndex + 1, row)

            CType(e.lbxControl, ListBoxExt).OnNewContents()

        End Sub

    End Class

#End Region

End Class
