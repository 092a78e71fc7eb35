' Lets the user search one resident's progress notes by discipline and date period, page through
' the results, and open the selected note's detail form. When runTrans is True, PreDisplay fetches
' the discipline list, resets the criteria and runs a first search. A successful discipline
' response clears runTrans, so later displays keep the loaded lists and reset them only when the
' resident has changed. NewProgressNoteQuery stores the criteria in ProgNoteCriteria, and
' PerformProgressNoteQuery sends them with the current page number, so later pages repeat the same
' search. Selecting a row stores its ProgressNote_ID, which both the Next button and item
' activation pass to the detail form.
Imports RENBEBEX.Classes


Public Class frmProgressNoteList
    Implements FormTypes.IFormPreDisplay
    Implements Menu.IMenuStandard
    Implements Toolbar.IToolbarHome
    Implements Toolbar.IToolbarChangeResident
    Implements FormTypes.IFormReusable


    'Response Structure for Discipline List Retrieve transaction
    Enum DisciplineListRetrieveResponseParams
        ''' <summary>
        ''' Each member's value is the index of that parameter in the discipline transaction's
        ''' response.
        ''' </summary>
        ErrorCode           '0
        ErrorText           '1
        SessionStatus       '2
        DisciplineList      '3
        ''' <summary>
        ''' NumFields equals the number of response parameters and is passed as the response size
        ''' when the transaction is built.
        ''' </summary>
        NumFields           '4
    End Enum

    'Response Structure for Progress Note Search transaction
    Enum ProgressNoteResponseParams
        ErrorCode           '0
        ErrorText           '1
        SessionStatus       '2
        RowCount            '3
        ''' <summary>
        ''' MoreRows tells ProgressNoteQueryResponse whether to offer another page after the rows in
        ''' ProgressNoteData.
        ''' </summary>
        MoreRows            '4
        ProgressNoteData    '5
        NumFields           '6
    End Enum

    ''' <summary>
    ''' Column layout of each discipline row: DisciplineID is sent as the search criterion and
    ''' DisciplineDesc is the text shown in the combo box.
    ''' </summary>
    Private Enum disciplineEnumRow
        DisciplineID        '0
        DisciplineDesc      '1
        NumFields           '2
    End Enum

    ''' <summary>
    ''' Column layout of each note row: column 0 is read when a row is selected, and columns 1 and 2
    ''' are the ones shown in the list box.
    ''' </summary>
    Private Enum enumRow
        ProgressNote_ID     '0
        ProgressNoteDate    '1
        Discipline          '2
        NumFields           '3
    End Enum


    ''' <summary>
    ''' Gets the shared runner for this form type, registers a display callback and shows the form.
    ''' Only the runTrans overload's callback changes the form, copying the flag onto it; the
    ''' parameterless one leaves runTrans as it was.
    ''' </summary>
    Private Class FormOpener
        Private runTrans As Boolean

        Public Sub New()
            Dim formRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmProgressNoteList))
            formRunner.SetOnFormDisplay(AddressOf OnFormDisplay)
            formRunner.DisplayForm()

        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim form As frmProgressNoteList = formRunner.GetForm()


        End Sub

        Public Sub New(ByVal runTrans As Boolean)
            Me.runTrans = runTrans

            Dim formRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmProgressNoteList))
            formRunner.SetOnFormDisplay(AddressOf OnFormDisplayRunTrans)
            formRunner.DisplayForm()

        End Sub

        Private Sub OnFormDisplayRunTrans(ByVal formRunner As FormRunner)
            Dim form As frmProgressNoteList = formRunner.GetForm()

            form.runTrans = runTrans

        End Sub
    End Class


    Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The column numbers point into each note row. Date takes 140 pixels and Discipline takes
        ' the rest of the width less another 26 pixels.
        lbxProgNotes.Columns = New Table.Columns()
        lbxProgNotes.Columns.Add(New Table.ColumnTextSimple("Date", 1, 140))
        lbxProgNotes.Columns.Add(New Table.ColumnTextSimple("Discipline", 2, lbxProgNotes.Width - 166))

        cmbDiscipline.Columns = New Table.Columns()
        cmbDiscipline.Columns.Add(New Table.ColumnTextSimple("Discipline", 1, _
            cmbDiscipline.Width - 22))

        cmbDateType.Columns = New Table.Columns()
        cmbDateType.Columns.Add(New Table.ColumnTextSimple("Date Period", 0, _
            cmbDateType.Width - 22))
        ' The row order matters because the selected index is sent as the DateType criterion: 0 is
        ' Today and 4 is This month.
        Dim values As String() = {"Today", "Yesterday", "This week", "Last week", "This month"}

        cmbDateType.List = New Table.List(values)
        cmbDateType.SelectedRow = 0

    End Sub

#Region "Form-Specific Variables"
    Private strNoSearch As String = "Enter search criteria and click the 'Search' button."
    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."

    'Flags
    Public runTrans As Boolean = True

    'Drop down list components
    Private disciplineList As Table.List

    'Current values
    Private Discipline_ID As Long
    ''' <summary>
    ''' Taken from the selected list row and passed to the detail form. It keeps the last selected
    ''' value until another row is chosen.
    ''' </summary>
    Private ProgressNote_ID As Long
    ''' <summary>
    ''' Resident shown at the end of the last PreDisplay, compared on the next display to detect a
    ''' change of resident.
    ''' </summary>
    Private Resident_ID As Long

    ''' <summary>
    ''' Zero-based page index sent with each query. Page 0 replaces the list box contents and higher
    ''' pages are appended to it.
    ''' </summary>
    Private ProgNotePageNumber As Integer = 0
    ''' <summary>
    ''' Filled by NewProgressNoteQuery so that each later page sends the same criteria, even if the
    ''' combo boxes have changed since.
    ''' </summary>
    Private ProgNoteCriteria As New Hashtable

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Both overloads open the form through FormOpener. Only the second one sets runTrans on the
    ''' form.
    ''' </summary>
    Public Shared Sub DisplayForm()
        Dim opener As New FormOpener()
    End Sub

    Public Shared Sub DisplayForm(ByVal runTrans As Boolean)
        Dim opener As New FormOpener(runTrans)
    End Sub

    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed

    End Sub

    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay

        ' A full reload sends two transactions in a row: first the discipline list, then a fresh
        ' search.
        If runTrans Then
            PerformDisciplineListRetrieve()
            ResetSearchSettings()
            NewProgressNoteQuery()

        Else

            'See if we've been in with a different resident

            If Resident_ID <> Convert.ToInt64(Me.ResidentBar.Resident_ID) Then
                ' A different resident invalidates the old search, so the criteria are cleared,
                ' the list shows the prompt and Next is disabled until a new search returns rows.
                ResetSearchSettings()
                lbxProgNotes.DisplayHelperText(strNoSearch)
                Me.btnNext.Enabled = False
            End If

            'Re-select proper discipline if needed
            MainHelper.SelectIDFromCbx(cmbDiscipline, Discipline_ID.ToString, _
                Nothing, 0I, Nothing)


        End If

        ' Recorded on both branches so the next redisplay compares against the resident now shown.
        Resident_ID = Convert.ToInt64(Me.ResidentBar.Resident_ID)
    End Sub

    Private Sub ResetSearchSettings()
        Discipline_ID = 0
        cmbDateType.SelectedRow = 0
        ProgNotePageNumber = 0
        ProgNoteCriteria.Clear()
    End Sub

#End Region

#Region "Event Handling Procedures"

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' A button search always starts again from the first page.
        ProgNotePageNumber = 0
        NewProgressNoteQuery()

    End Sub
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        frmResidentSummary.DisplayForm()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        FormLock()
        frmProgressNoteDetail.DisplayForm(Me.ProgressNote_ID)
    End Sub


    ''' <summary>
    ''' The response slot for the discipline list is preallocated as a list of 16 rows by 2 columns,
    ''' one column for each disciplineEnumRow field.
    ''' </summary>
    Private Sub PerformDisciplineListRetrieve()
        PrepareForTrans()

        'Submit the transaction
        Dim Trans As New Comm.Transaction("ResidentProgressNoteDisciplineRetrieve", 2, DisciplineListRetrieveResponseParams.NumFields)

        Trans.setParamIn(DisciplineListRetrieveResponseParams.DisciplineList, New Comm.ParamList(16, 2))
        Trans.run(Me, New Comm.TransactionEvent(AddressOf PerformDisciplineListRetrieveResponse))
    End Sub

    Private Sub PerformDisciplineListRetrieveResponse(ByVal trans As Comm.Transaction)
        If (trans.getErrorCode <> "0") Then
            FinishedTrans()

            'If there is an existing error pass it to the user.
            If (trans.getErrorText <> "") Then
                MsgBox("Resident advanced retrieve failed - error was: " + trans.getErrorText())
            Else
                MsgBox("Resident advanced retrieve failed - unknown error")
            End If
        Else
            disciplineList = trans.getParameter(DisciplineListRetrieveResponseParams.DisciplineList)

            ' An empty list only disables the combo box. runTrans is still cleared below, so the
            ' next display does not fetch the list again.
            If (disciplineList.Count <= 0) Then
                Me.cmbDiscipline.Enabled = False

            Else
                cmbDiscipline.List = disciplineList
                cmbDiscipline.TextColumnPointer = disciplineEnumRow.DisciplineDesc
                Me.cmbDiscipline.Enabled = True
                MainHelper.SetDropDownHeight(cmbDiscipline)

            End If

            ' Only this success path clears runTrans, so after a failed retrieve the next display
            ' tries the full reload again.
            Me.runTrans = False
            FinishedTrans()

        End If
    End Sub

    Private Sub NewProgressNoteQuery()
        PrepareForTrans(strSearching)
        Me.ProgNotePageNumber = 0
        Me.ProgNoteCriteria.Clear()
        Me.btnNext.Enabled = False

        ProgNoteCriteria.Add("Resident_ID", Me.ResidentBar.Resident_ID)

        ' SelectedRow -1 means no discipline is chosen: an empty string is sent, and Discipline_ID
        ' keeps its earlier value.
        If Me.cmbDiscipline.SelectedRow = -1 Then
            ProgNoteCriteria.Add("ResidentProgressNote_Discipline", "")
        Else
            ProgNoteCriteria.Add("ResidentProgressNote_Discipline", Helper.ConvString( _
                disciplineList(Me.cmbDiscipline.SelectedRow)(disciplineEnumRow.DisciplineID), 0))
            ' Remembered so that PreDisplay can reselect the same discipline when the form is
            ' shown again.
            Discipline_ID = CLng(disciplineList(Me.cmbDiscipline.SelectedRow)(disciplineEnumRow.DisciplineID))
        End If

        ' With no selection the period falls back to index 0, which is Today.
        Dim datePeriod As Integer = If(Me.cmbDateType.SelectedRow = -1, 0, Me.cmbDateType.SelectedRow)

        ProgNoteCriteria.Add("DateType", datePeriod)


        PerformProgressNoteQuery()

    End Sub


    Private Sub PerformProgressNoteQuery()

        ' The inputs go in slots 2 to 5: resident, discipline, date period and page. The note rows
        ' come back in ProgressNoteData, preallocated for 50 rows of enumRow.NumFields columns.
        Dim Trans As New Comm.Transaction("ResidentProgressNoteQuery", 6, ProgressNoteResponseParams.NumFields)

        Trans.setParameter(2, ProgNoteCriteria("Resident_ID"))
        Trans.setParameter(3, ProgNoteCriteria("ResidentProgressNote_Discipline"))

        Trans.setParameter(4, ProgNoteCriteria("DateType"))

        Trans.setParameter(5, Me.ProgNotePageNumber)
        Trans.setParamIn(ProgressNoteResponseParams.ProgressNoteData, New Comm.ParamList(50, enumRow.NumFields))
        Trans.run(Me, New Comm.TransactionEvent(AddressOf ProgressNoteQueryResponse))
    End Sub

    Private Sub ProgressNoteQueryResponse(ByVal trans As Comm.Transaction)

        'Return from server
        If (trans.getErrorCode <> "0") Then
            FinishedTrans()
            'If there is an existing error pass it to the user.
            If (trans.getErrorText <> "") Then
                MsgBox("Progress Note search failed - error was: " + trans.getErrorText())
            Else
                MsgBox("Progress Note search failed - unknown error")
            End If

        ElseIf (trans.getSessionInvalid() = "3") Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText())
            FormLock()
            frmResidentSummary.DisplayForm()

        Else
            Dim noteList As Table.List = trans.getParameter(ProgressNoteResponseParams.ProgressNoteData)

            ' An empty later page keeps the list and only drops the searching row. Only an empty
            ' first page shows the no-results text.
            If noteList.Count <= 0 Then
                If Me.ProgNotePageNumber = 0 Then
                    'If this is thefirst page request, display a helper message in the listbox.
                    Me.lbxProgNotes.DisplayHelperText(strNoResults)
                Else
                    ' The last row is the searching message added by the previous page. Assigning
                    ' the list to itself refreshes the list box after that row is removed.
                    Me.lbxProgNotes.List.RemoveAt(Me.lbxProgNotes.List.Count - 1)
                    Me.lbxProgNotes.List = Me.lbxProgNotes.List
                End If

                'Finished the transaction.
                FinishedTrans()

            Else
                ' Worked example of reqRows: 50 rows gives 50-25=25, which is kept. 40 rows gives
                ' 15, and since 15 is less than 25 it becomes 40/2=20. On later pages the count
                ' already in the list box, searching row included, is added on top.
                If trans.getBoolParameter(ProgressNoteResponseParams.MoreRows, False) Then
                    'Setup to retrieve more notes if requested by user.
                    Dim reqRows As Integer = noteList.Count - 25
                    'We set the number of additional rows requested to be 1/2 of the number of rows
                    'originally returned, this way it will automatically retrieve more when either
                    'the user clicks the request for more rows box once or there are now 1.5 times
                    'the number of records originally returned.
                    If reqRows < 25 Then reqRows = CType(noteList.Count / 2, Integer)

                    'However we also need to take into consideration that if we are adding additional
                    'records, that we have already retrieved records and filter that out.
                    If Me.ProgNotePageNumber > 0 AndAlso Not IsNothing(Me.lbxProgNotes.List) Then reqRows += Me.lbxProgNotes.List.Count

                    'Set the requested additional rows.
                    Me.lbxProgNotes.SetAdditionalRowsAvailable(reqRows, AddressOf ProgressNoteQueryRequestNewPage)

                    'Display a searching message at the end of the list box.
                    noteList.Add(New Table.RowMessage("Searching Message", Me.lbxProgNotes.Width - 20, strSearching))

                End If


                ' A first page replaces the whole list and clicks row 0. A later page first drops
                ' the previous page's trailing searching row, then appends the new rows.
                If Me.ProgNotePageNumber = 0 Then
                    Me.lbxProgNotes.List = noteList
                    Me.lbxProgNotes.ClickItem(0)
                    Me.lbxProgNotes.Focus()

                Else
                    Me.lbxProgNotes.List.RemoveAt(Me.lbxProgNotes.List.Count - 1)
                    Me.lbxProgNotes.AddList(noteList)

                End If

                ' Enabled only once some rows are shown. An empty result leaves it disabled from
                ' NewProgressNoteQuery.
                Me.btnNext.Enabled = True

                'Finished the transaction.
                FinishedTrans()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Called by the list box through SetAdditionalRowsAvailable. It reuses the stored
    ''' ProgNoteCriteria rather than reading the combo boxes again.
    ''' </summary>
    Private Sub ProgressNoteQueryRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
        Me.ProgNotePageNumber += 1
        'Get the next page of results.
        Me.PerformProgressNoteQuery()
    End Sub

    Private Sub lbxProgNotes_ItemActivated(ByVal sender As Object, ByVal e As EventArgs) Handles lbxProgNotes.ItemActivated
        FormLock()
        frmProgressNoteDetail.DisplayForm(Me.ProgressNote_ID)
    End Sub


    Private Sub lbxProgNotes_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbxProgNotes.SelectedIndexChanged
        ' The event args are cast to Controls.ItemEventArgs to get the row index.
        Dim index As Integer = CType(e, Controls.ItemEventArgs).iRowPointer

        'Check for value -1, this indicates no selection
        If index < 0 Then
            Return
        End If

        Dim row As Table.Row
        row = Me.lbxProgNotes.List.Item(index)

        ' The ID is converted with Helper.ConvLong, passing 0 as the fallback value.
        Me.ProgressNote_ID = Helper.ConvLong(row(enumRow.ProgressNote_ID), 0)

    End Sub

#End Region

End Class
