' Searches a drug master list by description, with filters for prescription or OTC, drug or
' nondrug, and discontinued items, and opens drug details for the row the user picks. Each time
' the form is shown, PreDisplay resets it. The Search button saves the filters in a hashtable, and
' PerformDrugSearchQuery turns them into parameters for a list transaction whose response goes to
' DrugSearchQueryResponse. Page zero replaces the list box contents and later pages are appended.
' When the server reports more matches, the list box is given a row threshold and a callback that
' raises the page number and reruns the query with the saved criteria.
Option Strict On
Option Explicit On 
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar

Public Class frmDrugSelect
    Implements FormTypes.IFormReusable, FormTypes.IFormAfterDisplay, Menu.IMenuStandard, Toolbar.IToolbarHome, FormTypes.IFormPreDisplay

#Region " Declarations "
    ''' <summary>
    ''' Column positions in a result row; DisplayDrugInfo reads MedID and DrugDesc by these indices.
    ''' </summary>
    Enum DrugList
        MedID = 0
        DrugDesc = 1
        GenericName = 2
        FormData = 3
        DURIcon = 4
        ClassID = 5
        NumFields
    End Enum
#End Region

#Region " Class Data "
    ''' <summary>
    ''' Holds the chosen result row, or Nothing when no row is selected; the Next button is enabled
    ''' only when this is set.
    ''' </summary>
    Private SelectedRow As Table.Row

    Private strNoSearch As String = "Enter search criteria and click the 'Search' button."
    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."

    ''' <summary>
    ''' Zero means the response replaces the list; any higher value means the response is appended
    ''' after the rows already shown.
    ''' </summary>
    Private DrugSearchPageNum As Integer = 0
    ''' <summary>
    ''' Saved so that later pages repeat the first page's search even if the user changes the
    ''' controls in the meantime.
    ''' </summary>
    Private DrugSearchCriteria As New Hashtable

#End Region

    Public Sub New()
        MyBase.New()

        '
        'This call is required by the Windows Form Designer.
        '
        InitializeComponent()

        Me.lbxDrugSearch.Columns = New Table.Columns
        Me.lbxDrugSearch.Columns.Add(New Table.ColumnTextSimple("Drug Description", 1))
        Me.lbxDrugSearch.Columns(0).ColumnWidth = Me.lbxDrugSearch.Width - 22
    End Sub

#Region " IFormReusable Interface "
    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed
    End Sub
#End Region

#Region " IFormPreDisplay Interface "
    ''' <summary>
    ''' Resets the search each time the form is about to be shown, so results from an earlier visit
    ''' do not remain.
    ''' </summary>
    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        ClearDrugSearch()
    End Sub
#End Region

#Region " IFormAfterDisplay Interface "
    Public Sub AfterDisplay() Implements FormTypes.IFormAfterDisplay.AfterDisplay
        Me.txtDrugSearch.Focus()
    End Sub
#End Region

#Region " Modal Dialog "

#End Region

#Region " Menu & Toolbar Handlers "
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        FormRunner.DisplayForm(GetType(frmHome))
    End Sub

    Private Sub btnScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScreen.Click
        FormLock()
        Dim runner As FormRunner = Classes.FormRunner.GetFormRunner(GetType(frmDrugScreenSelect))
        runner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnNextFormDisplay))
        runner.DisplayForm()
    End Sub

    Private Sub OnNextFormDisplay(ByVal runner As FormRunner)
        Dim drugs As frmDrugScreenSelect = CType(runner.GetForm, frmDrugScreenSelect)

    End Sub


#End Region

    Private Sub SelectRow(ByVal Row As Table.Row)
        Me.SelectedRow = Row
        ' Keeps the Next button in step with the selection.
        btnNext.Enabled = Not (IsNothing(Row))
    End Sub

    ''' <summary>
    ''' Restores the default filters: both Rx and OTC, both drug and nondrug, discontinued items
    ''' excluded. Showing the prompt text also clears the selection, which disables Next.
    ''' </summary>
    Private Sub ClearDrugSearch()
        pnlAdvanced.Visible = False
        txtDrugSearch.Text = ""
        rdoDrugBoth.Checked = True
        rdoRxBoth.Checked = True
        chkDiscontinued.Checked = False
        SetDrugSearchHelper(Me.strNoSearch)
        Me.btnDrugSearchClear.Enabled = False
        Me.DrugSearchPageNum = 0
    End Sub

    Private Sub verifyDrugSearchGoButton()
        ' VB treats Nothing as an empty string here, so an empty box disables both buttons; text
        ' made only of spaces still enables them.
        If Me.txtDrugSearch.Text = Nothing Then
            Me.btnDrugSearchGo.Enabled = False
            Me.btnDrugSearchClear.Enabled = False
        Else
            Me.btnDrugSearchClear.Enabled = True
            Me.btnDrugSearchGo.Enabled = True
        End If
    End Sub

    Private Sub txtDrugSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrugSearch.TextChanged
        verifyDrugSearchGoButton()
    End Sub

    Private Sub btnDrugSearchGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDrugSearchGo.Click
        Me.pnlAdvanced.Visible = False
        NewRxDrugSearchQuery()
    End Sub

    Private Sub btnDrugSearchClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDrugSearchClear.Click
        Me.pnlAdvanced.Visible = False
        ClearDrugSearch()
        Me.txtDrugSearch.Focus()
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

#Region " Drug Search "

    ''' <summary>
    ''' Hashtable.Add throws on a duplicate key, so the criteria are cleared before they are added
    ''' again. Each filter is stored as a code: "0" for the first option (Rx or drug), "1" for the
    ''' second (OTC or nondrug), and "2" for both.
    ''' </summary>
    Private Sub NewRxDrugSearchQuery()
        SetDrugSearchHelper("")
        PrepareForTrans(Me.strSearching)
        ' Starting from page zero makes the response replace the whole list rather than append to
        ' it.
        Me.DrugSearchPageNum = 0
        Me.DrugSearchCriteria.Clear()
        DrugSearchCriteria.Add("Drug", Me.txtDrugSearch.Text.Trim)
        If Me.rdoRxRx.Checked Then
            DrugSearchCriteria.Add("Rx", "0")
        ElseIf Me.rdoRxOTC.Checked Then
            DrugSearchCriteria.Add("Rx", "1")
        Else
            DrugSearchCriteria.Add("Rx", "2")
        End If
        If Me.rdoDrugDrug.Checked Then
            DrugSearchCriteria.Add("Nondrug", "0")
        ElseIf Me.rdoDrugNondrug.Checked Then
            DrugSearchCriteria.Add("Nondrug", "1")
        Else
            DrugSearchCriteria.Add("Nondrug", "2")
        End If
        If chkDiscontinued.Checked Then
            DrugSearchCriteria.Add("Discontinued", "1")
        Else
            DrugSearchCriteria.Add("Discontinued", "0")
        End If
        PerformDrugSearchQuery()
    End Sub

    Private Sub PerformDrugSearchQuery()
        ' Builds a fresh transaction for each page from the saved criteria; the page number tells
        ' the server which block of matches to return.
        Dim trans As Transaction = New Transaction("DrugSearchQuery", Program.Fac_Rx_DrugMast, Transaction.Command.GetList)

        trans.setParameter(Transaction.Fac_Rx_DrugMast_List.PageNum, DrugSearchPageNum)

        If Me.DrugSearchCriteria.ContainsKey("Drug") Then
            trans.setParameter(Transaction.Fac_Rx_DrugMast_List.Criteria.DrugDesc, Me.DrugSearchCriteria.Item("Drug"))
        End If
        If Me.DrugSearchCriteria.ContainsKey("Rx") Then
            trans.setParameter(Transaction.Fac_Rx_DrugMast_List.Criteria.RxOTC, Me.DrugSearchCriteria.Item("Rx"))
        End If
        If Me.DrugSearchCriteria.ContainsKey("Nondrug") Then
            trans.setParameter(Transaction.Fac_Rx_DrugMast_List.Criteria.NondrugDrug, Me.DrugSearchCriteria.Item("Nondrug"))
        End If
        If Me.DrugSearchCriteria.ContainsKey("Discontinued") Then
            trans.setParameter(Transaction.Fac_Rx_DrugMast_List.Criteria.DiscontinuedFlag, Me.DrugSearchCriteria.Item("Discontinued"))
        End If

        ' Declares the shape of the returned array, with one slot for each drug master field.
        trans.setParamIn(Transaction.Fac_Rx_DrugMast_List.Return.ArrayOfData, New ParamList(Table.Fac_Rx_DrugMast.FieldNum.NumFields, 6))

        ' The reply is passed to DrugSearchQueryResponse, which is the only place the list box is
        ' filled.
        trans.run(Me, AddressOf DrugSearchQueryResponse)

    End Sub

    Private Sub DrugSearchQueryResponse(ByVal trans As Transaction)

        ' An error code of "0" is the success path; any other code goes to the message boxes
        ' below.
        If trans.getErrorCode() = "0" Then

            ' This branch calls FinishedTrans itself because Exit Sub skips the call at the end.
            ' It then sends the user back to the home form.
            If trans.getSessionInvalid = "3" Then
                FinishedTrans()
                MainHelper.PermissionDenied(trans.getErrorText)
                FormLock()
                FormRunner.DisplayForm(GetType(frmHome))
                Exit Sub
            End If

            Dim listDrugSearch As Table.List = CType(trans.getParameter(Transaction.Fac_Rx_DrugMast_List.Return.ArrayOfData), Table.List)
            Dim iRowCount As Integer = listDrugSearch.Count
            If iRowCount > 0 Then

                ' Example: 40 rows come back, so 40 - 25 = 15, which is under 25 and becomes 40 /
                ' 2 = 20. The current list count is then added, and on later pages that count
                ' still includes the old searching row. With 41 rows already shown, the list box
                ' calls for the next page when it reaches 61.
                If trans.getBoolParameter(Transaction.Fac_Rx_DrugMast_List.Return.SearchingMoreFlag, False) Then
                    'set # of more rows that can be found before requesting another page
                    Dim iMoreAvailable As Integer = iRowCount - 25
                    If iMoreAvailable < 25 Then
                        iMoreAvailable = CInt(iRowCount / 2)
                    End If
                    If Not IsNothing(lbxDrugSearch.List) Then
                        iMoreAvailable += lbxDrugSearch.List.Count
                    End If
                    lbxDrugSearch.SetAdditionalRowsAvailable(iMoreAvailable, AddressOf Me.RxDrugSearchRequestNewPage)

                    'add row to the end of the search results
                    listDrugSearch.Add(New Table.RowMessage("Searching Message", Me.lbxDrugSearch.Width - 20, Me.strSearching))
                End If

                ' On the first page, clicking item 0 selects the top result so that Next can be
                ' used right away.
                If Me.DrugSearchPageNum = 0 Then
                    Me.lbxDrugSearch.List = listDrugSearch

                    Me.lbxDrugSearch.ClickItem(0)

                    Me.lbxDrugSearch.Focus()
                Else
                    'remove the old 'Search in Progress' row - it's the last one in the list, at (# of rows - 1)
                    Me.lbxDrugSearch.List.RemoveAt(Me.lbxDrugSearch.List.Count - 1)

                    'add new search rows
                    Me.lbxDrugSearch.AddList(listDrugSearch)
                End If
            ElseIf Me.DrugSearchPageNum = 0 Then
                ' An empty first page shows the "No results found." message and leaves no row
                ' selected.
                SetDrugSearchHelper(Me.strNoResults)
            Else
                'remove the old 'Search in Progress' row - it's the last one in the list, at (# of rows - 1)
                Me.lbxDrugSearch.List.RemoveAt(Me.lbxDrugSearch.List.Count - 1)

                'keep the rows already shown
                Me.lbxDrugSearch.List = Me.lbxDrugSearch.List
            End If

        Else
            ' The server's error text is shown when there is any; otherwise a generic failure
            ' message is shown.
            If trans.getErrorText <> "" Then
                MsgBox("Search failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Search failed - unknown error")
            End If
        End If

        ' Every path reaches here except the permission-denied exit above.
        FinishedTrans()
    End Sub

    ''' <summary>
    ''' Called by the list box when the user nears the threshold set above. The page number is only
    ''' raised here, so each call fetches the next block of matches.
    ''' </summary>
    Private Sub RxDrugSearchRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)
        DrugSearchPageNum += 1
        PerformDrugSearchQuery()
    End Sub

    ''' <summary>
    ''' Displaying helper text also clears the selection, because the list no longer shows result
    ''' rows to choose from.
    ''' </summary>
    Private Sub SetDrugSearchHelper(ByVal strText As String)
        SelectRow(Nothing)
        lbxDrugSearch.DisplayHelperText(strText)
    End Sub

    Private Sub lbxDrugSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxDrugSearch.SelectedIndexChanged
        ' A negative row pointer means the list box has no selected item, so the selection is
        ' cleared.
        Dim iRow As Integer = CType(e, Classes.Controls.ItemEventArgs).iRowPointer
        If iRow >= 0 Then
            SelectRow(lbxDrugSearch.List.Item(iRow))
        Else
            SelectRow(Nothing)
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        DisplayDrugInfo()
    End Sub

    Private Sub lbxDrugSearch_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxDrugSearch.ItemActivated
        DisplayDrugInfo()
    End Sub

    Private Sub DisplayDrugInfo()
        ' Double-clicking an item or pressing Next with no row selected does nothing.
        If IsNothing(Me.SelectedRow) Then Exit Sub

        FormLock()

        ' The MedID column is converted to an Integer before the drug info form is opened with it
        ' and the description.
        frmDrugInfo.DisplayDrugInfo(CInt(SelectedRow(DrugList.MedID)), SelectedRow(DrugList.DrugDesc))
    End Sub

#End Region

End Class
