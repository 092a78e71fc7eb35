' Shows a paged list of residents with due and not-documented counts, filtered by facility, unit,
' shift, assignment letter, question and documentation type, and opens a resident's category or
' detail forms from that list. On display, PreDisplay loads the session facility's unit and shift
' data. PopulateFacilityDropdowns then picks a facility, and OnFacilitySelected loads that
' facility's units and questions through UnitShiftDataHandler. UpdateCbxUnit defaults the unit and
' shift from the session and calls OnShiftSelected, which builds the assignment letters and starts
' the search when PerformSearchOnLoad is set. PerformResidentCNADocLogQuery sends the filters and
' ResidentCNADocLogQueryResponse fills the list, appending later pages when the list asks for more
' rows. The LOA button sends the same filters plus the selected resident through
' PerformResidentLOASave, and its response reloads the list from page 0.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Helper
Imports RENBEBEX.Classes.Session
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormRunner
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Toolbar

''' <summary>
''' Every dropdown list built here starts with a blank row at index 0, so a SelectedRow of 0 means
''' "no filter" and the code reads a real selection only when SelectedRow is above 0.
''' </summary>
Public Class frmResidentCNALog
    Inherits FormExt
    Implements IMenuStandard, IToolbarHome, IToolbarChangeResident, IFormReusable, IFormPreDisplay, IMenuUsesAssignment, IBarcodeFormResident

#Region " Properties "

    'Header Selection Constructs
    Public Class GenericCBXItem
        Public sCode As String
        Public sDesc As String
        Public Sub New(ByVal strCode As String, ByVal strDesc As String)
            sCode = strCode
            sDesc = strDesc
        End Sub
        ''' <summary>
        ''' Code (0) and Desc (1) are the column positions in each dropdown row, and NumFields (2)
        ''' sizes those rows; the code column is the one sent to the server and the description
        ''' column is the one displayed.
        ''' </summary>
        Enum enumColumns
            Code
            Desc
            NumFields
        End Enum
    End Class

    'Resident List Constructs
    Private Enum enumResidentRow
        ''' <summary>
        ''' Column positions in each resident row returned by the server, from Resident_ID at 0 to
        ''' Resident_GoneFlag at 8; the list columns, the detail buttons and the LOA logic all read
        ''' rows by these positions.
        ''' </summary>
        Resident_ID 'row(0)
        Resident_Name
        RoomBed
        Count_Due
        Count_NotDoc
        SummaryText
        ResidentAllergyFlag
        ResidentMedicalAlerts
        Resident_GoneFlag
        NumFields
    End Enum

    ''' <summary>
    ''' Assignment rows hold one column, the letter shown and sent as pAssign.
    ''' </summary>
    Private Enum enumResidentAssign
        Name
        NumFields
    End Enum

    ''' <summary>
    ''' Compared with a barcode-scanned resident's status; only status 0 may open the category form.
    ''' </summary>
    Private Enum enumResidentStatus
        Active = 0
    End Enum

    'Response from the summary transaction is in the following format
    Private Enum ResidentColumns
        Name
        ID
        Count
        NumFields
    End Enum
    ''' <summary>
    ''' Positions of the transaction's output parameters; ResidentData (4) carries the resident rows
    ''' and PermissionData (5) the single permission row.
    ''' </summary>
    Enum ResidentCNALogResponseParams
        'Also covers parameters out: pLastDateSelected
        ErrorCode
        ErrorText
        SessionStatus
        MoreFlag
        ResidentData
        PermissionData      'isPrimaryCNA and isSecondaryCNA
        NumFields
    End Enum
#End Region

#Region " Fields "

    ''' <summary>
    ''' Zero-based page of results being requested; 0 makes the response replace the list, any
    ''' higher value makes it append to the rows already shown.
    ''' </summary>
    Private pageNumber As Integer
    Private moreFlag As Boolean

    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    Private DetailRow As Row

    Private runTrans As Boolean = False

    'CNA Data Constructs
    Private CNAData As New clsCNAData

    ''' <summary>
    ''' True while the filter panel is shown in place of the resident list; both response handlers
    ''' switch back to the list.
    ''' </summary>
    Private advanced As Boolean = False

    Private listUnit As Table.List
    ''' <summary>
    ''' Unit/shift/assignment rows for the selected facility, kept so OnShiftSelected can look up
    ''' how many assignment letters a unit and shift pair has.
    ''' </summary>
    Private listUnitShift As Table.List
    Private listQuestion As Table.List

    'UI Flags
    Private TransFinished As Boolean
    ''' <summary>
    ''' When True, choosing a shift, or finding no facility, starts a search at once; PreDisplay and
    ''' AssignmentChanged set it and a response with rows clears it.
    ''' </summary>
    Private PerformSearchOnLoad As Boolean

    ''' <summary>
    ''' Delegate used by UnitShiftDataHandler to run UpdateCbxUnit once the unit list has been
    ''' filled.
    ''' </summary>
    Private mUpdateCbxUnit As New System.EventHandler(AddressOf UpdateCbxUnit)
    Private UpdateCbxUnitFinished As Boolean = False
    ''' <summary>
    ''' Set from the permission row of each response; decides whether the LOA button is visible.
    ''' </summary>
    Private UserLOAPermission As Boolean = False

#End Region


    'Form Control Overloads, Creation, and Deletion

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        'Required for Windows Form Designer support
        InitializeComponent()

        ' Columns take their text from the row positions of enumResidentRow. The counts are shown
        ' as "notdoc - due".
        Me.lbxResident.Columns = New Table.Columns
        ' The count columns read Count_NotDoc and Count_Due, separated by a constant "-" column,
        ' so a row displays like "3 - 5".
        Me.lbxResident.Columns.Add(New Table.ColumnTextSimpleRowTextColor("Resident", enumResidentRow.Resident_Name, 100))
        Me.lbxResident.Columns.Add(New Table.ColumnTextSimpleRowTextColor("RoomBed", enumResidentRow.RoomBed, 60))
        Dim colText As Table.ColumnText = New Table.ColumnTextSimpleRowTextColor("CountNotDoc", enumResidentRow.Count_NotDoc, 20)
        colText.TextOverflowStyle = TextOverflowStyles.Clip
        Me.lbxResident.Columns.Add(colText)
        Me.lbxResident.Columns.Add(New Table.ColumnTextConstant("-", 6))
        colText = New Table.ColumnTextSimpleRowTextColor("CountDue", enumResidentRow.Count_Due, 20)
        colText.TextOverflowStyle = TextOverflowStyles.Clip
        Me.lbxResident.Columns.Add(colText)
        ' The Resident column absorbs whatever width the other columns leave unused.
        With Me.lbxResident.Columns(0)
            .ColumnWidth += Me.lbxResident.UnusedColumnWidth
        End With
        Me.lbxResident.MinimumRowHeight = 25

        Dim FacilityColumns As New Table.Columns
        FacilityColumns.Add(New Table.ColumnTextSimple("Facility", GenericCBXItem.enumColumns.Desc, Me.cbxFacility.Width - 22))
        Me.cbxFacility.Columns = FacilityColumns
        Me.cbxFacility.TextColumnPointer = GenericCBXItem.enumColumns.Desc
        Me.cbxFacility.ListBoxMinimumRowHeight = 25

        Dim UnitColumns As New Table.Columns
        UnitColumns.Add(New Table.ColumnTextSimple("Unit", GenericCBXItem.enumColumns.Desc, Me.cbxUnit.Width - 22))
        Me.cbxUnit.Columns = UnitColumns
        Me.cbxUnit.TextColumnPointer = GenericCBXItem.enumColumns.Desc
        Me.cbxUnit.ListBoxMinimumRowHeight = 25

        Dim AssignColumns As New Table.Columns
        AssignColumns.Add(New Table.ColumnTextSimple("Assign", enumResidentAssign.Name, Me.cbxAssign.Width - 22))
        Me.cbxAssign.Columns = AssignColumns
        Me.cbxAssign.TextColumnPointer = enumResidentAssign.Name
        Me.cbxAssign.ListBoxMinimumRowHeight = 25

        Dim ShiftColumns As New Table.Columns
        ShiftColumns.Add(New Table.ColumnTextSimple("Shift", GenericCBXItem.enumColumns.Desc, Me.cbxShift.Width - 22))
        Me.cbxShift.Columns = ShiftColumns
        Me.cbxShift.TextColumnPointer = GenericCBXItem.enumColumns.Desc
        Me.cbxShift.ListBoxMinimumRowHeight = 25

        Dim DocTypeColumns As New Table.Columns
        DocTypeColumns.Add(New Table.ColumnTextSimple("DocType", GenericCBXItem.enumColumns.Desc, Me.cbxDocType.Width - 22))
        Me.cbxDocType.Columns = DocTypeColumns
        Me.cbxDocType.TextColumnPointer = GenericCBXItem.enumColumns.Desc
        Me.cbxDocType.ListBoxMinimumRowHeight = 25

        Dim Questions As New Table.Columns
        Questions.Add(New Table.ColumnTextSimple("Question", GenericCBXItem.enumColumns.Desc, Me.cbxDocType.Width - 22))
        Me.cbxQuestion.Columns = Questions
        Me.cbxQuestion.TextColumnPointer = GenericCBXItem.enumColumns.Desc
        Me.cbxQuestion.ListBoxMinimumRowHeight = 25

    End Sub

#End Region

    ''' <summary>
    ''' The FormOpener constructor does all the work: it gets this form's runner, registers the
    ''' display callback and shows the form.
    ''' </summary>
    Public Shared Sub DisplayForm()
        Dim FormDisplay As FormOpener
        FormDisplay = New FormOpener
    End Sub

    Private Class FormOpener
        Public Sub New()
            Dim runner As FormRunner
            runner = GetFormRunner(GetType(frmResidentCNALog))
            runner.SetOnFormDisplay(AddressOf OnFormDisplay)
            runner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal pformRunner As FormRunner)
            Dim resident As frmResidentCNALog
            resident = CType(pformRunner.GetForm, frmResidentCNALog)
        End Sub
    End Class

    ''' <summary>
    ''' Builds the fixed documentation type choices; the code column ("1", "2" or "3") is what goes
    ''' to the server as pDocType, and the blank first row sends an empty string.
    ''' </summary>
    Private Sub LoadDocTypeList()
        Dim iRowCount As Integer

        Dim list As Table.List
        Dim row As Table.Row

        Me.cbxDocType.List = New Table.List(GenericCBXItem.enumColumns.NumFields)

        Dim cbxItems As ArrayList
        cbxItems = New ArrayList
        cbxItems.Add(New GenericCBXItem("", ""))
        cbxItems.Add(New GenericCBXItem("1", "Due"))
        cbxItems.Add(New GenericCBXItem("2", "Not Doc"))
        cbxItems.Add(New GenericCBXItem("3", "Due/Not Doc"))

        For iRowCount = 0 To cbxItems.Count - 1
            row = New Table.Row(GenericCBXItem.enumColumns.NumFields)
            row.Add(CType(cbxItems(iRowCount), GenericCBXItem).sCode)
            row.Add(CType(cbxItems(iRowCount), GenericCBXItem).sDesc)
            Me.cbxDocType.List.Add(row)
        Next
    End Sub

#Region " Interface Implementation "

    Public Sub FormRedisplayed() Implements IFormReusable.FormRedisplayed
    End Sub

    ''' <summary>
    ''' Runs each time the form is about to show; the doc type list is built only once, then the
    ''' session facility's unit and shift data is requested and the dropdown chain continues in
    ''' PopulateFacilityDropdowns.
    ''' </summary>
    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        If Me.cbxDocType.List Is Nothing Then LoadDocTypeList()

        ' Makes the dropdown chain end with a fresh search from page 0.
        PerformSearchOnLoad = True
        Me.pageNumber = 0

        Dim fNum As Long
        fNum = ConvLong(Session.Facility_ID, 0)

        Dim doShiftDisplay As UnitShiftEvent
        doShiftDisplay = AddressOf PopulateFacilityDropdowns
        clsFacility.GetUnitShift(fNum, New UnitShiftInvoker(Me, doShiftDisplay))
    End Sub

    ''' <summary>
    ''' Same chain as PreDisplay, but it also discards the saved list position (-5 means nothing to
    ''' restore) and the page index, so the new assignment's results start at the top.
    ''' </summary>
    Public Sub AssignmentChanged() Implements IMenuUsesAssignment.AssignmentChanged
        PerformSearchOnLoad = True
        Me.pageNumber = 0

        clsCNACurrent.CNALog_lbxResidentIndex = -5
        clsCNACurrent.CNALog_ResidentListPageIndex = 0

        Dim fNum As Long
        fNum = ConvLong(Session.Facility_ID, 0)

        Dim doShiftDisplay As UnitShiftEvent
        doShiftDisplay = AddressOf PopulateFacilityDropdowns
        clsFacility.GetUnitShift(fNum, New UnitShiftInvoker(Me, doShiftDisplay))
    End Sub

#End Region

    Private Sub SetDetailRow(ByVal row As Table.Row)
        Me.DetailRow = row
    End Sub

#Region " UI Dropdown Manipulation "

    ''' <summary>
    ''' Clears and disables every filter that depends on the facility, then either loads the chosen
    ''' facility's units and questions asynchronously or, when the blank row is chosen, leaves them
    ''' disabled.
    ''' </summary>
    Private Sub OnFacilitySelected()
        Dim fNum As Long
        Dim doUnitShiftDisplay As UnitShiftEvent

        Dim liUnit As Table.List = New Table.List(GenericCBXItem.enumColumns.NumFields * 3)

        Me.cbxUnit.List = Nothing
        Me.cbxAssign.List = Nothing

        Me.cbxUnit.Enabled = False
        Me.cbxUnit.SelectedRow = 0

        Me.cbxShift.Enabled = False
        Me.cbxShift.SelectedRow = 0

        Me.cbxAssign.Enabled = False
        Me.cbxAssign.SelectedRow = 0

        Me.cbxQuestion.Enabled = False
        Me.cbxQuestion.SelectedRow = 0

        'fix to set the Change Facility to facility user is entering data for
        If (Me.cbxFacility.SelectedRow > 0) Then
            fNum = ConvLong(Me.cbxFacility.List.Item(Me.cbxFacility.SelectedRow).Item(GenericCBXItem.enumColumns.Code), 0)
            doUnitShiftDisplay = AddressOf UnitShiftDataHandler
            clsFacility.GetUnitShift(fNum, New UnitShiftInvoker(Me, doUnitShiftDisplay))
        Else
            Me.cbxUnit.List = Nothing
            Me.cbxUnit.SelectedRow = -1
            Me.cbxUnit.Enabled = False

            Me.cbxShift.SelectedRow = 0
            Me.cbxShift.Enabled = False

            Me.cbxAssign.Enabled = False
            Me.cbxQuestion.Enabled = False

            ' With no facility there is no shift to trigger the search, so it is started here when
            ' the form is loading.
            If Me.PerformSearchOnLoad Then PerformSearch()

        End If
    End Sub

    ''' <summary>
    ''' A positive Index selects that unit row first; the shift is enabled only for a real unit, and
    ''' every unit change resets the shift to blank and clears the assignment letters without
    ''' searching.
    ''' </summary>
    Private Sub OnUnitSelected(Optional ByVal Index As Integer = 0)


        If Index > 0 Then
            Me.cbxUnit.SelectedRow = Index
        End If

        If Me.cbxUnit.SelectedRow > 0 Then
            Me.cbxShift.Enabled = True
        Else
            Me.cbxShift.Enabled = False
        End If

        Me.cbxShift.SelectedRow = 0

        Me.cbxAssign.List = Nothing
        Me.cbxAssign.SelectedRow = 0
        Me.cbxAssign.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds the assignment letters for the chosen unit and shift, selects the session's group
    ''' code when it is among them, and starts a search when the form is loading.
    ''' </summary>
    Private Sub OnShiftSelected()
        Dim intRowNum As Integer

        'Initialize Local Temporary Variables
        Dim li As Table.List = New Table.List(enumResidentAssign.NumFields)
        Dim lr As Table.Row

        If (Me.cbxShift.SelectedRow > 0) Then   'a valid shift has been selected

            Me.chkAllDays.Enabled = True

            If (Me.cbxUnit.SelectedRow > 0) And (Me.cbxShift.SelectedRow > 0) Then
                Dim intResult As Integer
                Dim strUnitShiftAssign As String
                ' Column 0 of the unit and shift rows holds their codes.
                Dim strUnitValue As String = Me.cbxUnit.List.Item(Me.cbxUnit.SelectedRow).Item(0)
                Dim strShiftValue As String = Me.cbxShift.List.Item(Me.cbxShift.SelectedRow).Item(0)

                'set assignment drop down back to blank
                Me.cbxAssign.List = Nothing
                Me.cbxAssign.Enabled = False
                Me.cbxAssign.SelectedRow = -1   'force it to unselect the current item in the dropdown

                'determine how many assignments exist for the selected unit, shift combination
                intResult = clsCNAHelper.SearchList(Me.listUnitShift, strUnitValue, 0, strShiftValue, 3)
                If intResult < 0 Then strUnitShiftAssign = "0" Else strUnitShiftAssign = Me.listUnitShift.Item(intResult).Item(5)

                ' Letters are built only for a positive unit code; otherwise li stays empty and
                ' the assignment dropdown stays disabled.
                If CInt(strUnitValue) > 0 Then
                    Me.cbxAssign.Text = Nothing 'prevents the accidental use of a previous selection as the current selection
                    lr = New Table.Row(enumResidentAssign.NumFields)
                    lr.Add("")
                    li.Add(lr)
                    ' Chr(n + 64) turns 1, 2, 3 into "A", "B", "C"; a count of 3 gives the list
                    ' "", "A", "B", "C".
                    For intRowNum = 1 To CInt(strUnitShiftAssign)
                        lr = New Table.Row(enumResidentAssign.NumFields)
                        lr.Add(Chr(intRowNum + 64))
                        li.Add(lr)
                    Next
                End If
                Me.cbxAssign.List = li
                If li.Count >= 1 Then
                    Me.cbxAssign.SelectedRow = 0
                    Dim intAssignRow As Integer = 0
                    'small code add to set default assignment and will see if row exists
                    'comparison will depend on dropdown list -> pulled from the above that shows all possible assign for that shift.
                    If Not IsNothing(Session.CNAGroupCode) And Session.CNAGroupCode <> "" Then
                        intAssignRow = clsCNAHelper.FindStringExact(Me.cbxAssign.List, Session.CNAGroupCode, 0)

                        'if 0 or greater then set to that row. if -1 then not found so default to current code
                        If intAssignRow < 0 Then
                            intAssignRow = 0
                        End If
                    End If

                    Me.cbxAssign.SelectedRow = intAssignRow
                    Me.cbxAssign.Enabled = True
                End If
            End If

        Else    'an invalid shift has been selected

            'set assignment drop down back to blank
            Me.cbxAssign.List = Nothing
            Me.cbxAssign.Enabled = False
            Me.cbxAssign.SelectedRow = 0

            'uncheck include all days flag
            Me.chkAllDays.CheckState = CheckState.Unchecked
            Me.chkAllDays.Enabled = False

        End If

        If Me.PerformSearchOnLoad Then PerformSearch()

    End Sub

#End Region

#Region " Response Handlers "

    'Resident List Constructs
    Private Enum enumPermissionRow
        'Put integer values in the following properities to easily access the selected columns
        UserLOAPermission   'row(0)
        NumFields
    End Enum

    ''' <summary>
    ''' Sends the current filters and page to the server; any filter left on its blank row is sent
    ''' as an empty string, and the reply goes to ResidentCNADocLogQueryResponse.
    ''' </summary>
    Private Sub PerformResidentCNADocLogQuery()

        Me.PrepareForTrans()
        'I removed from constructor to use trans 2 - CNA Resident Search
        Dim trans As New Comm.Transaction("ResidentCNADocLogQuery", 4, 6)
        Dim strFacility As String = ""
        Dim strUnit As String = ""
        Dim strShift As String = ""
        Dim strAssign As String = ""
        Dim strQuestion As String = ""
        Dim strDocType As String = ""
        Dim strResident_Search As String = ""
        Dim strResidentID As String = ""
        Dim strLastName As String = ""
        Dim strShowAllDaysStatus As String = "1"

        Dim iShowAllDaysStatus As Integer = 0

        'prevent double query
        Me.btnResDetails.Enabled = False
        Me.btnNext.Enabled = False

        If (Me.cbxFacility.SelectedRow > 0) Then strFacility = Me.cbxFacility.List.Item(Me.cbxFacility.SelectedRow).Item(0)
        If (Me.cbxUnit.SelectedRow > 0) Then strUnit = Me.cbxUnit.List.Item(Me.cbxUnit.SelectedRow).Item(0)

        ' pIncludeFutureFlag is 1 only when the all-days box is checked.
        If Me.chkAllDays.CheckState = CheckState.Checked Then
            iShowAllDaysStatus = 1
        End If

        If (Me.cbxShift.SelectedRow > 0) Then strShift = Me.cbxShift.List.Item(Me.cbxShift.SelectedRow).Item(0)

        If (Me.cbxAssign.SelectedRow > 0) Then strAssign = Me.cbxAssign.List.Item(Me.cbxAssign.SelectedRow).Item(0)
        If (Me.cbxQuestion.SelectedRow > 0) Then strQuestion = Me.cbxQuestion.List.Item(Me.cbxQuestion.SelectedRow).Item(0)
        If (Me.cbxDocType.SelectedRow > 0) Then strDocType = Me.cbxDocType.List.Item(Me.cbxDocType.SelectedRow).Item(0)

        '<Request Name="pFacility" ParamTypeCode="2" />	'VARCHAR2(6)	=> pFacility,	
        trans.setParameter(2, strFacility)

        '<Request Name="pUnit" ParamTypeCode="3" />	'VARCHAR2(6)	=> pUnit,	
        trans.setParameter(3, strUnit)

        '<Request Name="pShift" ParamTypeCode="4" />	'VARCHAR2(6)	=> pShift,	
        trans.setParameter(4, strShift)

        '<Request Name="pAssign" ParamTypeCode="5" />	'VARCHAR2(6)	=> pAssign,	
        trans.setParameter(5, strAssign)

        '<Request Name="pIncludeFutureFlag" ParamTypeCode="6" />	'Integer	=> pIncludeFutureFlag,	
        trans.setParameter(6, iShowAllDaysStatus)

        '<Request Name="pResidentID" ParamTypeCode="7" />	        'VARCHAR2(20)	=> pResidentID,	
        '<Request Name="pLastDateSelected" ParamTypeCode="8" />        'VARCHAR2(20)	=> pLastDateSelected,	
        '<Request Name="pResidentList" ParamTypeCode="9" />	        'VARCHAR2(20)	=> pResidentList,	
        trans.setParameter(7, strResident_Search)
        ' The last-date and resident-list parameters are always sent empty from this form.
        trans.setParameter(8, "")
        trans.setParameter(9, "")

        '<Request Name="pQuestion" ParamTypeCode="10" />     'varchar	=> pQuestion,	
        trans.setParameter(10, strQuestion)

        '<Request Name="pDocType" ParamTypeCode="11" />     'varchar	=> pDocType,	
        trans.setParameter(11, strDocType)

        'need to go to previous page results for the resident list
        '<Request Name="pPageNumber" ParamTypeCode="12" />	'Integer	=> pPageNumber,	
        trans.setParameter(12, Me.pageNumber)
        '<Request Name="pPageSize" ParamTypeCode="13" />	    'Integer	=> pPageSize,	
        trans.setParameter(13, (clsCNACurrent.CNALog_ResidentListPageIndex + 1) * clsCNACurrent.CNALog_PageLength)


        'set reply names
        trans.setParamIn(ResidentCNALogResponseParams.ResidentData, New Comm.ParamList(50, 9))
        trans.setParamIn(ResidentCNALogResponseParams.PermissionData, New Comm.ParamList(enumPermissionRow.NumFields, 1))

        'need to run trans 2 for the cna resident search
        trans.run(Me, AddressOf ResidentCNADocLogQueryResponse)

    End Sub

    'Resident Search Response Handler.  Loads the Resident_Search Listbox with the
    'results and page signals if additional listings exist.
    Private Sub ResidentCNADocLogQueryResponse(ByVal trans As Comm.Transaction)

        If Me.advanced = True Then
            Me.HideAdvanced()
            Me.advanced = False
        End If

        Dim errorCode As String = trans.getErrorCode

        'error code will return E/1R if trying to take assignment currently taken by .NET compact.
        If errorCode <> "0" Then
            Me.FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("CNA Resident search failed - error was: " + trans.getErrorText)
            Else
                MsgBox("CNA Resident search failed - unknown error")
            End If
            Return
        End If

        ' A session status of "3" locks this form and returns to the home form instead of showing
        ' results.
        If trans.getSessionInvalid() = "3" Then
            Me.FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText)
            FormLock()
            FormRunner.DisplayForm(GetType(frmHome), FormRunner.LastHandler.Close)
            Return
        End If

        'check for the UserLOAPermission flag
        Dim tblParam As Table.List = CType(trans.getParameter(ResidentCNALogResponseParams.PermissionData), Table.List)

        ' Row 0, column 0 of the permission data is "1" when the user may use the LOA button.
        If tblParam.Item(0).Item(enumPermissionRow.UserLOAPermission).ToString() = "1" Then
            Me.UserLOAPermission = True
        Else
            Me.UserLOAPermission = False
        End If

        Dim liResidentData As Table.List = CType(trans.getParameter(ResidentCNALogResponseParams.ResidentData), Table.List)
        ' When a later page comes back with no rows, the existing list is kept and only its
        ' searching row is dropped; only page 0 shows "No results found." and disables the buttons.
        If liResidentData.Count <= 0 Then
            If Me.pageNumber = 0 Then
                Me.btnResDetails.Enabled = False
                Me.btnNext.Enabled = False

                Me.lbxResident.DisplayHelperText(strNoResults)
            Else
                Me.lbxResident.List.RemoveAt(Me.lbxResident.List.Count - 1)
                Me.lbxResident.List = Me.lbxResident.List
            End If

            Me.FinishedTrans()

            Return
        End If

        Dim searchMore As Boolean
        searchMore = trans.getBoolParameter(ResidentCNALogResponseParams.MoreFlag, False)
        ' When the server reports more rows, the list is given a row position at which it calls
        ' ResidentQueryRequestNewPage; for example, 30 new rows give 30 - 25 = 5, which is under
        ' 25, so 15 is used, and with 60 rows already listed the position becomes 75.
        If searchMore Then
            Dim rangeTotalEnd As Integer
            rangeTotalEnd = liResidentData.Count - 25
            If rangeTotalEnd < 25 Then
                rangeTotalEnd = liResidentData.Count / 2
            End If
            If Not IsNothing(Me.lbxResident.List) Then
                rangeTotalEnd += Me.lbxResident.List.Count
            End If
            Me.lbxResident.SetAdditionalRowsAvailable(rangeTotalEnd, AddressOf ResidentQueryRequestNewPage)
            ' Placeholder row shown at the end while the next page loads; the next appended page
            ' removes it first.
            liResidentData.Add(New Table.RowMessage("Searching Message", Me.lbxResident.Width - 20, Me.strSearching))
        End If

        Dim newPage As Boolean
        newPage = (Me.pageNumber <> 0)
        If Not newPage Then
            Me.lbxResident.List = liResidentData
            'added to help prevent masking of the first name when scrolling down the resident list
            Me.lbxResident.ClickItem(0)
            Me.lbxResident.Focus()
        Else
            Me.lbxResident.List.RemoveAt(Me.lbxResident.List.Count - 1)
            Me.lbxResident.AddList(liResidentData)
        End If

        Me.FinishedTrans()

        ' Restores the row chosen before leaving for the category form, then sets the sentinel
        ' back so later searches do not restore it again.
        If clsCNACurrent.CNALog_lbxResidentIndex <> -5 Then
            Me.lbxResident.SelectedRow = clsCNACurrent.CNALog_lbxResidentIndex
            clsCNACurrent.CNALog_lbxResidentIndex = -5
        End If

        If clsCNACurrent.CNALog_lbxResidentIndex > clsCNACurrent.CNALog_PageLength Then
            Me.pageNumber = Int((clsCNACurrent.CNALog_lbxResidentIndex / clsCNACurrent.CNALog_PageLength))
        End If

        PerformSearchOnLoad = False

    End Sub

    ''' <summary>
    ''' Called by the list when the user scrolls to the row position set above; it asks for the next
    ''' page, which the response appends.
    ''' </summary>
    Private Sub ResidentQueryRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.pageNumber += 1
        Me.PerformResidentCNADocLogQuery()
    End Sub

    ''' <summary>
    ''' Sends the same filters as the search plus the selected resident's ID as pResidentID; the
    ''' reply carries a fresh resident list, so the page is reset to 0 and the form stays locked
    ''' until PerformResidentLOASaveResponse unlocks it.
    ''' </summary>
    Private Sub PerformResidentLOASave()
        If Me.lbxResident.SelectedRow < 0 Then Return
        Me.FormLock()
        Me.PrepareForTrans()
        'I changed from constructor to use TRANS2
        Dim trans As New Comm.Transaction("ResidentCNALOASaveLog", 4, 6)
        Dim strResidentID As String = ""
        Dim strShowAllDaysStatus As String = "1"

        Dim iShowAllDaysStatus As Integer = 0

        Dim strFacility As String = ""
        Dim strUnit As String = ""
        Dim strShift As String = ""
        Dim strAssign As String = ""
        Dim strQuestion As String = ""
        Dim strDocType As String = ""

        'prevent double pushing
        Me.btnResDetails.Enabled = False
        Me.btnNext.Enabled = False


        Dim row As Table.Row
        row = Me.lbxResident.List(Me.lbxResident.SelectedRow)
        strResidentID = row.Item(enumResidentRow.Resident_ID)

        If (Me.cbxFacility.SelectedRow > 0) Then strFacility = Me.cbxFacility.List.Item(Me.cbxFacility.SelectedRow).Item(0)
        If (Me.cbxUnit.SelectedRow > 0) Then strUnit = Me.cbxUnit.List.Item(Me.cbxUnit.SelectedRow).Item(0)

        If Me.chkAllDays.CheckState = CheckState.Checked Then
            iShowAllDaysStatus = 1
        End If

        If (Me.cbxShift.SelectedRow > 0) Then strShift = Me.cbxShift.List.Item(Me.cbxShift.SelectedRow).Item(0)

        If (Me.cbxAssign.SelectedRow > 0) Then strAssign = Me.cbxAssign.List.Item(Me.cbxAssign.SelectedRow).Item(0)
        If (Me.cbxQuestion.SelectedRow > 0) Then strQuestion = Me.cbxQuestion.List.Item(Me.cbxQuestion.SelectedRow).Item(0)
        If (Me.cbxDocType.SelectedRow > 0) Then strDocType = Me.cbxDocType.List.Item(Me.cbxDocType.SelectedRow).Item(0)

        '<Request Name="pFacility" ParamTypeCode="2" />	    	'p1['VARCHAR2(6)', '
        trans.setParameter(2, strFacility)

        '<Request Name="pUnit" ParamTypeCode="3" />	        	'p2['VARCHAR2(6)', '
        trans.setParameter(3, strUnit)

        '<Request Name="pShift" ParamTypeCode="4" />	        	'p3['VARCHAR2(6)', '
        trans.setParameter(4, strShift)

        '<Request Name="pAssign" ParamTypeCode="5" />	        	'p4['VARCHAR2(6)', '
        trans.setParameter(5, strAssign)

        '<Request Name="pIncludeFutureFlag" ParamTypeCode="6" />   'p5['Integer', '
        trans.setParameter(6, iShowAllDaysStatus)

        '<Request Name="pResidentID" ParamTypeCode="7" />	        'p6['VARCHAR(20)', '
        trans.setParameter(7, strResidentID)

        '<Request Name="pLastDateSelected" ParamTypeCode="8" />	'p7['varchar(100)', '
        trans.setParameter(8, "")

        '<Request Name="pResidentList" ParamTypeCode="9" />	    'p8['varchar(2560)', '
        trans.setParameter(9, "")

        '<Request Name="pQuestion" ParamTypeCode="10" />	        'p9['VARCHAR(16)', '
        trans.setParameter(10, strQuestion)

        '<Request Name="pDocType" ParamTypeCode="11" />	        'p10['VARCHAR(16)', '
        trans.setParameter(11, strDocType)

        'need to go to previous page results for the resident list
        '<Request Name="pPageNumber" ParamTypeCode="12" />	    'p11['Integer', '
        Me.pageNumber = 0
        trans.setParameter(12, Me.pageNumber)

        '<Request Name="pPageSize" ParamTypeCode="13" />	    'p12['Integer', '
        trans.setParameter(13, (clsCNACurrent.CNALog_ResidentListPageIndex + 1) * clsCNACurrent.CNALog_PageLength)

        'set reply names
        trans.setParamIn(ResidentCNALogResponseParams.ResidentData, New Comm.ParamList(50, 9))
        trans.setParamIn(ResidentCNALogResponseParams.PermissionData, New Comm.ParamList(enumPermissionRow.NumFields, 1))

        'need to run trans 2 for the cna resident search
        trans.run(Me, AddressOf PerformResidentLOASaveResponse)

    End Sub

    'Resident Search Response Handler.  Loads the Resident_Search Listbox with the
    'results and page signals if additional listings exist.
    Private Sub PerformResidentLOASaveResponse(ByVal trans As Comm.Transaction)

        If Me.advanced = True Then
            Me.HideAdvanced()
            Me.advanced = False
        End If

        Dim errorCode As String = trans.getErrorCode

        'error code will return E/1R if trying to take assignment currently taken by .NET compact.
        If errorCode <> "0" Then
            Me.FinishedTrans()
            'unlock form
            Me.FormUnlock()
            If trans.getErrorText <> "" Then
                MsgBox("CNA LOA/Hospital Save failed - error was: " + trans.getErrorText)
            Else
                MsgBox("CNA LOA/Hospital Save failed - unknown error")
            End If
            Return
        End If

        If trans.getSessionInvalid() = "3" Then
            Me.FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText)
            FormLock()
            FormRunner.DisplayForm(GetType(frmHome), FormRunner.LastHandler.Close)
            Return
        End If

        'check for the UserLOAPermission flag
        Dim tblParam As Table.List = CType(trans.getParameter(ResidentCNALogResponseParams.PermissionData), Table.List)

        If tblParam.Item(0).Item(enumPermissionRow.UserLOAPermission).ToString() = "1" Then
            Me.UserLOAPermission = True
        Else
            Me.UserLOAPermission = False
        End If

        'remove previous data
        Me.lbxResident.List.Clear()

        Dim liResidentData As Table.List = CType(trans.getParameter(ResidentCNALogResponseParams.ResidentData), Table.List)
        If liResidentData.Count <= 0 Then
            Me.btnResDetails.Enabled = False
            Me.btnNext.Enabled = False

            If Me.pageNumber = 0 Then
                Me.lbxResident.DisplayHelperText(strNoResults)
            End If

            'unlock form
            Me.FinishedTrans()
            Me.FormUnlock()

            Return
        End If

        Dim searchMore As Boolean
        searchMore = trans.getBoolParameter(ResidentCNALogResponseParams.MoreFlag, False)
        If searchMore Then
            Dim rangeTotalEnd As Integer
            rangeTotalEnd = liResidentData.Count - 25
            If rangeTotalEnd < 25 Then
                rangeTotalEnd = liResidentData.Count / 2
            End If
            If Not IsNothing(Me.lbxResident.List) Then
                rangeTotalEnd += Me.lbxResident.List.Count
            End If
            Me.lbxResident.SetAdditionalRowsAvailable(rangeTotalEnd, AddressOf ResidentQueryRequestNewPage)
            liResidentData.Add(New Table.RowMessage("Searching Message", Me.lbxResident.Width - 20, Me.strSearching))
        End If

        Dim newPage As Boolean
        newPage = (Me.pageNumber <> 0)
        If Not newPage Then
            Me.lbxResident.List = liResidentData
            'added to help prevent masking of the first name when scrolling down the resident list
            Me.lbxResident.ClickItem(0)
            Me.lbxResident.Focus()
        Else
            Me.lbxResident.List.RemoveAt(Me.lbxResident.List.Count - 1)
            Me.lbxResident.AddList(liResidentData)
        End If

        Me.FinishedTrans()

        If clsCNACurrent.CNALog_lbxResidentIndex <> -5 Then
            Me.lbxResident.SelectedRow = clsCNACurrent.CNALog_lbxResidentIndex
            clsCNACurrent.CNALog_lbxResidentIndex = -5
        End If

        If clsCNACurrent.CNALog_lbxResidentIndex > clsCNACurrent.CNALog_PageLength Then
            Me.pageNumber = Int((clsCNACurrent.CNALog_lbxResidentIndex / clsCNACurrent.CNALog_PageLength))
        End If

        PerformSearchOnLoad = False

        'unlock form
        Me.FormUnlock()

    End Sub
    ''' <summary>
    ''' Builds the shift and facility dropdowns from the unit/shift data, each with a blank first
    ''' row, selects the session's facility when it is listed, and continues the chain through
    ''' OnFacilitySelected.
    ''' </summary>
    Private Sub PopulateFacilityDropdowns(ByVal UnitShift As clsUnitShift)
        Me.cbxUnit.Enabled = True
        Me.cbxShift.Enabled = True
        Me.cbxAssign.Enabled = False

        Dim row As Table.Row
        Dim iRowCount As Integer

        Dim liShift As Table.List
        Dim liFacility As Table.List

        liShift = New Table.List(5)
        row = New Table.Row(liShift.iNumColumns)
        row.Add("")
        liShift.Add(row)
        For iRowCount = 0 To UnitShift.ShiftList.Count - 1
            row = CType(UnitShift.ShiftList(iRowCount), Table.Row)
            liShift.Add(row)
        Next
        Me.cbxShift.List = liShift
        Me.cbxShift.TextColumnPointer = GenericCBXItem.enumColumns.Desc

        liFacility = New Table.List(GenericCBXItem.enumColumns.NumFields)
        row = New Table.Row(liFacility.iNumColumns)
        row.Add("")
        liFacility.Add(row)
        For iRowCount = 0 To UnitShift.FacilityList.Count - 1
            row = CType(UnitShift.FacilityList(iRowCount), Table.Row)
            liFacility.Add(row)
        Next
        Me.cbxFacility.List = liFacility
        Me.cbxFacility.TextColumnPointer = GenericCBXItem.enumColumns.Desc
        Me.cbxFacility.Enabled = True


        Dim intIDs As Integer = 0
        Dim intNames As Integer = 0
        Dim intResult As Integer = 0

        intIDs = liFacility.Count

        ' A count of 2 or more means the list has at least one facility besides the blank row;
        ' otherwise the blank row is selected.
        If intIDs >= 2 Then
            If Not IsNothing(Session.Facility_ID) And Session.Facility_ID <> "" Then
                ' A facility not found in the list falls back to row 0, the blank row, which makes
                ' OnFacilitySelected skip the unit load.
                intResult = clsCNAHelper.SearchList(liFacility, ConvString(Session.Facility_ID, "0"), 0)

                'set the default to the first in the list
                If intResult < 0 Then
                    intResult = 0
                End If
            Else
                intResult = 0
            End If
        Else
            intResult = 0
        End If

        Me.cbxFacility.SelectedRow = intResult


        'load the unit dropdowns
        Me.OnFacilitySelected()

    End Sub

    'Set DocType, Questions, Units, Shifts, Assign Dropdowns
    Private Sub UnitShiftDataHandler(ByVal UnitShift As clsUnitShift)

        Dim row As Table.Row
        Dim iRowCount As Integer

        Dim liQuestions As Table.List
        Dim liUnit As Table.List
        Dim liUnitList As Table.List

        'populate questions
        liQuestions = New Table.List(GenericCBXItem.enumColumns.NumFields)
        row = New Table.Row(liQuestions.iNumColumns)
        row.Add("")
        liQuestions.Add(row)
        For iRowCount = 0 To UnitShift.QuestionList.Count - 1
            row = CType(UnitShift.QuestionList(iRowCount), Table.Row)
            liQuestions.Add(row)
        Next
        Me.cbxQuestion.List = liQuestions
        Me.cbxQuestion.TextColumnPointer = GenericCBXItem.enumColumns.Desc
        Me.cbxQuestion.Enabled = True

        'load unit/shift/assign into questionlist for comparison later.  whichever facility selected (min of two) is then determined.
        Me.listUnitShift = UnitShift.UnitShiftList

        'load units into dropdown for selected assign unit list = CID #: 80788
        'populate units list
        Me.listUnit = New Table.List(6)
        liUnitList = New Table.List(6)

        'added for blank entry for unit dropdown eq shift and facility. 
        row = New Table.Row(Me.listUnit.iNumColumns)
        row.Add("")
        Me.listUnit.Add(row)

        liUnitList = UnitShift.UnitList
        For iRowCount = 0 To liUnitList.Count - 1
            row = CType(liUnitList(iRowCount), Table.Row)
            Me.listUnit.Add(row)
        Next

        Me.cbxUnit.List = Me.listUnit
        Me.cbxUnit.TextColumnPointer = GenericCBXItem.enumColumns.Desc

        'set default unit, shift, and assign
        Me.mUpdateCbxUnit.Invoke(Me.cbxUnit, EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Defaults the unit and shift from the session: with no unit match the blank unit is selected
    ''' and OnShiftSelected clears the letters; otherwise the session shift is selected when it is
    ''' listed, the all-days box follows the session flag, and OnShiftSelected builds the letters
    ''' and may search.
    ''' </summary>
    Private Sub UpdateCbxUnit(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intResult As Integer

        ' When the session has no unit, intResult keeps its default of 0, so the blank unit row is
        ' selected through the branch below.
        If Not IsNothing(Session.Unit_ID) And Session.Unit_ID <> "" Then
            intResult = clsCNAHelper.SearchList(Me.cbxUnit.List, Session.Unit_ID, 0)
        End If
        'default to current unit
        Me.cbxUnit.Enabled = True
        Me.cbxShift.Enabled = False
        Me.cbxAssign.List = Nothing
        Me.cbxAssign.Enabled = False
        Me.chkAllDays.CheckState = CheckState.Unchecked
        Me.chkAllDays.Enabled = False
        If intResult < 0 Then
            Me.cbxUnit.SelectedRow = 0
            Me.OnShiftSelected()
        Else
            Me.cbxUnit.SelectedRow = intResult
            'default to current shift
            If Not IsNothing(Session.Shift_ID) And Session.Shift_ID <> "" Then
                intResult = clsCNAHelper.SearchList(Me.cbxShift.List, Session.Shift_ID, 0)
                'showAllDays set = Bypass logic
                If intResult > 0 Then
                    Me.cbxShift.SelectedRow = intResult
                    If Session.CNAIncludeAllDaysFlag Then
                        Me.chkAllDays.CheckState = CheckState.Checked
                    Else
                        Me.chkAllDays.CheckState = CheckState.Unchecked
                    End If
                Else
                    intResult = 0

                End If
                'If assignment doesn't exist then default to first assignment
                Me.cbxShift.SelectedRow = intResult
            End If
            Me.cbxShift.Enabled = True
            Me.OnShiftSelected()
        End If
        ' Unlocks the form at the end of the chain that PopulateFacilityDropdowns started.
        Me.FormUnlock()
    End Sub

#End Region

#Region " Clicks "

    Private Sub ToggleAdvanced()
        If advanced = True Then
            Me.HideAdvanced()
            Me.advanced = False
        Else
            Me.ShowAdvanced()
            Me.advanced = True
        End If
    End Sub

    ''' <summary>
    ''' The filter controls and the list view share the same space, so showing one set hides the
    ''' other.
    ''' </summary>
    Private Sub ShowAdvanced()
        Me.lblUnit.Show()
        Me.cbxUnit.Show()
        Me.lblFac.Show()
        Me.cbxFacility.Show()
        Me.lblAllDays.Show()
        Me.chkAllDays.Show()
        Me.lblDocType.Show()
        Me.cbxDocType.Show()
        Me.lblQuestion.Show()
        Me.cbxQuestion.Show()

        Me.lbxResident.Hide()
        Me.txtSummary.Hide()
        Me.btnBack.Hide()
        Me.btnResDetails.Hide()
        Me.btnNext.Hide()
        Me.btnLOA.Hide()
    End Sub

    Private Sub HideAdvanced()
        Me.lblUnit.Hide()
        Me.cbxUnit.Hide()
        Me.lblFac.Hide()
        Me.cbxFacility.Hide()
        Me.lblAllDays.Hide()
        Me.chkAllDays.Hide()
        Me.lblDocType.Hide()
        Me.cbxDocType.Hide()
        Me.lblQuestion.Hide()
        Me.cbxQuestion.Hide()

        Me.lbxResident.Show()
        Me.txtSummary.Show()
        Me.btnBack.Show()
        Me.btnResDetails.Show()
        Me.btnNext.Show()
        Me.btnLOA.Show()

        ' The LOA button comes back only when the last response granted the permission.
        If Me.UserLOAPermission = False Then
            Me.btnLOA.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Clears the list and summary and asks for page 0, so the response replaces the whole list.
    ''' </summary>
    Private Sub PerformSearch()
        Me.lbxResident.DisplayHelperText("")
        txtSummary.Text = ""
        Me.pageNumber = 0

        Me.PerformResidentCNADocLogQuery()

    End Sub

    ''' <summary>
    ''' A search from the button discards any saved row and page position, so results start at the
    ''' top.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        clsCNACurrent.CNALog_lbxResidentIndex = -5
        clsCNACurrent.CNALog_ResidentListPageIndex = 0
        PerformSearch()
    End Sub

    Private Sub lbxResident_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxResident.SelectedIndexChanged
        OnResidentSelect()
    End Sub

    ''' <summary>
    ''' Sets the current resident with name, allergy flag and medical alerts from the selected row,
    ''' then opens the resident details on the MAR tab.
    ''' </summary>
    Private Sub btnResDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResDetails.Click

        OnResidentSelect()

        Dim row As Table.Row
        If Me.lbxResident.SelectedRow < 0 Then
            Return
        End If

        row = Me.lbxResident.List(Me.lbxResident.SelectedRow)

        Dim residentID As String = row.Item(enumResidentRow.Resident_ID)
        Dim Resident_Name As String = row.Item(enumResidentRow.Resident_Name)
        Dim AllergyFlag As String = row.Item(enumResidentRow.ResidentAllergyFlag)
        Dim MedicalAlerts As String = row.Item(enumResidentRow.ResidentMedicalAlerts)
        clsResident.SetCurrent(residentID, Resident_Name, AllergyFlag, MedicalAlerts)

        frmResidentDetails.DisplayForm(ResidentInfoTabs.MAR)

    End Sub

    Private Sub lbxResident_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxResident.Click
        OnResidentSelect()
    End Sub

    Private Sub lbxResident_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxResident.ItemActivated
        OnResidentSelect()
    End Sub

    ''' <summary>
    ''' Fills the summary from the selected row and enables the navigation buttons; the LOA button
    ''' is enabled only when the row's gone flag is "1", and is visible only with LOA permission.
    ''' </summary>
    Private Sub OnResidentSelect()
        Dim row As Table.Row
        If Me.lbxResident.SelectedRow < 0 Then
            Me.btnResDetails.Enabled = False
            Me.btnNext.Enabled = False
            Me.btnLOA.Enabled = False
        Else
            row = Me.lbxResident.List(Me.lbxResident.SelectedRow)
            Dim residentID As String = row.Item(enumResidentRow.Resident_ID)

            'Build residentID from Resident Object
            Dim Current_Goneflag As String = ""
            'set Current resident object
            clsResident.SetCurrent(residentID)

            'set summary text
            Me.txtSummary.Text = row.Item(enumResidentRow.SummaryText)

            Me.btnResDetails.Enabled = True
            Me.btnNext.Enabled = True

            ' Old code was opening resident details with out going throuh the validate resident gone tran. 
            'Removed the code to open resident details.
            Current_Goneflag = row.Item(enumResidentRow.Resident_GoneFlag)
            If Current_Goneflag = "1" Then
                Me.btnLOA.Enabled = True
            Else
                Me.btnLOA.Enabled = False
            End If
        End If

        'check for the UserLOAPermission flag
        If Me.UserLOAPermission = True Then
            Me.btnLOA.Visible = True
        Else
            Me.btnLOA.Visible = False
        End If

    End Sub


    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click


        Me.FormLock()
        FormRunner.DisplayForm(GetType(frmHome), FormRunner.LastHandler.Close)
    End Sub

    ''' <summary>
    ''' Opens the category form for the selected resident with the chosen shift's code (column 0)
    ''' and start time (column 3) and the all-days choice, and remembers the row so the search
    ''' response can restore it.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

        Dim strShiftID As String = ""
        Dim strShiftStartTime As String = ""
        Dim bolAllDaysFlag As Boolean = False
        Dim CNALogRow As Table.Row = Me.cbxShift.List.Item(Me.cbxShift.SelectedRow)

        If Not IsNothing(CNALogRow) Then
            strShiftID = CNALogRow.Item(0)
            strShiftStartTime = CNALogRow.Item(3)
        End If

        If Me.chkAllDays.CheckState = CheckState.Checked Then
            bolAllDaysFlag = True
        End If

        If Me.lbxResident.SelectedRow >= 0 Then
            Me.FormLock()

            'set CNAData object to current resident selected and pass backward relevant selections
            Me.CNAData.Clear()
            Me.CNAData.Resident_ID = Me.lbxResident.List.Item(Me.lbxResident.SelectedRow).Item(enumResidentRow.Resident_ID)
            ' Converts the gone flag text to Boolean; a "1" becomes True.
            Me.CNAData.Resident_LOA = CType(Me.lbxResident.List.Item(Me.lbxResident.SelectedRow).Item(enumResidentRow.Resident_GoneFlag), Boolean)
            Me.CNAData.Shift_ID = strShiftID
            Me.CNAData.Shift_StartTime = strShiftStartTime
            Me.CNAData.IncludeAllDaysFlag = bolAllDaysFlag
            Me.CNAData.FormModuleQuit = Me.GetType
            'added flag to use the LoadResident Transaction instead of LoadResidentList
            frmResidentCNACategoryList.DisplayResidentCategoryForm(Me.CNAData, False)

            'update current list index
            clsCNACurrent.CNALog_lbxResidentIndex = Me.lbxResident.SelectedRow

            ' added logic to assign the resident list page index properly
            If clsCNACurrent.CNALog_lbxResidentIndex > clsCNACurrent.CNALog_PageLength Then
                clsCNACurrent.CNALog_ResidentListPageIndex = Int((clsCNACurrent.CNALog_lbxResidentIndex / clsCNACurrent.CNALog_PageLength))
            End If
        End If
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        Me.ToggleAdvanced()
    End Sub

#End Region

#Region " Selection Control Event Handlers "

    Private Sub cbxFacility_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxFacility.ItemActivated
        OnFacilitySelected()
    End Sub
    Private Sub cbxFacility_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxFacility.TextChanged
    End Sub

    Private Sub cbxUnit_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxUnit.ItemActivated
        OnUnitSelected()
    End Sub
    Private Sub cbxUnit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxUnit.TextChanged
    End Sub

    Private Sub cbxShift_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxShift.ItemActivated
        OnShiftSelected()
    End Sub

    Private Sub cbxShift_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxShift.TextChanged

    End Sub

    ''' <summary>
    ''' The confirmation names the shift start time (column 3 of the shift row, shown as "hh:mm tt")
    ''' when a shift is chosen; the save runs only when the user answers OK.
    ''' </summary>
    Private Sub btnLOA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLOA.Click
        Dim strMessage As String = ""
        If Me.cbxShift.SelectedRow > 0 Then
            Dim row As Table.Row
            Dim fullDateTime As Date

            row = Me.cbxShift.List.Item(Me.cbxShift.SelectedRow)
            'add CStr to the date time for the classic view of the date time setting
            fullDateTime = CStr(row.Item(3))
            strMessage = "All 'Due and Not Documented' questions since " + fullDateTime.ToString("hh:mm tt")
        Else
            strMessage = "All 'Due' questions"
        End If

        If MsgBox(strMessage + " will be marked 'Not Performed'.  Do you wish to continue?", MsgBoxStyle.OkCancel, "CNA Documentation") = MsgBoxResult.Ok Then
            PerformResidentLOASave()
        End If

    End Sub

#End Region

#Region "IBarcodeFormResident Members"

    ''' <summary>
    ''' A scanned resident opens the category form directly with the current shift and all-days
    ''' choice, but only when the resident's status is 0; any other status shows a message and
    ''' stops.
    ''' </summary>
    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode

        If CInt(Resident.Resident_Status) <> enumresidentstatus.active Then
            'CID 83940 ActivePhysician message
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation, "Resident Not Active")

            FinishedTrans()
            Return
        End If

        'set new resident selection
        Dim strShiftID As String = ""
        Dim strShiftStartTime As String = ""
        Dim bolAllDaysFlag As Boolean = False
        Dim CNALogRow As Table.Row = Me.cbxShift.List.Item(Me.cbxShift.SelectedRow)

        If Not IsNothing(CNALogRow) Then
            strShiftID = CNALogRow.Item(0)
            strShiftStartTime = CNALogRow.Item(3)
        End If

        If Me.chkAllDays.CheckState = CheckState.Checked Then
            bolAllDaysFlag = True
        End If

        ' The scanned resident becomes the current resident before the category form opens,
        ' because no list row is involved here.
        clsResident.Current = Resident

        Me.FormLock()
        Me.CNAData.Clear()
        Me.CNAData.Resident_ID = Resident.GetResidentID
        Me.CNAData.FormModuleQuit = Me.GetType
        Me.CNAData.Shift_ID = strShiftID
        Me.CNAData.Shift_StartTime = strShiftStartTime
        Me.CNAData.IncludeAllDaysFlag = bolAllDaysFlag
        'added flag to use the LoadResident Transaction instead of LoadResidentList
        frmResidentCNACategoryList.DisplayResidentCategoryForm(Me.CNAData, False)
    End Sub
#End Region

End Class
