' Shows a resident's documentation-window list with a status icon per row, lets the user filter it
' by status and pick a row, then opens the question form. The shared entry point builds a private
' displayer that registers a callback with the FormRunner, so CNAData is set on the form instance
' the runner creates. PreDisplay builds the list and combo columns and loads the full list from
' clsCNACurrent. Search filters on row column 2; selecting a row stores column 3 as the chosen ID,
' which GoToForm copies into clsCNACurrent only when Document is pressed.
Partial Public Class frmResidentCNADocAnswerDocWindow
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.Menu.IMenuResident
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome
    Implements RENBEBEX.Classes.Toolbar.IToolbarChangeResident
#Region " Public Static Methods "

    'wrapper function - creates a displayer that shows this form with the given CNA data
    Public Shared Sub DisplayResidentCNADocAnswerDocWindow(ByVal cnadata As clsCNAData)

        ' The displayer does all its work in its constructor, so the variable is not used again.
        Dim CNADataDisplayer As New ResidentCNADocAnswerDocWindowDisplayer(cnadata)

    End Sub

#End Region

#Region " Private classes "
    'Displayer class - use as a wrapper around the FormRunner object
    ' that will just display the form with new information
    Private Class ResidentCNADocAnswerDocWindowDisplayer

        ''' <summary>
        ''' Kept until the display callback runs, because the form instance only becomes reachable
        ''' through the runner at that point.
        ''' </summary>
        Private cnadata As clsCNAData

        Public Sub New(ByVal cnadata As clsCNAData)
            Me.cnadata = cnadata

            'Get the form runner for this form
            Dim frmRunner As RENBEBEX.Classes.FormRunner = _
                RENBEBEX.Classes.FormRunner.GetFormRunner(GetType(frmResidentCNADocAnswerDocWindow))

            'Set display function to call before form is displayed
            frmRunner.SetOnFormDisplay(AddressOf OnResidentCNADocAnswerDocWindowDisplay)

            frmRunner.SetLastHandler(RENBEBEX.Classes.FormRunner.LastHandler.Close)

            'Display the form
            frmRunner.DisplayForm()

        End Sub

        ''' <summary>
        ''' Called by the runner with itself as argument; as a nested class it can write the form's
        ''' private CNAData field directly.
        ''' </summary>
        Private Sub OnResidentCNADocAnswerDocWindowDisplay(ByVal formRunner As RENBEBEX.Classes.FormRunner)
            Dim form As frmResidentCNADocAnswerDocWindow = _
                DirectCast(formRunner.GetForm, frmResidentCNADocAnswerDocWindow)

            form.CNAData = Me.cnadata
        End Sub

    End Class
#End Region

#Region " Public Enumerations "
    ''' <summary>
    ''' The values become strings in column 1 of the status combo rows and are compared with column
    ''' 2 of the doc-window rows. All (-1) means no filter, and NumFields (5) is the upper bound for
    ''' the six combo rows 0 to 5.
    ''' </summary>
    Public Enum enumStatusCodes
        All = -1
        Documented = 0
        Due = 1
        NotDocumented = 2
        DueInFuture = 3
        InActive = 4
        NumFields = 5
    End Enum

#End Region

#Region " Public Functions "
    ''' <summary>
    ''' Returns a new list holding the rows whose ColPointer column, as a string, matches KeyVal
    ''' under String.Compare. For example, KeyVal "1" and ColPointer "2" keep rows where item 2 is
    ''' "1". KeyVal and ColPointer must parse as integers, or CInt throws.
    ''' </summary>
    Public Shared Function FilterList(ByVal ConsolidatedList As RENBEBEX.Classes.Table.List, _
                                       ByVal KeyVal As String, _
                                       Optional ByVal ColPointer As String = "0")

        Dim FilteredList As New RENBEBEX.Classes.Table.List(ConsolidatedList.iNumColumns)
        Dim CurrentRow As RENBEBEX.Classes.Table.Row
        Dim i As Integer
        Dim iNumRows As Integer = ConsolidatedList.Count - 1

        If ConsolidatedList.Count = 0 Then
            FilteredList.Clear()
            Return FilteredList
        End If

        ' A negative key such as All's "-1" yields an empty list, so onStatusSelected avoids this
        ' call for the unfiltered case.
        If CInt(KeyVal) >= 0 Then
            For i = 0 To iNumRows
                CurrentRow = ConsolidatedList(i)
                If (String.Compare(CurrentRow(CInt(ColPointer)).ToString, KeyVal) = 0) Then
                    FilteredList.Add(CurrentRow)
                End If
            Next
        Else
            FilteredList.Clear()
        End If

        Return FilteredList

    End Function
#End Region

#Region " Private Variables "

    Private strSearching As String = "Search in progress..."

    ''' <summary>
    ''' Shown as helper text in the list box when a search returns no rows.
    ''' </summary>
    Private strNoResults As String = "No results found."

    Private frmRunnerBack As RENBEBEX.Classes.FormRunner

    ''' <summary>
    ''' Replaced by the displayer callback and later passed on to the question form.
    ''' </summary>
    Private CNAData As New clsCNAData

    ''' <summary>
    ''' Each row holds a display label and a status code string.
    ''' </summary>
    Private StatusList As New RENBEBEX.Classes.Table.List(2)

    Private listCurrent As RENBEBEX.Classes.Table.List

    ''' <summary>
    ''' Holds item 3 of the last selected row.
    ''' </summary>
    Private DocWindowIDSelection As String = ""

    Private colStatusIcon As StatusColumn

#End Region

    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay

        Me.Text = "Documentation Window"

        ' Column 0 draws the status icon via StatusColumn; column 1 shows item 0 of each row, with
        ' its width reduced by 25 to leave room for the icon column.
        colStatusIcon = New StatusColumn()
        lbxDocWindow.Columns = New RENBEBEX.Classes.Table.Columns

        lbxDocWindow.Columns.Add(colStatusIcon)
        lbxDocWindow.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("DocWindow", 0))
        lbxDocWindow.Columns(1).ColumnWidth = lbxDocWindow.Width - 25
        lbxDocWindow.MinimumRowHeight = 25

        Dim cols As New RENBEBEX.Classes.Table.Columns
        cols.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Status", 0, cbxStatus.Width - 22))
        cbxStatus.Columns = cols
        cbxStatus.TextColumnPointer = 0
        cbxStatus.ListBoxMinimumRowHeight = 25

        SetupStatusCBX()

        listCurrent = clsCNACurrent.ResidentDocWindowList
        lbxDocWindow.List = listCurrent
        ' With an empty list nothing is selected and the list box keeps its existing Enabled
        ' state.
        If listCurrent.Count >= 1 Then
            lbxDocWindow.Enabled = True
            lbxDocWindow.SelectedRow = 0
        End If

    End Sub

    Public Sub SetupStatusCBX()

        Dim i As Integer
        ' Bounds (NumFields, 2) give six rows of three strings; the third is never read. Row index
        ' equals enum value plus one, so combo row 0 is the blank All entry.
        Dim ArrStatus(,) As String = New String(enumStatusCodes.NumFields, 2) _
                           {{"", CInt(enumStatusCodes.All).ToString, Nothing}, _
                            {"Documented", CInt(enumStatusCodes.Documented).ToString, Nothing}, _
                            {"Due", CInt(enumStatusCodes.Due).ToString, Nothing}, _
                            {"Not Documented", CInt(enumStatusCodes.NotDocumented).ToString, Nothing}, _
                            {"Due in Future", CInt(enumStatusCodes.DueInFuture).ToString, Nothing}, _
                            {"Inactive", CInt(enumStatusCodes.InActive).ToString, Nothing}}

        ' StatusList is not cleared here, so each call appends another six rows.
        For i = 0 To enumStatusCodes.NumFields
            Dim CurrentRowStatus As New RENBEBEX.Classes.Table.Row(1)
            CurrentRowStatus.Add(ArrStatus(i, 0))
            CurrentRowStatus.Add(ArrStatus(i, 1))
            StatusList.Add(CurrentRowStatus)
        Next

        cbxStatus.List = StatusList

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        GoToForm(False)

    End Sub

    Private Sub btnDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnDocument.Click

        ' Records the current list selection first, so the saved ID matches the highlighted row
        ' even without a prior click.
        onDocWindowSelected()

        GoToForm(True)

    End Sub

    Private Sub lbxDocWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles lbxDocWindow.Click
        onDocWindowSelected()
    End Sub

    Private Sub lbxDocWindow_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles lbxDocWindow.ItemActivated
        onDocWindowSelected()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnSearch.Click

        onStatusSelected()

    End Sub

    Private Sub onDocWindowSelected()

        If lbxDocWindow.SelectedRow >= 0 Then
            ' Reads from the list box's current, possibly filtered, list so the index matches the
            ' displayed rows.
            Dim docWindowRow As RENBEBEX.Classes.Table.Row = lbxDocWindow.List.Item(lbxDocWindow.SelectedRow)
            DocWindowIDSelection = docWindowRow.Item(3)
        End If

    End Sub

    Private Sub onStatusSelected()

        Dim strStatusVal As String

        ' Starts from the full list on every search, so filters never stack.
        listCurrent = clsCNACurrent.ResidentDocWindowList

        ' Index 0 is the blank All row and -1 means nothing chosen; both show the full list.
        If cbxStatus.SelectedRow > 0 Then
            strStatusVal = cbxStatus.List.Item(cbxStatus.SelectedRow).Item(1)
            ' Column 2 of each doc-window row holds the status code. Picking "Due" gives "1",
            ' which keeps only rows whose item 2 is "1".
            listCurrent = FilterList(listCurrent, strStatusVal, (2).ToString)
        Else
            listCurrent = clsCNACurrent.ResidentDocWindowList
        End If

        lbxDocWindow.List = listCurrent
        If listCurrent.Count > 0 Then
            lbxDocWindow.Enabled = True
            lbxDocWindow.SelectedRow = 0
            btnDocument.Enabled = True
        Else
            ' An empty result shows the message and disables both the list and the Document
            ' button.
            lbxDocWindow.DisplayHelperText(strNoResults)
            lbxDocWindow.Enabled = False
            btnDocument.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Locks the form, then opens the question form. Back passes False, so clsCNACurrent keeps its
    ''' earlier selection.
    ''' </summary>
    Private Sub GoToForm(ByVal bSave As Boolean)

        FormLock()

        If bSave = True Then
            If IsNothing(DocWindowIDSelection) = False Then
                clsCNACurrent.ResidentCNADocWindowIDSelection = DocWindowIDSelection
            End If
        End If

        frmResidentCNADocQuestion.DisplayResidentCNADocQuestionForm(CNAData, True)

    End Sub

    Public Class StatusColumn
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased
        ''' <summary>
        ''' Maps the status code in item 2 to an icon file. Codes 0 to 4 follow enumStatusCodes, and
        ''' 2 and 4 share one icon. A Nothing item gives an empty name, and any other code gives the
        ''' DueStat icon.
        ''' </summary>
        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String

            Dim strResult As String = ""
            Dim strStatus As String = row.Item(2)

            If IsNothing(row.Item(2)) Then

            ElseIf strStatus = "0" Then
                strResult = "IconAdminRecordHistory.gif"
            ElseIf strStatus = "1" Then
                strResult = "IconAdminRecordDue.gif"
            ElseIf strStatus = "2" Then
                strResult = "IconAdminRecordNotDocumented.gif"
            ElseIf strStatus = "3" Then
                strResult = "IconAdminRecordDocument.gif"
            ElseIf strStatus = "4" Then
                strResult = "IconAdminRecordNotDocumented.gif"
            Else
                strResult = "IconAdminRecordDueStat.gif"
            End If

            Return strResult

        End Function
    End Class

End Class
