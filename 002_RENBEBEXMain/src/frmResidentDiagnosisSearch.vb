Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Table

Public Class frmResidentDiagnosisSearch
    Inherits FormExt
    Implements Classes.FormTypes.IFormPreDisplay, Classes.FormTypes.IFormReusable
    Implements Classes.Menu.IMenuStandard
    Implements Classes.Toolbar.IToolbarHome
    Implements Classes.Toolbar.IToolbarChangeResident

    ''' <summary>
    ''' Members number from 0, so MoreFlag is 4 and Data is 5, which are the positions the
    ''' response handler reads by literal index.
    ''' </summary>
    Enum DiagnosisSearchResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        NumRows
        MoreFlag
        Data
        NumFields
    End Enum

    Dim DetailRow As Row 'Current Resident information
    Dim DiagnosisLibrary_ID As Int64
    Dim strNoSearch As String = "Enter search criteria and click the 'Search' button."
    Dim strSearching As String = "Search in progress..."
    Dim strNoResults As String = "No results found."
    Dim advanced As Boolean = False
    Dim gotLists As Boolean = False
    Dim PageNumber As Integer = 0
    Dim SearchCriteria As New Hashtable
    Private Class FormOpener
        Private DetailRow As Row
        Public Sub New(ByVal DetailRow As Row)
            Me.DetailRow = DetailRow
            Dim formRunner As Classes.FormRunner = Classes.FormRunner.GetFormRunner(GetType(frmResidentDiagnosisSearch))
            formRunner.SetOnFormDisplay(AddressOf OnFormDisplay)
            formRunner.DisplayForm()
        End Sub
        ''' <summary>
        ''' This runs when the form is shown, so the instance being displayed gets the row
        ''' passed to DisplayForm.
        ''' </summary>
        Private Sub OnFormDisplay(ByVal formRunner As Classes.FormRunner)
            Dim form As frmResidentDiagnosisSearch = formRunner.GetForm()
            form.DetailRow = DetailRow
        End Sub
    End Class
    Public Sub New()
        MyBase.New()

        'Initialize the specific display
        InitializeComponent()

        'Initialize the Column object for the Diagnosis list
        Me.lbxDiagnosis.Columns = New Columns()
        Me.lbxDiagnosis.Columns.Add(New ColumnTextSimple("Diagnosis Desc", 1, lbxDiagnosis.Width - CInt(22)))

    End Sub
    Public Shared Sub DisplayForm(ByVal DetailRow As Row)
        Dim opener As New FormOpener(DetailRow)
    End Sub

    'Prepare to display (or redisplay) the form
    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        'Clear information
        txtCode.Text = ""
        txtDesc.Text = ""

        'Clear the Diagnosis list
        Me.lbxDiagnosis.List = Nothing
        Me.lbxDiagnosis.SelectedRow = -1
        Me.lbxDiagnosis.DisplayHelperText("")

    End Sub
    'Called when the menu has been closed and the form is redisplayed
    'Never will be called on a form that was just displayed with PreDisplay
    Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed

    End Sub

    'Navigate back to the Diagnosis Detail page
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        'Lock and Leave
        FormLock()

        'Go back to the Diagnosis Detail page
        frmResidentDiagnosisDetail.DisplayForm()
    End Sub
#Region "Diagnosis Search"
    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        ' This must match the rule in txtCode_TextChanged: Search needs at least one non-empty
        ' box.
        If (txtCode.Text <> "") Or (txtDesc.Text <> "") Then
            Me.btnSearch.Enabled = True
        Else
            Me.btnSearch.Enabled = False
        End If

    End Sub
    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged
        If (txtCode.Text <> "") Or (txtDesc.Text <> "") Then
            Me.btnSearch.Enabled = True
        Else
            Me.btnSearch.Enabled = False
        End If

    End Sub
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        NewResidentDiagnosisSearch()
    End Sub
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Setting the text fires TextChanged, which disables Search.
        txtCode.Text = ""
        txtDesc.Text = ""
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Without a selection, Save does nothing and the screen stays open.
        If lbxDiagnosis.SelectedRow < 0 Then
            Exit Sub
        End If
        'Save the current information
        UpdateDetailRow()

        'Prepare to Back out of the page
        FormLock()

        'Navigate to the previous page
        frmResidentDiagnosisDetail.DisplayForm(DetailRow)
    End Sub

    ''' <summary>
    ''' Precondition: a row is selected. List column 1 goes to DetailRow(1) and column 0 to
    ''' DetailRow(2); the rest of DetailRow is left as it was.
    ''' </summary>
    Private Sub UpdateDetailRow()
        'use the other (old) information from the main page
        DetailRow(1) = Me.lbxDiagnosis.List(Me.lbxDiagnosis.SelectedRow)(1)
        DetailRow(2) = Me.lbxDiagnosis.List(Me.lbxDiagnosis.SelectedRow)(0)

    End Sub


    Private Sub NewResidentDiagnosisSearch()
        lbxDiagnosis.DisplayHelperText("")

        PrepareForTrans()
        ' Page 0 makes the response replace the list instead of appending to it.
        PageNumber = 0
        ' The criteria are kept here so later pages repeat the original search even if the
        ' boxes or the Containing box are edited.
        SearchCriteria.Clear()
        SearchCriteria.Add("Containing", chkContaining.Checked)
        If txtCode.Text <> "" Then
            SearchCriteria.Add("Diagnosis_Code", txtCode.Text)
        End If
        If txtDesc.Text <> "" Then
            SearchCriteria.Add("Description", txtDesc.Text)
        End If
        ' This is read only while it is still 0, so a reused form keeps the library ID from
        ' the first search it ran.
        If DiagnosisLibrary_ID = 0 Then
            'let's assume the Diagnosis Library looking at the grabbing the Library_ID from the DetailRow
            DiagnosisLibrary_ID = Convert.ToInt64(DetailRow(0))
        End If

        PerformDiagnosisSearch()
    End Sub

    Private Sub PerformDiagnosisSearch()

        'Start the search
        Dim trans As New Transaction("DxSearchQuery", 9, 6)
        trans.setParameter(2, ResidentBar.Resident_ID)
        trans.setParameter(3, DiagnosisLibrary_ID)
        If SearchCriteria.ContainsKey("Diagnosis_Code") = True Then
            trans.setParameter(4, SearchCriteria("Diagnosis_Code"))
        End If
        If SearchCriteria.ContainsKey("Description") = True Then
            trans.setParameter(5, SearchCriteria("Description"))
        End If
        trans.setParameter(6, CBool(SearchCriteria("Containing")))
        trans.setParameter(7, PageNumber)
        trans.setParameter(8, 1)
        trans.setParamIn(5, New ParamList(50, 6))
        trans.run(Me, AddressOf ResidentDiagnosisSearchResponse)
    End Sub


    Private Sub ResidentDiagnosisSearchResponse(ByVal trans As Transaction)
        'Check for an error
        If trans.getErrorCode() <> "0" Then
            ' The transaction is ended before the error text is shown, and the current list is
            ' left in place.
            Me.FinishedTrans()
            If trans.getErrorText() <> "" Then
                SetDiagnosisSearchHelper("Diagnosis search failed - error was: " + (trans.getErrorText()))
            Else
                SetDiagnosisSearchHelper("Diagnosis search failed - unknown error")
            End If
            Exit Sub
        End If

        'Extract data from the transaction
        Dim theResidentList As List = trans.getParameter(5)

        'If there is no data returned
        If theResidentList.Count <= 0 Then

            'Done
            FinishedTrans()

            ' IF no results and this is the first page display no results message
            If PageNumber = 0 Then
                'Display the date to the searching screen
                SetDiagnosisSearchHelper(strNoResults)
                Me.btnSave.Enabled = False
            Else
                'Remove the trailing searching row
                lbxDiagnosis.List.RemoveAt(lbxDiagnosis.List.Count - 1)
                lbxDiagnosis.List = lbxDiagnosis.List
            End If

        Else 'If there IS data returned
            Me.btnSave.Enabled = True
            'If there is a more flag
            If trans.getBoolParameter(4, False) Then
                'Add the "More..." to the end of the list
                Dim iRowsLeft As Integer = theResidentList.Count - 25
                If iRowsLeft < 25 Then
                    iRowsLeft = CType(theResidentList.Count / 2, Integer)
                End If
                If IsNothing(lbxDiagnosis.List) = False Then
                    ' On later pages the threshold is offset by the rows already shown, which
                    ' at this point still include the previous "Searching" row.
                    iRowsLeft = iRowsLeft + lbxDiagnosis.List.Count
                End If
                lbxDiagnosis.SetAdditionalRowsAvailable(iRowsLeft, AddressOf DiagnosisSearchQueryRequestNewPage)
                'Create a Search continue ROW and add to the List
                theResidentList.Add(New RowMessage("Searching Message", lbxDiagnosis.Width - CInt(20), strSearching))
            End If

            'If this is the first page
            If Me.PageNumber = 0 Then
                'Display the first List
                lbxDiagnosis.List = theResidentList

                ' Selecting the first row gives Save a selection straight away.
                lbxDiagnosis.ClickItem(0)
                lbxDiagnosis.Focus()
            Else
                'Remove the Resident morew.. 
                lbxDiagnosis.List.RemoveAt(lbxDiagnosis.List.Count - 1)
                'Add to the current list
                lbxDiagnosis.AddList(theResidentList)

            End If
            FinishedTrans()
        End If
    End Sub
    Private Sub DiagnosisSearchQueryRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
        'go to the next page
        PageNumber = PageNumber + 1
        PerformDiagnosisSearch()
    End Sub
    Private Sub SetDiagnosisSearchHelper(ByVal strText As String)

        'Only when the form is not loading
        If Loading = True Then
            Exit Sub
        End If
        Me.lbxDiagnosis.DisplayHelperText(strText)
    End Sub

#End Region
End Class
