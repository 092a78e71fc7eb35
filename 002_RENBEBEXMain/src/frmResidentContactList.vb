' Lists the contacts of the resident chosen in the resident bar. Each contact's name and roles
' appear in a list box, and the phone, relationship and PHI access of the selected row appear in
' labels. DisplayForm uses a nested opener that copies the run-on-open flag into the form instance
' the form runner shows, and PreDisplay then starts a query if that flag is set. Results are
' paged: NewResidentContactQuery resets the criteria to page zero, PerformResidentContactQuery
' sends the transaction, and ResidentContactQueryResponse either replaces the list or appends to
' it while registering a handler for the next page. Selecting a row stores it, and Next or item
' activation opens the detail form with that row's first field.
Option Strict On
Option Explicit On 

Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Sorts
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.FormTypes
Imports System.Windows.Forms

Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class frmResidentContactList
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome
    Implements RENBEBEX.Classes.FormTypes.IFormReusable
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.Toolbar.IToolbarChangeResident

#Region " PreDisplay and Menu Set Action "


    ''' <summary>
    ''' Creating the opener is enough, because its constructor registers the display callback and
    ''' shows the form, so the local is not used again.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal blnRunQueryOnOpen As Boolean)
        Dim FormOpener As New FormOpener(blnRunQueryOnOpen)
    End Sub

    Private Class FormOpener
        Private blnRunQueryOnOpen As Boolean

        Sub New(ByVal blnRunQueryOnOpen As Boolean)
            Me.blnRunQueryOnOpen = blnRunQueryOnOpen

            ' The callback is set before DisplayForm so that, once the runner has a form instance,
            ' the flag held by this opener is copied into it.
            Dim objFormRunner As RENBEBEX.Classes.FormRunner = FormRunner.GetFormRunner(GetType(frmResidentContactList))
            objFormRunner.SetOnFormDisplay(AddressOf OnFormDisplay)
            objFormRunner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim frmResidentContactList As frmResidentContactList = CType(formRunner.GetForm(), frmResidentContactList)
            frmResidentContactList.blnRunQueryOnOpen = blnRunQueryOnOpen
        End Sub
    End Class

#End Region

#Region " Class Level Stuff "
    Private strNoResults As String = "No results found."
    Private strSearching As String = "Search in progress..."
    Private DetailRow As Row

    ''' <summary>
    ''' Defaults to True, so a form shown without the opener still queries in PreDisplay.
    ''' </summary>
    Private blnRunQueryOnOpen As Boolean = True
    ''' <summary>
    ''' Keeps Resident_ID and Status between pages, so later pages reuse the criteria built for page
    ''' zero.
    ''' </summary>
    Private QueryCriteria As New Hashtable
    Private QueryPageNumber As Integer

    ''' <summary>
    ''' Field positions within each returned row, and NumFields gives the column count passed to
    ''' ParamList.
    ''' </summary>
    Private Enum enumRow
        ResidentContact_ID
        ResidentContact_Name_LSFM
        ResidentContact_Roles
        ResidentContact_ContactPhone
        ResidentContact_RelationshipType
        ResidentContact_PHIAccessType
        NumFields
    End Enum

    ''' <summary>
    ''' Positions of the response parameters in the transaction, and NumFields is passed as the
    ''' transaction's response size.
    ''' </summary>
    Public Enum ResidentContactResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        MoreFlag
        ListData
        NumFields
    End Enum

#End Region

#Region " FormExt Overrides "

    Public Sub New()
        InitializeComponent()

        'build/init column objects
        lbxResidentContact.Columns = New Columns()
        lbxResidentContact.Columns.Add(New ColumnTextSimple("Name", 1, 130))
        lbxResidentContact.Columns.Add(New ColumnTextSimple("Roles", 2, lbxResidentContact.Width - 156))

    End Sub

#End Region

#Region " + IFormReusable +  Functions "

    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed

    End Sub

#End Region

#Region " + IFormPreDisplay + Functions "

    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        If blnRunQueryOnOpen Then
            NewResidentContactQuery()
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        FormLock()

        FormRunner.DisplayForm(GetType(frmResidentSummaryContacts))
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        FormLock()

        ' DetailRow(0) is the ResidentContact_ID field, and DetailRow is only set by a list
        ' selection, which ClickItem(0) on the first page provides.
        frmResidentContactDetail.DisplayForm(DetailRow(0))
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so any change reruns the query from page
    ''' zero with the new Status.
    ''' </summary>
    Private Sub rdoAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoAll.CheckedChanged
        NewResidentContactQuery()
    End Sub

    Private Sub lbxRt_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbxResidentContact.SelectedIndexChanged
        ' A negative row pointer leaves the detail labels and DetailRow unchanged.
        Dim intRowIndex As Integer = CType(e, ItemEventArgs).iRowPointer

        If intRowIndex < 0 Then
            ' Do nothing...
            Exit Sub
        End If

        Dim rowCurrentSel As Row = lbxResidentContact.List(intRowIndex)

        RebuildDetailData(rowCurrentSel)
        SetDetailRow(rowCurrentSel)
    End Sub

    Private Sub lbxRt_ItemActivated(ByVal sender As Object, ByVal e As EventArgs) Handles lbxResidentContact.ItemActivated
        FormLock()

        frmResidentContactDetail.DisplayForm(DetailRow(0))
    End Sub

#End Region

#Region " Resident Contact Detail Functions"

    Private Sub SetDetailRow(ByVal row As Row)
        DetailRow = row
    End Sub

    Private Sub RebuildDetailData(ByVal row As Row)

        lblGrayPhoneValue.Text = row(enumRow.ResidentContact_ContactPhone)
        lblGrayRelationshipTypeValue.Text = row(enumRow.ResidentContact_RelationshipType)
        lblGrayPHIAccessValue.Text = row(enumRow.ResidentContact_PHIAccessType)

    End Sub


    Private Sub ResetDetailData()
        lblGrayPhoneValue.Text = ""
        lblGrayRelationshipTypeValue.Text = ""
        lblGrayPHIAccessValue.Text = ""
    End Sub


#End Region

#Region " Resident Contact Query "


    Private Sub NewResidentContactQuery()
        ' Clearing the criteria and resetting the page to zero makes the response replace the list
        ' instead of appending.
        QueryCriteria.Clear()

        QueryPageNumber = 0


        'build param hash table
        QueryCriteria.Add("Resident_ID", ResidentBar.Resident_ID)
        ' Status is 0 when All is checked and 1 otherwise.
        If rdoAll.Checked Then
            QueryCriteria.Add("Status", 0)
        Else
            QueryCriteria.Add("Status", 1)
        End If

        PerformResidentContactQuery()
    End Sub

    Private Sub ResidentContactQueryNewPage(ByVal sender As Object, ByVal e As EventArgs)

        ' The page is advanced before querying so the response sees a page above zero and appends.
        QueryPageNumber = QueryPageNumber + 1
        PerformResidentContactQuery()

    End Sub

    Private Sub PerformResidentContactQuery()

        'prepare screen for transaction
        PrepareForTrans()

        'instantiate transaction object
        Dim trans As New Transaction("ResidentContactQuery", 4, ResidentContactResponseParams.NumFields)

        'build query criteria
        trans.setParameter(2, QueryCriteria("Resident_ID"))
        ' Parameters 2 to 4 carry resident, status and page, matching the count of 4 given to the
        ' transaction.
        trans.setParameter(3, QueryCriteria("Status"))
        trans.setParameter(4, QueryPageNumber)

        'init response list
        trans.setParamIn(ResidentContactResponseParams.ListData, (New ParamList(50, enumRow.NumFields)))

        'run transaction
        trans.run(Me, AddressOf ResidentContactQueryResponse)

    End Sub

    Private Sub ResidentContactQueryResponse(ByVal trans As Transaction)

        Dim objList As List
        ' The error code is held as a string and compared with "0".
        Dim intErrorCode As String = trans.getErrorCode

        If intErrorCode <> "0" Then
            'transaction error
            FinishedTrans()

            'display error message
            If trans.getErrorText <> "" Then
                MsgBox("Contact search failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Contact search failed - unknown error")
            End If

        ElseIf trans.getSessionInvalid() = "3" Then
            ' A session status of "3" is handled as permission denied, so the form locks and
            ' returns to the contacts summary.
            FinishedTrans()
            PermissionDenied(trans.getErrorText)

            FormLock()
            FormRunner.DisplayForm(GetType(frmResidentSummaryContacts))

        Else
            'check for more flag
            Dim bMoreFlag As Boolean

            objList = CType(trans.getParameter(ResidentContactResponseParams.ListData), List)

            ' An empty first page clears the details and disables Next; an empty later page only
            ' drops the "Searching" row. DetailRow keeps its previous value.
            If objList.Count() <= 0 Then
                ' On page zero an empty result shows the no-results text, clears the details and
                ' disables Next.
                If QueryPageNumber = 0 Then
                    lbxResidentContact.DisplayHelperText(strNoResults)

                    ' Reset the detail data...
                    ResetDetailData()

                    'disable next buttons
                    btnNext.Enabled = False
                Else
                    ' On a later page the trailing Searching row added by the previous page is
                    ' removed, and the same list is assigned back to the box.
                    lbxResidentContact.List.RemoveAt(lbxResidentContact.List.Count - 1)
                    lbxResidentContact.List = lbxResidentContact.List
                End If

                'finished updating detail region
                FinishedTrans()

                Exit Sub
            End If

            bMoreFlag = trans.getBoolParameter(ResidentContactResponseParams.MoreFlag, False)
            If bMoreFlag Then

                ' For example, 50 rows give 25, which is kept, while 40 rows give 15, which is
                ' below 25, so half the count, 20, is used instead. On later pages the current
                ' list count is added, so 20 plus 51 shown rows gives 71.
                Dim intShowMore As Integer = objList.Count() - 25

                If (intShowMore < 25) Then
                    intShowMore = CInt(objList.Count() / 2)
                End If

                If QueryPageNumber > 0 AndAlso Not IsNothing(lbxResidentContact.List) Then
                    intShowMore = intShowMore + lbxResidentContact.List.Count
                End If
                lbxResidentContact.SetAdditionalRowsAvailable(intShowMore, New EventHandler(AddressOf ResidentContactQueryNewPage))
                ' The Searching row sits last in the list, and the next page's response removes it
                ' before appending.
                objList.Add(New RowMessage("Searching Message", lbxResidentContact.Width - 20, strSearching))
            End If

            ' Determine whether to replace or appened the new data...
            If QueryPageNumber = 0 Then
                'hook up ext list
                lbxResidentContact.List = objList
                ' Clicking the first row fills the detail labels and sets DetailRow, so Next has a
                ' row to open.
                lbxResidentContact.ClickItem(0)
                lbxResidentContact.Focus()

                If objList.Count() <> 0 Then
                    btnNext.Enabled = True
                End If
            Else
                ' Drops the Searching placeholder from the previous page so the new rows follow
                ' the real data.
                lbxResidentContact.List.RemoveAt(lbxResidentContact.List.Count - 1)
                lbxResidentContact.AddList(objList)
            End If
            'finished updating detail region
            FinishedTrans()

        End If

    End Sub

#End Region

End Class
