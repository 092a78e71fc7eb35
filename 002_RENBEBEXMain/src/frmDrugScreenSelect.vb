' Lets the user search for drugs, collect chosen ones in a panel, and pass that panel on for a DUR
' check. A search copies the text box and the advanced options into DrugSearchCriteria, then sends
' a DrugSearchQuery transaction. DrugSearchQueryResponse fills lbxDrugSearch from the reply and
' asks for more pages with the same criteria when more rows exist. Rows move into lbxPanel through
' Add or activation and leave through Remove. One btnAdd serves both lists: its caption records
' which list was selected last, and its click acts on that caption.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Toolbar

Partial Public Class frmDrugScreenSelect
    Implements IFormReusable
    Implements IFormAfterDisplay
    Implements IMenuStandard
    Implements IToolbarHome
    Implements IFormPreDisplay

    ''' <summary>
    ''' Column positions within each result row; MedID is what gets screened and DrugDesc is what
    ''' both lists display.
    ''' </summary>
    Enum DrugList
        MedID = 0
        DrugDesc = 1
        GenericName = 2
        FormData = 3
        DURIcon = 4
        ClassID = 5
        ''' <summary>
        ''' Field count per row, used to size the result ParamList rather than naming a column.
        ''' </summary>
        NumFields = 6
    End Enum

    Private strNoSearch As String = "Enter search criteria and click the 'Search' button."
    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    Private strPanelHelper As String = "Press 'Add' to include drug in DUR check." + System.Environment.NewLine + "Press 'Next' to perform the DUR check."

    ''' <summary>
    ''' Both lists show only the DrugDesc column, set to the list's width less 22.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        lbxDrugSearch.Columns = New Columns()
        lbxDrugSearch.Columns.Add(New ColumnTextSimple("Drug Description", DrugList.DrugDesc))
        lbxDrugSearch.Columns(0).ColumnWidth = lbxDrugSearch.Width - 22
        lbxPanel.Columns = New Columns()
        lbxPanel.Columns.Add(New ColumnTextSimple("Drug Description", DrugList.DrugDesc))
        lbxPanel.Columns(0).ColumnWidth = lbxPanel.Width - 22
    End Sub

    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed
    End Sub
    ''' <summary>
    ''' Runs before the form is shown; it resets the search side but leaves lbxPanel's list as it
    ''' is.
    ''' </summary>
    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        ClearDrugSearch()
        SetDrugPanelHelper()
    End Sub
    Public Sub AfterDisplay() Implements IFormAfterDisplay.AfterDisplay
        'Give the search text box the focus
        txtDrugSearch.Focus()
    End Sub
    ''' <summary>
    ''' Each navigation path calls FormLock before handing control to another form.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        FormRunner.DisplayForm(GetType(frmDrugSelect))
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormLock()
        FormRunner.DisplayForm(GetType(frmHome))
    End Sub
    ''' <summary>
    ''' Search-list row that Add would copy into the panel; Nothing when no row is selected.
    ''' </summary>
    Private SelectedRow As Row
    Private Sub SelectRow(ByVal Row As Row)
        SelectedRow = Row
        ' btnAdd is shared with the panel, so whichever Select method ran last decides whether it
        ' is enabled.
        btnAdd.Enabled = Not IsNothing(Row)
    End Sub
    Private SelectedPanelRow As Row
    Private Sub SelectPanelRow(ByVal Row As Row)
        SelectedPanelRow = Row
        btnAdd.Enabled = Not IsNothing(Row)
    End Sub
    Private Sub ClearDrugSearch()
        pnlAdvanced.Visible = False
        txtDrugSearch.Text = ""
        rdoDrugBoth.Checked = True
        rdoRxBoth.Checked = True
        chkDiscontinued.Checked = False
        SetDrugSearchHelper(strNoSearch)
        btnDrugSearchClear.Enabled = False
        btnAdd.Enabled = False
        btnAdd.Text = "Add"
        ' The panel is empty exactly when its List is Nothing (RemoveFromPanel keeps this), so
        ' Next is available whenever the panel holds rows.
        btnNext.Enabled = lbxPanel.List IsNot Nothing
        DrugSearchPageNum = 0
    End Sub
    Private Sub verifyDrugSearchGoButton()
        ' VB compares Nothing with a string as an empty string, so an empty box disables both
        ' Search and Clear.
        If txtDrugSearch.Text = Nothing Then
            btnDrugSearchGo.Enabled = False
            btnDrugSearchClear.Enabled = False
        Else
            btnDrugSearchClear.Enabled = True
            btnDrugSearchGo.Enabled = True
        End If
    End Sub
    Private Sub txtDrugSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrugSearch.TextChanged
        verifyDrugSearchGoButton()
    End Sub
    Private Sub btnDrugSearchGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDrugSearchGo.Click
        pnlAdvanced.Visible = False
        NewDrugSearchQuery()
    End Sub
    Private Sub btnDrugSearchClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDrugSearchClear.Click
        pnlAdvanced.Visible = False
        ClearDrugSearch()
        txtDrugSearch.Focus()
    End Sub
    Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        pnlAdvanced.Visible = Not pnlAdvanced.Visible
    End Sub
    Private Sub pnlAdvanced_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlAdvanced.LostFocus
        pnlAdvanced.Visible = False
    End Sub
    Private Sub txtDrugSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrugSearch.GotFocus
        pnlAdvanced.Visible = False
    End Sub

    Private DrugSearchPageNum As Integer = 0
    ''' <summary>
    ''' Criteria are kept separately from the controls so later pages reuse the original search even
    ''' if the user changes the options in between.
    ''' </summary>
    Private DrugSearchCriteria As New Hashtable()
    Private Sub NewDrugSearchQuery()
        SetDrugSearchHelper("")
        PrepareForTrans(strSearching)
        DrugSearchPageNum = 0
        ' Hashtable.Add throws on a duplicate key, so the old criteria must be cleared before the
        ' four keys are added again.
        DrugSearchCriteria.Clear()
        'Populate the drug search criteria
        DrugSearchCriteria.Add("Drug", txtDrugSearch.Text.Trim)
        'Populate the Rx/OTC search criteria
        If rdoRxRx.Checked Then
            ' Rx, Nondrug and Discontinued are sent as code strings; the "Both" radio buttons fall
            ' through to "2".
            DrugSearchCriteria.Add("Rx", "0")
        ElseIf rdoRxOTC.Checked Then
            DrugSearchCriteria.Add("Rx", "1")
        Else
            DrugSearchCriteria.Add("Rx", "2")
        End If
        'Populate the Drug/Non-drug search criteria
        If rdoDrugDrug.Checked Then
            DrugSearchCriteria.Add("Nondrug", "0")
        ElseIf rdoDrugNondrug.Checked Then
            DrugSearchCriteria.Add("Nondrug", "1")
        Else
            DrugSearchCriteria.Add("Nondrug", "2")
        End If
        'Populate the discontinued search criteria
        If chkDiscontinued.Checked Then
            DrugSearchCriteria.Add("Discontinued", "1")
        Else
            DrugSearchCriteria.Add("Discontinued", "0")
        End If
        PerformDrugSearchQuery()
    End Sub
    ''' <summary>
    ''' Used for the first page and for each later page; only DrugSearchPageNum differs between
    ''' calls.
    ''' </summary>
    Private Sub PerformDrugSearchQuery()
        Dim DrugSearchQueryTran As New Transaction("DrugSearchQuery", 7, 6)
        'Populate transaction parameters
        DrugSearchQueryTran.setParameter(2, DrugSearchPageNum)
        If DrugSearchCriteria.ContainsKey("Drug") Then DrugSearchQueryTran.setParameter(3, DrugSearchCriteria("Drug"))
        If DrugSearchCriteria.ContainsKey("Rx") Then DrugSearchQueryTran.setParameter(4, DrugSearchCriteria("Rx"))
        If DrugSearchCriteria.ContainsKey("Nondrug") Then DrugSearchQueryTran.setParameter(5, DrugSearchCriteria("Nondrug"))
        If DrugSearchCriteria.ContainsKey("Discontinued") Then DrugSearchQueryTran.setParameter(6, DrugSearchCriteria("Discontinued"))
        ' Slot 5 receives a result ParamList with DrugList.NumFields columns, and the response
        ' reads slot 5 back as the row list.
        DrugSearchQueryTran.setParamIn(5, New ParamList(13, DrugList.NumFields))
        'Run the transaction
        DrugSearchQueryTran.run(Me, New TransactionEvent(AddressOf DrugSearchQueryResponse))
    End Sub
    Private Sub DrugSearchQueryResponse(ByVal trans As Transaction)
        'Check for errors in the transaction
        If trans.getErrorCode = "0" Then
            'No errors in transaction
            'If the session is invalid display an error and kick back to the home screen
            If trans.getSessionInvalid = "3" Then
                ' The session-invalid branch calls FinishedTrans itself and exits, so the
                ' FinishedTrans at the end is not reached a second time.
                FinishedTrans()
                MainHelper.PermissionDenied(trans.getErrorText())
                FormLock()
                FormRunner.DisplayForm(GetType(frmHome))
                Exit Sub
            End If
            Dim List As List = CType(trans.getParameter(5), List)
            Dim iNumRows As Integer = List.Count
            ' A first-page response with zero rows shows the no-results helper text.
            If iNumRows > 0 Then
                ' When the reply says more rows exist, a threshold count and the next-page
                ' callback are registered. A trailing "Searching" message row is also added, and
                ' the next reply removes it.
                If (trans.getBoolParameter(4, False)) Then
                    ' Worked example: 60 rows gives 35. 40 rows gives 15, which is under 25, so it
                    ' becomes round(20) = 20. 25 rows gives round(12.5) = 12 under VB's
                    ' round-to-even. Rows already in the list are then added on top.
                    Dim iCount As Integer = iNumRows - 25
                    If iCount < 25 Then iCount = CType(Math.Round(iNumRows / 2), Integer)
                    If Not IsNothing(lbxDrugSearch.List) Then
                        iCount += lbxDrugSearch.List.Count
                    End If
                    lbxDrugSearch.SetAdditionalRowsAvailable(iCount, AddressOf RxDrugSearchRequestNewPage)
                    List.Add(New RowMessage("Searching Message", lbxDrugSearch.Width - 20, strSearching))
                End If
                If DrugSearchPageNum = 0 Then
                    'Set the list to the results
                    lbxDrugSearch.List = List
                    ' A first page replaces the list and selects its first row, which enables Add
                    ' through SelectedIndexChanged.
                    lbxDrugSearch.ClickItem(0)
                    lbxDrugSearch.Focus()
                Else
                    'Remove the Search message and append the new page
                    lbxDrugSearch.List.RemoveAt(lbxDrugSearch.List.Count - 1)
                    lbxDrugSearch.AddList(List)
                End If
            Else
                If DrugSearchPageNum = 0 Then
                    'No results 
                    SetDrugSearchHelper(strNoResults)
                Else
                    'Remove the Search message and keep the rows already shown
                    lbxDrugSearch.List.RemoveAt(lbxDrugSearch.List.Count - 1)
                    ' The same list is assigned back after its trailing row is removed, the
                    ' pattern RemoveFromPanel also uses.
                    lbxDrugSearch.List = lbxDrugSearch.List
                End If
            End If
        Else
            If trans.getErrorText <> "" Then
                MsgBox("Search failed - error was: " + trans.getErrorText())
            Else
                MsgBox("Search failed - unknown error")
            End If
        End If
        FinishedTrans()
    End Sub
    ''' <summary>
    ''' Callback given to SetAdditionalRowsAvailable: it advances the page and reruns the query with
    ''' the stored criteria.
    ''' </summary>
    Private Sub RxDrugSearchRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
        DrugSearchPageNum += 1
        PerformDrugSearchQuery()
    End Sub
    Private Sub SetDrugSearchHelper(ByVal strText As String)
        ' Showing helper text clears the search selection, which also disables btnAdd.
        SelectRow(Nothing)
        lbxDrugSearch.DisplayHelperText(strText)
    End Sub
    Private Sub lbxDrugSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxDrugSearch.SelectedIndexChanged
        ' An iRowPointer of -1 means no row is selected.
        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer
        If iRowPointer > -1 Then
            SelectRow(lbxDrugSearch.List(iRowPointer))
            ' Selecting a search row switches the shared button back to "Add" after any panel
            ' selection.
            btnAdd.Text = "Add"
        Else
            SelectRow(Nothing)
        End If
    End Sub
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ScreenDrugs()
    End Sub
    Private Sub lbxDrugSearch_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxDrugSearch.ItemActivated
        AddToPanel()
    End Sub
    Private Sub ScreenDrugs()
        If lbxPanel.List Is Nothing Then
            Exit Sub
        End If
        Dim iNumRows As Integer
        Dim strDrugList As String = ""
        Dim i As Integer
        iNumRows = lbxPanel.List.Count
        ' At least two panel rows are needed; one row shows a message instead of screening.
        If iNumRows <= 1 Then
            MsgBox("Select two or more drugs.", MsgBoxStyle.Information, "Drug Screening")
        Else
            For i = 0 To iNumRows - 1
                ' Builds a comma-separated MedID string with a trailing comma, for example MedIDs
                ' 101 and 205 give "101,205,".
                strDrugList = strDrugList & lbxPanel.List(i)(DrugList.MedID).ToString & ","
            Next
            If Len(strDrugList) > 0 Then
                FormLock()
                ' The form is locked before frmDrugScreenResult takes over the screening.
                frmDrugScreenResult.ScreenDrugs(strDrugList)
            Else
                MsgBox("No drugs to screen.", MsgBoxStyle.Information, "Drug Screening")
            End If
        End If
    End Sub
    Private Sub AddToPanel()
        If Not SelectedRow Is Nothing Then
            ' The selected row is wrapped in a one-item List because the panel appends through
            ' AddList. There is no duplicate check, so the same drug can be added more than once.
            Dim tmpList As New List(1)
            tmpList.Add(SelectedRow)
            lbxPanel.AddList(tmpList)
            ' Next becomes available only once the panel holds two or more rows, matching the
            ' check in ScreenDrugs.
            btnNext.Enabled = lbxPanel.List.Count > 1
        End If
    End Sub
    Private Sub RemoveFromPanel()
        If Not SelectedPanelRow Is Nothing Then
            lbxPanel.List.Remove(SelectedPanelRow)
            If lbxPanel.List.Count > 0 Then
                lbxPanel.List = lbxPanel.List
            Else
                ' An emptied panel is set to Nothing so that ScreenDrugs, ClearDrugSearch and the
                ' check below treat it as empty.
                lbxPanel.List = Nothing
            End If
            SelectedPanelRow = Nothing
        End If
        If lbxPanel.List Is Nothing Then
            btnNext.Enabled = False
            btnAdd.Text = "Add"
        Else
            ' With rows still in the panel, Add/Remove stays disabled until the user picks another
            ' row.
            btnAdd.Enabled = False
            btnNext.Enabled = lbxPanel.List.Count > 1
        End If
    End Sub
    Private Sub lbxPanel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxPanel.SelectedIndexChanged
        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer
        If iRowPointer > -1 Then
            SelectPanelRow(lbxPanel.List(iRowPointer))
            ' Selecting a panel row turns the shared button into "Remove".
            btnAdd.Text = "Remove"
        Else
            SelectPanelRow(Nothing)
        End If
    End Sub
    Private Sub lbxPanel_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxPanel.ItemActivated
        RemoveFromPanel()
    End Sub
    Private Sub SetDrugPanelHelper()
        SelectPanelRow(Nothing)
        lbxPanel.DisplayHelperText(strPanelHelper)
    End Sub
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The caption, set by the last list selection, decides whether the click adds a search row
        ' or removes a panel row.
        If btnAdd.Text = "Add" Then
            AddToPanel()
        Else
            RemoveFromPanel()
        End If
    End Sub
End Class
