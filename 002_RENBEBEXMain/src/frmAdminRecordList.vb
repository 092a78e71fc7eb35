''' <summary>
''' Searches administration records per resident, filtered by record type, a show option and
''' optional facility, unit, medication cart and name filters, and passes a chosen resident on to
''' the resident detail or resident record list forms. On first display ClsAdminRecordQuery fetches
''' the user's defaults and read-permission strings, then DecideToPerformQuery either shows
''' instructions or takes the same path as the Search button. NewAdminRecordQuery copies the filter
''' controls into AdminRecordCriteria and resets paging. PerformAdminRecordQuery sends that copy
''' with the page number, and AdminRecordQueryResponse replaces the list on page 0 or appends to it,
''' keeping a trailing message row while more pages exist. The facility, unit and cart lists load on
''' the first Advanced click and narrow each other in cascade, while clsAdminRecord carries state to
''' and from the forms this one opens.
''' </summary>
Public Class frmAdminRecordList
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.FormTypes.IFormReusable, RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.Toolbar.IToolbarHome, RENBEBEX.Classes.Toolbar.IToolbarChangeResident, IBarcodeFormResident

#Region "Form Base"

    ''' <summary>
    ''' Builds the column layouts for the result list and every combo box. The custom column objects
    ''' are created first because they are added to the result list by reference.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        colStatOrNowIcon = New StatOrNowColumn
        colDelimiterColumn = New DelimiterColumn
        colDueColumn = New DueColumn

        ' Each text column pairs a header with an AdminRecordQueryColumns index, so the row layout
        ' returned by the query must keep that column order.
        lbxAdminRecord.Columns = New RENBEBEX.Classes.Table.Columns

        lbxAdminRecord.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("ResidentName", AdminRecordQueryColumns.ResidentName, 80))
        lbxAdminRecord.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("RoomBed", AdminRecordQueryColumns.RoomBed, 57))
        lbxAdminRecord.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("NotDoc", AdminRecordQueryColumns.NotDoc, 21))
        ' The delimiter, due and stat icon columns compute their own cell content from the row
        ' rather than just reading one field.
        lbxAdminRecord.Columns.Add(colDelimiterColumn)
        lbxAdminRecord.Columns.Add(colDueColumn)
        lbxAdminRecord.Columns.Add(colStatOrNowIcon)

        Dim clmnsType As Classes.Table.Columns
        clmnsType = New Classes.Table.Columns
        ' The type list rows are [name, code], so column 0 is both the displayed and the text
        ' column.
        clmnsType.Add(New Classes.Table.ColumnTextSimple("Type", 0, cbxType.Width - 22))
        cbxType.Columns = clmnsType
        cbxType.TextColumnPointer = 0
        cbxType.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.ListBoxDropDown

        ' The show rows are [code, description]: the description (index 1) is the text column, and
        ' the narrow second column displays the code.
        cbxShow.Columns = New Classes.Table.Columns
        cbxShow.Columns.Add(New Classes.Table.ColumnTextSimple("Desc", 1, cbxShow.Width - 37))
        cbxShow.Columns.Add(New Classes.Table.ColumnTextSimple("Code", 0, 15))
        cbxShow.TextColumnPointer = 1

        Dim clmnsFacility As Classes.Table.Columns
        clmnsFacility = New Classes.Table.Columns
        ' Facility, unit and cart rows carry their id at index 0 and their description or name at
        ' index 1, so index 1 is the displayed text.
        clmnsFacility.Add(New Classes.Table.ColumnTextSimple("Facility", 1, cbxFacility.Width - 22))
        cbxFacility.Columns = clmnsFacility
        cbxFacility.TextColumnPointer = 1
        cbxFacility.ListBoxHeight = 140

        Dim clmnsUnit As Classes.Table.Columns
        clmnsUnit = New Classes.Table.Columns
        clmnsUnit.Add(New Classes.Table.ColumnTextSimple("Unit", 1, cbxUnit.Width - 22))
        cbxUnit.Columns = clmnsUnit
        cbxUnit.TextColumnPointer = 1
        cbxUnit.ListBoxHeight = 120

        Dim clmnsMedicationCart As Classes.Table.Columns
        clmnsMedicationCart = New Classes.Table.Columns
        clmnsMedicationCart.Add(New Classes.Table.ColumnTextSimple("MedicationCart", 1, cbxMedicationCart.Width - 22))
        cbxMedicationCart.Columns = clmnsMedicationCart
        cbxMedicationCart.TextColumnPointer = 1
        cbxMedicationCart.ListBoxHeight = 116
    End Sub

#End Region

#Region "Public"
    ''' <summary>
    ''' Opens the form with a fresh clsAdminRecord. That object is passed to FormOpener, so it
    ''' replaces any record the form already holds.
    ''' </summary>
    Public Shared Sub DisplayForm()
        Dim runner As New FormOpener(New clsAdminRecord)
    End Sub

    ''' <summary>
    ''' Opens the form with the caller's record. Passing Nothing leaves the form's current
    ''' clsAdminRecord in place.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal clsAdminRecord As clsAdminRecord)
        Dim runner As New FormOpener(clsAdminRecord)
    End Sub



    ''' <summary>
    ''' The True flag makes PreDisplay skip the full reset and rerun the search with the current
    ''' control values.
    ''' </summary>
    Public Shared Sub RedisplayForm(ByVal clsAdminRecord As clsAdminRecord)
        Dim runner As New FormOpener(clsAdminRecord, True)
    End Sub

    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

    ''' <summary>
    ''' With the suppress flag clear, the form rebuilds the combo lists, clears every filter and
    ''' selects the blank show row. It then either loads user settings (first time) or restores the
    ''' last chosen type. With the flag set, nothing is reset and the search simply reruns.
    ''' </summary>
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        If (Me.bSuppressPageLoadRefreshSearchResults = False) Then
            SetupAdministrationRecordTypeCBX()
            ' The show list is fixed, so it is built only once per form instance.
            If (cbxShow.List Is Nothing) Then
                SetupShowFieldCBX()
            End If
            cbxShow.SelectedRow = 0
            ResetControlProperties()
            ResetFitlerControlProperties()
            ' The settings reply ends by calling DecideToPerformQuery itself, so both branches
            ' reach the same decision.
            If (Not clsAdminRecord.UserSettingsLoaded) Then
                ClsAdminRecordQuery()
            Else
                ' SelectedAdminRecordType is stored by btnNext_Click and HandleResidentBarcode
                ' before they leave, so returning to the list restores the same type.
                cbxType.SelectedRow = clsAdminRecord.SelectedAdminRecordType
                DecideToPerformQuery()
            End If
            ' The result list and the advanced filters share space: hiding the filters shows the
            ' list.
            ShowAdvancedFilterControls(False)
        Else
            NewAdminRecordQuery()
        End If
    End Sub

    ''' <summary>
    ''' Any reset also clears the current resident, so a later form cannot act on a stale selection.
    ''' </summary>
    Private Sub ResetControlProperties()
        btnResidentDetail.Enabled = False
        btnNext.Enabled = False
        clsResident.ClearCurrent()
    End Sub

    Private Sub ResetFitlerControlProperties()
        cbxFacility.SelectedRow = 0
        cbxUnit.SelectedRow = 0
        cbxMedicationCart.SelectedRow = 0
        txtFirstName.Text = ""
        txtLastName.Text = ""
    End Sub

#End Region

#Region "Global"
    ''' <summary>
    ''' Text of the trailing message row added while more pages remain.
    ''' </summary>
    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    Private strSearchInstructions As String = "Enter search criteria and click the 'Search' button."
    ''' <summary>
    ''' Last row selected or rebuilt from the first result.
    ''' </summary>
    Private DetailRow As Classes.Table.Row

    'general---
    Private runTrans As Boolean = False

    'advanced search-
    Private moreFlag As Boolean = False
    ''' <summary>
    ''' Zero-based page sent to the server. NewAdminRecordQuery resets it and only the load-more
    ''' callback increments it.
    ''' </summary>
    Private pageNumber As Integer = 0
    ''' <summary>
    ''' Snapshot of the filters taken at search time. Later pages reuse it, so changing a control
    ''' between pages does not alter the running search.
    ''' </summary>
    Private AdminRecordCriteria As New Hashtable()

    '-advanced search filter items
    Private AdministrationRecordTypeList As Classes.Table.List

    '--filter controls 
    Private FacilityList As Classes.Table.List
    Private UnitList As Classes.Table.List
    Private MedicationCartList As Classes.Table.List

    Private colDelimiterColumn As DelimiterColumn
    Private colDueColumn As DueColumn
    ''' <summary>
    ''' Set after the first Advanced click so the filter lists are requested only once per form
    ''' instance.
    ''' </summary>
    Private blnAdvancedControlsLoaded As Boolean
    Private bSuppressPageLoadRefreshSearchResults As Boolean
    ''' <summary>
    ''' Public so FormOpener can hand the shared record to the displayed instance.
    ''' </summary>
    Public clsAdminRecord As clsAdminRecord
    Private colStatOrNowIcon As StatOrNowColumn

#End Region

#Region " Routines"
    ''' <summary>
    ''' Builds the type list so that each row index equals its AdministrationRecordTypeCodes value.
    ''' This lets cbxType.SelectedRow be used directly as a type code, for example row 2 is
    ''' Medication, code "2". Row 0 (None) has empty text.
    ''' </summary>
    Public Sub SetupAdministrationRecordTypeCBX()
        Dim i As Integer
        AdministrationRecordTypeList = New Classes.Table.List(2)
        Dim Row As Classes.Table.Row
        Dim arr(AdministrationRecordTypeCodes.NumFields, 2) As String
        arr(AdministrationRecordTypeCodes.None, 0) = ""
        arr(AdministrationRecordTypeCodes.None, 1) = CInt(AdministrationRecordTypeCodes.None).ToString
        arr(AdministrationRecordTypeCodes.Ancillary, 0) = "Ancillary"
        arr(AdministrationRecordTypeCodes.Ancillary, 1) = CInt(AdministrationRecordTypeCodes.Ancillary).ToString
        arr(AdministrationRecordTypeCodes.Medication, 0) = "Medication"
        arr(AdministrationRecordTypeCodes.Medication, 1) = CInt(AdministrationRecordTypeCodes.Medication).ToString
        arr(AdministrationRecordTypeCodes.Treatment, 0) = "Treatment"
        arr(AdministrationRecordTypeCodes.Treatment, 1) = CInt(AdministrationRecordTypeCodes.Treatment).ToString

        ' NumFields is 4, so rows 0 to 3 are added and the spare array row is never read.
        For i = 0 To AdministrationRecordTypeCodes.NumFields - 1
            Row = New Classes.Table.Row(1)
            Row.Add(arr(i, 0))
            Row.Add(arr(i, 1))
            AdministrationRecordTypeList.Add(Row)
        Next
        cbxType.List = AdministrationRecordTypeList
    End Sub

    ''' <summary>
    ''' Row 0 has an empty code and description. PreDisplay selects it, so the default ShowFlag
    ''' criterion is the empty code. Codes "0" to "4" select the other show modes.
    ''' </summary>
    Public Sub SetupShowFieldCBX()
        cbxShow.List = New RENBEBEX.Classes.Table.List(2)
        Dim arlist As New ArrayList
        arlist.Add(New GenericCBXItem("", ""))
        arlist.Add(New GenericCBXItem("0", "All"))
        arlist.Add(New GenericCBXItem("1", "Due"))
        arlist.Add(New GenericCBXItem("2", "Not Documented"))
        arlist.Add(New GenericCBXItem("3", "Due/Not Doc"))
        arlist.Add(New GenericCBXItem("4", "Monitoring Due"))

        Dim i As Integer
        Dim row As RENBEBEX.Classes.Table.Row
        For i = 0 To arlist.Count - 1
            row = New RENBEBEX.Classes.Table.Row(2)
            ' Code goes in column 0 because NewAdminRecordQuery reads the ShowFlag from index 0.
            row.Add(DirectCast(arlist(i), GenericCBXItem).sCode)
            row.Add(DirectCast(arlist(i), GenericCBXItem).sDesc)
            cbxShow.List.Add(row)
        Next
    End Sub

    ''' <summary>
    ''' Carries the record and suppress flag into whichever frmAdminRecordList instance FormRunner
    ''' shows. Construction alone registers the callback and displays the form.
    ''' </summary>
    Private Class FormOpener
        Private clsAdminRecord As clsAdminRecord
        Private bSuppressPageLoadRefreshSearchResults As Boolean

        Public Sub New(ByVal clsAdminRecord As clsAdminRecord, Optional ByVal bSuppressPageLoadRefreshSearchResults As Boolean = False)
            Dim runner As Classes.FormRunner
            runner = Classes.FormRunner.GetFormRunner(GetType(frmAdminRecordList))
            ' A Nothing argument is not stored, so OnFormDisplay leaves the form's existing record
            ' untouched.
            If Not IsNothing(clsAdminRecord) Then
                Me.clsAdminRecord = clsAdminRecord
            End If
            Me.bSuppressPageLoadRefreshSearchResults = bSuppressPageLoadRefreshSearchResults
            runner.SetOnFormDisplay(New RENBEBEX.Classes.FormRunnerEvent(AddressOf OnFormDisplay))
            runner.DisplayForm()
        End Sub

        ''' <summary>
        ''' Copies the stored values into the form instance returned by the runner. The suppress
        ''' flag is always copied, while the record is copied only when one was given.
        ''' </summary>
        Private Sub OnFormDisplay(ByVal formRunner As RENBEBEX.Classes.FormRunner)
            Dim FormAdminRecord As frmAdminRecordList
            FormAdminRecord = DirectCast(formRunner.GetForm, frmAdminRecordList)
            If Not IsNothing(clsAdminRecord) Then
                FormAdminRecord.clsAdminRecord = Me.clsAdminRecord
            End If
            FormAdminRecord.bSuppressPageLoadRefreshSearchResults = Me.bSuppressPageLoadRefreshSearchResults
        End Sub
    End Class

    ''' <summary>
    ''' Simple code/description pair used only to build the show list rows.
    ''' </summary>
    Public Class GenericCBXItem
        Public Sub New(ByVal strCode As String, ByVal strDesc As String)
            sCode = strCode
            sDesc = strDesc
        End Sub

        Enum enumColumns
            Code = 0
            Desc = 1
            NumFields = 2
        End Enum

        Public sCode As String
        Public sDesc As String
    End Class

#End Region

#Region "Column Types"

    ''' <summary>
    ''' Field order of each row returned by AdministrationRecordQuery. The list columns, detail
    ''' reads and resident hand-off all index rows with these values.
    ''' </summary>
    Public Enum AdminRecordQueryColumns
        ResidentID = 0
        ResidentName = 1
        Unit = 2
        RoomBed = 3
        NotDoc = 4
        Due = 5
        StatIcon = 6
        StatIconRollover = 7
        DueFlag = 8
        NotDocFlag = 9
        PRN = 10
        Monitor = 11
        ResidentAllergyFlag = 12
        ResidentMedicalAlerts = 13
        NumFields = 14
    End Enum

    ''' <summary>
    ''' Slot positions in the AdministrationRecordQuery reply. Slot 5 holds the row list and slot 4
    ''' the more-rows flag.
    ''' </summary>
    Public Enum AdminRecordResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        NumRows = 3
        MoreFlag = 4
        Data = 5
        NumFields = 6
    End Enum

    Public Class StatOrNowColumn
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased
        ''' <summary>
        ''' Maps the StatIcon text to an image name: "!" gives the stat icon, "N" the now icon, and
        ''' "!N" or "N!" the combined icon. A null value or any other text gives "".
        ''' </summary>
        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            Dim strImage As String = ""
            If (IsNothing(row(AdminRecordQueryColumns.StatIcon))) Then
            ElseIf (row(AdminRecordQueryColumns.StatIcon).ToString = "!") Then
                strImage = "IconAdminRecordDueStat.gif"
            ElseIf (row(AdminRecordQueryColumns.StatIcon).ToString = "N") Then
                strImage = "IconAdminRecordDueNow.gif"
            ElseIf row(AdminRecordQueryColumns.StatIcon).ToString = "!N" Or row(AdminRecordQueryColumns.StatIcon).ToString = "N!" Then
                strImage = "IconAdminRecordDueStatNow.gif"
            End If
            Return strImage
        End Function
    End Class

    ''' <summary>
    ''' Fixed narrow column that shows "-" on every row whatever the row holds.
    ''' </summary>
    Public Class DelimiterColumn
        Inherits RENBEBEX.Classes.Table.ColumnTextSimple

        Public Sub New()
            MyBase.New("Delimiter", 0, 4)
        End Sub

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            Return ("-")
        End Function

    End Class

    ''' <summary>
    ''' Shows the Due count and changes its own font and colour per row before returning the text.
    ''' This styling works because it is set inside RetrieveExternal each time a row is drawn.
    ''' </summary>
    Public Class DueColumn
        Inherits RENBEBEX.Classes.Table.ColumnTextSimple

        ''' <summary>
        ''' Shared read-only fonts are created once for all instances instead of once per row. The
        ''' bold font copies the default's name and size.
        ''' </summary>
        Private Shared ReadOnly fontdefault As System.Drawing.Font = New System.Drawing.Font("Tahoma", 9, System.Drawing.FontStyle.Regular)
        Private Shared ReadOnly fontDueBold As System.Drawing.Font = New System.Drawing.Font(fontdefault.Name, fontdefault.Size, System.Drawing.FontStyle.Bold)

        Public Sub New()
            MyBase.New("Due", AdminRecordQueryColumns.Due, 13)
        End Sub

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            Dim strValue As String
            ' A Due value of "3" makes the cell bold green, and "0" makes it regular black.
            If (row(AdminRecordQueryColumns.Due) <> "0") Then
                MyBase.Font = fontDueBold
                MyBase.ForeColor = Color.Green
            Else
                MyBase.Font = fontdefault
                MyBase.ForeColor = Color.Black
            End If
            strValue = row(Me.iColumnPointer).ToString()
            Return (strValue)
        End Function

    End Class

    ''' <summary>
    ''' Values double as row indexes in cbxType and as the type code sent to the server. NumFields
    ''' is the count of real entries.
    ''' </summary>
    Public Enum AdministrationRecordTypeCodes
        None
        Ancillary
        Medication
        Treatment
        NumFields
    End Enum

    ''' <summary>
    ''' Columns of the facility, unit and cart lists returned by the advanced filter retrieve. The
    ''' unit rows carry Facility_ID, and the cart rows carry both Facility_ID and Unit_ID, which is
    ''' what the cascade filtering matches on.
    ''' </summary>
    Private Enum FacilityQueryColumns
        Facility_ID = 0
        Facility_Desc = 1
        NumFields = 2
    End Enum

    Private Enum UnitQueryColumns
        Unit_ID = 0
        Unit_Desc = 1
        Facility_ID = 2
        Facility_Desc = 3
        NumFields = 4
    End Enum

    Private Enum MedicationCartQueryColumns
        MedicationCart_ID = 0
        MedicationCart_Name = 1
        Facility_ID = 2
        Unit_ID = 3
        NumFields = 4
    End Enum
#End Region

#Region "Control Events"

    ''' <summary>
    ''' Any filter change invalidates the displayed results. The list goes back to instructions with
    ''' no selection, and the resident buttons are disabled until a new search.
    ''' </summary>
    Private Sub ResetFilterResults()
        lbxAdminRecord.DisplayHelperText(strSearchInstructions)
        lbxAdminRecord.SelectedRow = -1
        ResetControlProperties()
    End Sub

    Private Sub cbxType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxType.TextChanged
        ResetFilterResults()
    End Sub

    Private Sub cbxFacility_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxFacility.TextChanged
        ResetFilterResults()
    End Sub

    Private Sub cbxUnit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxUnit.TextChanged
        ResetFilterResults()
    End Sub

    Private Sub cbxMedicationCart_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxMedicationCart.TextChanged
        ResetFilterResults()
    End Sub

    Private Sub txtFirstName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged
        ResetFilterResults()
    End Sub

    Private Sub txtLastName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.TextChanged
        ResetFilterResults()
    End Sub

    ''' <summary>
    ''' A non-empty permission string for the chosen type means read access is denied, and that
    ''' string is shown. The None row (0) has no permission check.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim validStatus As Boolean
        validStatus = True
        Select Case (cbxType.SelectedRow)
            Case 1
                If clsAdminRecord.AncillaryReadPermissionString <> "" Then
                    MainHelper.PermissionDenied(clsAdminRecord.AncillaryReadPermissionString)
                    validStatus = False
                End If
            Case 2
                If clsAdminRecord.MedicationReadPermissionString <> "" Then
                    MainHelper.PermissionDenied(clsAdminRecord.MedicationReadPermissionString)
                    validStatus = False
                End If
            Case 3
                If clsAdminRecord.TreatmentReadPermissionString <> "" Then
                    MainHelper.PermissionDenied(clsAdminRecord.TreatmentReadPermissionString)
                    validStatus = False
                End If
        End Select
        ' And does not short-circuit, so the type validation still runs after a permission denial.
        ' With the None row selected the type text is empty, and validation stops the search.
        If validStatus And SearchButtonValidation() Then
            ShowAdvancedFilterControls(False)
            NewAdminRecordQuery()
        End If
    End Sub

    ''' <summary>
    ''' The toggle reads cbxFacility.Visible because all advanced controls share one visibility
    ''' state set by ShowAdvancedFilterControls.
    ''' </summary>
    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        If Not blnAdvancedControlsLoaded Then
            PerformAdvancedFilterRetrieve()
            blnAdvancedControlsLoaded = True
        End If
        ShowAdvancedFilterControls(Not (cbxFacility.Visible))
    End Sub

    Private Sub ShowAdvancedFilterControls(ByVal blnShow As Boolean)
        lblFacility.Visible = blnShow
        cbxFacility.Visible = blnShow
        lblUnit.Visible = blnShow
        cbxUnit.Visible = blnShow
        lblMedicationCart.Visible = blnShow
        cbxMedicationCart.Visible = blnShow
        lblFirstName.Visible = blnShow
        lblLastName.Visible = blnShow
        txtFirstName.Visible = blnShow
        txtLastName.Visible = blnShow
        lbxAdminRecord.Visible = Not (blnShow)
    End Sub

    ''' <summary>
    ''' Runs on load after settings are known. A selected type goes through btnSearch_Click, so
    ''' permission checks and validation apply to automatic searches too.
    ''' </summary>
    Private Sub DecideToPerformQuery()
        If (cbxType.SelectedRow = AdministrationRecordTypeCodes.None) Then
            lbxAdminRecord.DisplayHelperText(strSearchInstructions)
            lbxAdminRecord.SelectedRow = -1
        Else
            btnSearch_Click(New Object, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' FilterUnitList resets cbxUnit to row 0 when it filters, so the carts are narrowed by that
    ''' first unit row, or by facility when its id is 0.
    ''' </summary>
    Private Sub cbxFacility_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxFacility.ItemActivated
        FilterUnitList()
        FilterMedicationCartList(cbxUnit.SelectedRow)
    End Sub

    Private Sub cbxUnit_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxUnit.ItemActivated
        ' The activated row index from the event args is used instead of reading
        ' cbxUnit.SelectedRow.
        FilterMedicationCartList(DirectCast(e, Classes.Controls.ItemEventArgs).iRowPointer)
    End Sub

    ''' <summary>
    ''' Narrows units to the selected facility. For example, facility id 7 keeps unit rows with
    ''' Facility_ID "7" plus row 0, while facility id 0 restores the full list. The unfiltered
    ''' UnitList field stays untouched, so each call starts from all units.
    ''' </summary>
    Private Sub FilterUnitList()
        If (UnitList.Count = 0) Then Exit Sub
        Dim UnitListFiltered As New RENBEBEX.Classes.Table.List(UnitQueryColumns.NumFields)
        Dim Row As RENBEBEX.Classes.Table.Row
        Dim i As Integer
        Dim iFacility As String
        ' ConvLong falls back to 0 when the id cannot be converted, which then takes the
        ' unfiltered branch.
        iFacility = Classes.Helper.ConvLong(cbxFacility.List(cbxFacility.SelectedRow)(FacilityQueryColumns.Facility_ID), 0).ToString()
        If (iFacility > "0") Then
            cbxUnit.SelectedRow = 0
            For i = 0 To UnitList.Count - 1
                Row = UnitList.Item(i)
                ' Row 0 is kept whatever its facility, so SelectedRow = 0 still points at the same
                ' first row after filtering.
                If (Row(UnitQueryColumns.Facility_ID) = iFacility Or i = 0) Then
                    UnitListFiltered.Add(Row)
                End If
            Next
        Else
            UnitListFiltered = UnitList
            cbxUnit.SelectedRow = 0
        End If
        cbxUnit.List = UnitListFiltered
        ' A list holding only the kept first row leaves nothing to choose, so the combo is
        ' disabled.
        If UnitListFiltered.Count <= 1 Then
            cbxUnit.Enabled = False
        Else
            cbxUnit.Enabled = True
            MainHelper.SetDropDownHeight(cbxUnit, 120)
        End If
    End Sub

    ''' <summary>
    ''' Narrows carts by the unit at iRowPointer if its id is above 0, otherwise by the selected
    ''' facility, otherwise not at all. Like the unit filter, it always keeps row 0 and filters from
    ''' the unfiltered MedicationCartList.
    ''' </summary>
    Private Sub FilterMedicationCartList(ByVal iRowPointer As Integer)
        If MedicationCartList.Count = 0 Then Exit Sub
        Dim MedicationCartListFiltered As New RENBEBEX.Classes.Table.List(MedicationCartQueryColumns.NumFields)
        Dim Row As RENBEBEX.Classes.Table.Row
        Dim FacilityRow As RENBEBEX.Classes.Table.Row
        Dim i As Integer
        Dim iFacility As String
        iFacility = Classes.Helper.ConvLong(cbxFacility.List(cbxFacility.SelectedRow)(FacilityQueryColumns.Facility_ID), 0).ToString()
        Dim iUnit As String = Classes.Helper.ConvLong(cbxUnit.List(iRowPointer)(UnitQueryColumns.Unit_ID), 0).ToString()
        ' Unit takes precedence: with unit 12 chosen, carts are matched on Unit_ID "12" even if a
        ' facility is also set.
        If iUnit > "0" Then
            cbxMedicationCart.SelectedRow = 0
            For i = 0 To MedicationCartList.Count - 1
                Row = MedicationCartList.Item(i)
                If (Row(MedicationCartQueryColumns.Unit_ID) = iUnit Or i = 0) Then
                    MedicationCartListFiltered.Add(Row)
                End If
            Next
        ElseIf iFacility > "0" Then
            cbxMedicationCart.SelectedRow = 0
            For i = 0 To MedicationCartList.Count - 1
                FacilityRow = MedicationCartList.Item(i)
                If (FacilityRow(MedicationCartQueryColumns.Facility_ID) = iFacility Or i = 0) Then
                    MedicationCartListFiltered.Add(FacilityRow)
                End If
            Next
        Else
            MedicationCartListFiltered = MedicationCartList
            cbxMedicationCart.SelectedRow = 0
        End If
        cbxMedicationCart.List = MedicationCartListFiltered
        If MedicationCartListFiltered.Count <= 1 Then
            cbxMedicationCart.Enabled = False
        Else
            cbxMedicationCart.Enabled = True
            MainHelper.SetDropDownHeight(cbxMedicationCart, 120)
        End If
    End Sub

#End Region

#Region "List Box Events"

    ''' <summary>
    ''' A negative index means nothing is selected, so both resident buttons are disabled. Otherwise
    ''' the row is recorded and the buttons are enabled through RebuildDetailData.
    ''' </summary>
    Private Sub lbxAdminRecord_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxAdminRecord.SelectedIndexChanged
        Dim Row As RENBEBEX.Classes.Table.Row
        Dim index As Integer
        index = lbxAdminRecord.SelectedRow
        If index < 0 Then
            btnResidentDetail.Enabled = False
            btnNext.Enabled = False
            Exit Sub
        End If
        Row = lbxAdminRecord.List.Item(index)
        RebuildDetailData(Row)
        SetDetailRow(Row)

        btnNext.Enabled = True
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' FormLock runs before navigation starts.
        FormLock()
        RENBEBEX.Classes.FormRunner.DisplayForm(GetType(frmHome))
    End Sub

    ''' <summary>
    ''' Makes the selected row's resident current and opens its details on the summary tab. The list
    ''' itself does not hold the current resident.
    ''' </summary>
    Private Sub btnResidentDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResidentDetail.Click
        FormLock()
        Dim index As Integer = lbxAdminRecord.SelectedRow
        Dim allergyFlag, residentID, medicalAlerts, residentName As String
        Dim Row As RENBEBEX.Classes.Table.Row = lbxAdminRecord.List.Item(index)
        residentID = Row(AdminRecordQueryColumns.ResidentID)
        residentName = Row(AdminRecordQueryColumns.ResidentName)
        allergyFlag = Row(AdminRecordQueryColumns.ResidentAllergyFlag)
        medicalAlerts = Row(AdminRecordQueryColumns.ResidentMedicalAlerts)
        clsResident.SetCurrent(residentID, residentName, allergyFlag, medicalAlerts)
        frmResidentDetails.DisplayForm(RENBEBEX.Classes.Controls.ResidentInfoTabs.Summary)
    End Sub

    ''' <summary>
    ''' Sets the resident as current and stores in clsAdminRecord what the resident record list and
    ''' a later return here need: the resident id, the chosen type and the loaded flag.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        FormLock()
        Dim index As Integer = lbxAdminRecord.SelectedRow
        Dim allergyFlag, residentID, medicalAlerts, residentName As String
        Dim Row As RENBEBEX.Classes.Table.Row = lbxAdminRecord.List.Item(index)
        residentID = Row(AdminRecordQueryColumns.ResidentID)
        residentName = Row(AdminRecordQueryColumns.ResidentName)
        allergyFlag = Row(AdminRecordQueryColumns.ResidentAllergyFlag)
        medicalAlerts = Row(AdminRecordQueryColumns.ResidentMedicalAlerts)
        clsResident.SetCurrent(residentID, residentName, allergyFlag, medicalAlerts)
        ' Convert.ToInt64 throws if the row's resident id is not numeric text.
        clsAdminRecord.ResidentID = Convert.ToInt64(residentID)
        clsAdminRecord.SelectedAdminRecordType = cbxType.SelectedRow
        clsAdminRecord.AdminRecordListPageLoaded = True
        frmAdminRecordResidentList.DisplayForm(clsAdminRecord)
    End Sub

    Private Sub SetDetailRow(ByVal row As Classes.Table.Row)
        DetailRow = row
    End Sub

    ''' <summary>
    ''' Reads the row's count and flag fields and enables both resident buttons, which is what makes
    ''' a selected or first row actionable.
    ''' </summary>
    Private Sub RebuildDetailData(ByVal row As Classes.Table.Row)
        Dim strDue, strDueFlag, strMonitor, strNotDoc, strNotDocFlag, strPRN As String

        strDue = row(AdminRecordQueryColumns.Due)
        strPRN = row(AdminRecordQueryColumns.PRN)
        strMonitor = row(AdminRecordQueryColumns.Monitor)
        strNotDoc = row(AdminRecordQueryColumns.NotDoc)
        strDueFlag = row(AdminRecordQueryColumns.DueFlag)
        strNotDocFlag = row(AdminRecordQueryColumns.NotDocFlag)

        btnResidentDetail.Enabled = True
        btnNext.Enabled = True
    End Sub

#End Region

#Region "Transaction Procedures - Admin Record Query"

    ''' <summary>
    ''' Starts a search from page 0. Clearing the list also makes AdminRecordQueryResponse skip
    ''' adding the previous row count when it sizes the load-more threshold.
    ''' </summary>
    Private Sub NewAdminRecordQuery()
        PrepareForTrans()
        pageNumber = 0
        lbxAdminRecord.List = Nothing
        AdminRecordCriteria.Clear()
        AdminRecordCriteria.Add("AdministrationRecord_Type", cbxType.SelectedRow)
        ' An id is added only when its combo shows text, so hidden or unset filters are left out
        ' of the criteria entirely.
        If cbxFacility.Text <> "" Then
            AdminRecordCriteria.Add("Facility_ID", Me.cbxFacility.List(cbxFacility.SelectedRow)(FacilityQueryColumns.Facility_ID))
        End If
        If cbxUnit.Text <> "" Then
            AdminRecordCriteria.Add("Unit_ID", Me.cbxUnit.List(cbxUnit.SelectedRow)(UnitQueryColumns.Unit_ID))
        End If
        If cbxMedicationCart.Text <> "" Then
            AdminRecordCriteria.Add("MedicationCart_ID", Me.cbxMedicationCart.List(cbxMedicationCart.SelectedRow)(MedicationCartQueryColumns.MedicationCart_ID))
        End If
        ' Column 0 of a show row is its code, for example "2" for Not Documented.
        AdminRecordCriteria.Add("ShowFlag", Me.cbxShow.List(cbxShow.SelectedRow)(0))
        AdminRecordCriteria.Add("Resident_LastName", txtLastName.Text)
        AdminRecordCriteria.Add("Resident_FirstName", txtFirstName.Text)
        PerformAdminRecordQuery()
    End Sub

    ''' <summary>
    ''' Maps the stored criteria onto request slots: type 2, facility 3, unit 4, cart 5, show flag
    ''' 6, last name 7, first name 8, page 9. A missing criterion leaves its slot unset. The reply
    ''' goes to AdminRecordQueryResponse.
    ''' </summary>
    Private Sub PerformAdminRecordQuery()
        Dim nfields As Integer = 5
        Dim trans As New Classes.Comm.Transaction("AdministrationRecordQuery", nfields, 6)
        trans.setParameter(2, AdminRecordCriteria("AdministrationRecord_Type"))
        If AdminRecordCriteria.ContainsKey("Facility_ID") Then
            trans.setParameter(3, AdminRecordCriteria("Facility_ID"))
        End If
        If AdminRecordCriteria.ContainsKey("Unit_ID") Then
            trans.setParameter(4, AdminRecordCriteria("Unit_ID"))
        End If
        If AdminRecordCriteria.ContainsKey("MedicationCart_ID") Then
            trans.setParameter(5, AdminRecordCriteria("MedicationCart_ID"))
        End If
        If AdminRecordCriteria.ContainsKey("ShowFlag") Then
            trans.setParameter(6, AdminRecordCriteria("ShowFlag"))
        End If
        If AdminRecordCriteria.ContainsKey("Resident_LastName") Then
            trans.setParameter(7, AdminRecordCriteria("Resident_LastName"))
        End If
        If AdminRecordCriteria.ContainsKey("Resident_FirstName") Then
            trans.setParameter(8, AdminRecordCriteria("Resident_FirstName"))
        End If
        trans.setParameter(9, pageNumber)
        ' The reply's data slot must be described by a list with AdminRecordQueryColumns.NumFields
        ' columns so that rows match the enum.
        trans.setParamIn(AdminRecordResponseParams.Data, New Classes.Comm.ParamList(50, AdminRecordQueryColumns.NumFields))
        trans.run(Me, AddressOf AdminRecordQueryResponse)
    End Sub

    ''' <summary>
    ''' Every exit path calls FinishedTrans to pair with the PrepareForTrans in NewAdminRecordQuery.
    ''' </summary>
    Private Sub AdminRecordQueryResponse(ByVal trans As Classes.Comm.Transaction)
        Dim Data As Classes.Table.List
        Dim row As Classes.Table.Row
        Dim size As Integer
        Dim prevsize As Integer
        If (trans.getErrorCode <> "0") Then
            FinishedTrans()
            If (trans.getErrorText <> "") Then
                MsgBox("Administration record search failed - error was: " & trans.getErrorText())
            Else
                MsgBox("Administration record search failed - unknown error")
            End If
            Exit Sub
        End If

        Data = trans.getParameter(AdminRecordResponseParams.Data)

        ' An empty first page ends the search and shows the no-results message with no row
        ' selected. An empty later page keeps the loaded rows and drops the trailing message row.
        If Data.Count <= 0 Then
            FinishedTrans()
            If pageNumber = 0 Then
                lbxAdminRecord.DisplayHelperText(strNoResults)
                lbxAdminRecord.SelectedRow = -1
                ResetControlProperties()
            Else
                lbxAdminRecord.List.RemoveAt(lbxAdminRecord.List.Count - 1)
                lbxAdminRecord.List = lbxAdminRecord.List
            End If
            Exit Sub
        End If
        ' While more rows exist, the threshold is set from this page's size. For example, 60 rows
        ' gives 35, and 40 rows gives 15, which is under 25, so the count is halved to 20. 45 rows
        ' halves to 22.5, which rounds to 22 when converted to Integer, and the rows already
        ' loaded are then added.
        moreFlag = trans.getBoolParameter(AdminRecordResponseParams.MoreFlag, False)
        If moreFlag Then
            size = Data.Count - 25
            If size < 25 Then
                size = (Data.Count) / 2
            End If
            If Not (IsNothing(lbxAdminRecord.List)) Then
                prevsize = lbxAdminRecord.List.Count
                size += prevsize
            End If
            ' AdminRecordQueryRequestNewPage is the callback that advances pageNumber and fetches
            ' the next page.
            lbxAdminRecord.SetAdditionalRowsAvailable(size, AddressOf AdminRecordQueryRequestNewPage)
            ' The message row goes after the real rows, which is why later pages and empty later
            ' pages remove the last row first.
            Data.Add(New Classes.Table.RowMessage("Searching Message", (lbxAdminRecord.Width - 20), strSearching))
        End If
        If pageNumber = 0 Then
            lbxAdminRecord.List = Data
            ' The first result is selected and the list takes focus, so the resident buttons are
            ' enabled straight away.
            lbxAdminRecord.ClickItem(0)
            lbxAdminRecord.Focus()
        Else
            ' The previous page's trailing message row is dropped before the new rows, possibly
            ' with their own message row, are appended.
            lbxAdminRecord.List.RemoveAt(lbxAdminRecord.List.Count - 1)
            lbxAdminRecord.AddList(Data)
        End If
        ' The detail state is rebuilt from the first row after the first page only.
        If pageNumber = 0 Then
            row = lbxAdminRecord.List(0)
            RebuildDetailData(row)
            SetDetailRow(row)
        End If
        FinishedTrans()
        runTrans = False
    End Sub

    ''' <summary>
    ''' Load-more callback. It reruns the query with the stored criteria, so it must not run before
    ''' NewAdminRecordQuery has filled them.
    ''' </summary>
    Private Sub AdminRecordQueryRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)
        pageNumber = pageNumber + 1
        PerformAdminRecordQuery()
    End Sub

#End Region

#Region "Transaction Procedures - Adminstration Record type filtering (By employee_facility_type)"

    '----Call to system (clsAdminRecord)  (Get User Settings and permissions)------'
    Public Sub ClsAdminRecordQuery()
        ' Requests the user's administration record defaults and the read and write permission
        ' strings for each type, with no input fields. The reply goes to
        ' ClsAdminRecordQueryResponse.
        PrepareForTrans()
        Dim nFields As Integer = 0
        Dim trans As New Classes.Comm.Transaction("ClsAdminRecordQuery", nFields, ClsAdminRecordResponseParams.NumFields)
        trans.setParamIn(ClsAdminRecordResponseParams.Data, New Classes.Comm.ParamList(50, ClsAdminRecordQueryColumns.NumFields))
        trans.run(Me, AddressOf ClsAdminRecordQueryResponse)
    End Sub

    Private Sub ClsAdminRecordQueryResponse(ByVal trans As Classes.Comm.Transaction)
        Dim strErrorCode As String
        Dim Data As Classes.Table.List
        strErrorCode = trans.getErrorCode
        If (strErrorCode <> "0") Then
            FinishedTrans()
            If (trans.getErrorText <> "") Then
                MsgBox("Retriving preferences - error was: " & trans.getErrorText)
            Else
                MsgBox("Retriving preferences failed - unknown error")
            End If
            Exit Sub
        End If

        ' Permission strings are stored as received. btnSearch_Click treats an empty read string
        ' as access granted.
        Data = trans.getParameter(ClsAdminRecordResponseParams.Data)
        clsAdminRecord.AncillaryReadPermissionString = trans.getParameter(ClsAdminRecordResponseParams.AncillaryReadPermissionStr).ToString()
        clsAdminRecord.AncillaryWritePermissionString = trans.getParameter(ClsAdminRecordResponseParams.AncillaryWritePermissionStr).ToString()

        clsAdminRecord.MedicationReadPermissionString = trans.getParameter(ClsAdminRecordResponseParams.MedicationReadPermissionStr).ToString()
        clsAdminRecord.MedicationWritePermissionString = trans.getParameter(ClsAdminRecordResponseParams.MedicationWritePermissionStr).ToString()

        clsAdminRecord.TreatmentReadPermissionString = trans.getParameter(ClsAdminRecordResponseParams.TreatmentReadPermissionStr).ToString()
        clsAdminRecord.TreatmentWritePermissionString = trans.getParameter(ClsAdminRecordResponseParams.TreatmentWritePermissionStr).ToString()

        ' Each default replaces the record's value only when the reply's first row holds non-empty
        ' text, so existing defaults survive blank fields.
        If Data.Count > 0 Then
            If Data(0)(ClsAdminRecordQueryColumns.DefaultType) <> "" Then
                clsAdminRecord.DefaultType = Data(0)(ClsAdminRecordQueryColumns.DefaultType)
            End If
            If Data(0)(ClsAdminRecordQueryColumns.DefaultTab) <> "" Then
                clsAdminRecord.DefaultTab = Data(0)(ClsAdminRecordQueryColumns.DefaultTab)
            End If
            If Data(0)(ClsAdminRecordQueryColumns.DefaultDocumentation) <> "" Then
                clsAdminRecord.DefaultDocumentation = Data(0)(ClsAdminRecordQueryColumns.DefaultDocumentation)
            End If
            If Data(0)(ClsAdminRecordQueryColumns.DocumentFutureOccurrenceShowWarning) <> "" Then
                ' CInt then ToString normalises the numeric text, for example "01" becomes "1".
                ' Non-numeric text throws here.
                clsAdminRecord.DocumentFutureOccurrenceShowWarning = CInt(Data(0)(ClsAdminRecordQueryColumns.DocumentFutureOccurrenceShowWarning)).ToString
            End If
            If Data(0)(ClsAdminRecordQueryColumns.DocumentFutureOccurrenceShowDateTime) <> "" Then
                clsAdminRecord.DocumentFutureOccurrenceShowDateTime = CInt(Data(0)(ClsAdminRecordQueryColumns.DocumentFutureOccurrenceShowDateTime)).ToString
            End If
        End If
        ' DefaultType is used as a cbxType row index, which works because type rows are ordered by
        ' their codes.
        cbxType.SelectedRow = clsAdminRecord.DefaultType
        ' Marks settings as loaded so that later displays restore the last type instead of
        ' fetching again.
        clsAdminRecord.UserSettingsLoaded = True
        FinishedTrans()
        DecideToPerformQuery()
    End Sub

    ''' <summary>
    ''' Slot positions in the ClsAdminRecordQuery reply: the default row list at 3, then read and
    ''' write permission strings per type.
    ''' </summary>
    Public Enum ClsAdminRecordResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        Data = 3
        AncillaryReadPermissionStr = 4
        AncillaryWritePermissionStr = 5
        MedicationReadPermissionStr = 6
        MedicationWritePermissionStr = 7
        TreatmentReadPermissionStr = 8
        TreatmentWritePermissionStr = 9
        NumFields = 10
    End Enum

    ''' <summary>
    ''' Column order of the single defaults row in that reply.
    ''' </summary>
    Public Enum ClsAdminRecordQueryColumns
        DefaultType = 0
        DefaultTab = 1
        DefaultDocumentation = 2
        DocumentFutureOccurrenceShowWarning = 3
        DocumentFutureOccurrenceShowDateTime = 4
        NumFields = 5
    End Enum

    '-----GetAdvancedFilters data in advanced record search for Facility, Unit and MedicationCart CBX filters--'
    Private Sub PerformAdvancedFilterRetrieve()
        ' Requests the facility, unit and cart lists in one call, each described with its own
        ' column count. nFields is UnitData, the first reply slot.
        PrepareForTrans()
        Dim nFields As Integer = AdvancedFilterResponseParams.UnitData
        Dim trans As New Classes.Comm.Transaction("AdministrationRecordAdvancedFilterRetrieve", nFields, AdvancedFilterResponseParams.NumFields)
        trans.setParamIn(AdvancedFilterResponseParams.UnitData, New Classes.Comm.ParamList(16, UnitQueryColumns.NumFields))
        trans.setParamIn(AdvancedFilterResponseParams.FacilityData, New Classes.Comm.ParamList(16, FacilityQueryColumns.NumFields))
        trans.setParamIn(AdvancedFilterResponseParams.MedicationCartData, New Classes.Comm.ParamList(16, MedicationCartQueryColumns.NumFields))
        trans.run(Me, AddressOf PerformAdvancedFilterRetrieveResponse)
    End Sub

    ''' <summary>
    ''' Slot positions in the advanced filter reply. Unit, facility and cart lists occupy slots 3 to
    ''' 5.
    ''' </summary>
    Public Enum AdvancedFilterResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        UnitData = 3
        FacilityData = 4
        MedicationCartData = 5
        NumFields = 6
    End Enum

    Private Sub PerformAdvancedFilterRetrieveResponse(ByVal trans As Classes.Comm.Transaction)
        Dim strErrorCode As String
        strErrorCode = trans.getErrorCode()
        If (strErrorCode <> "0") Then
            FinishedTrans()
            If (trans.getErrorText <> "") Then
                MsgBox("Resident advanced retrieve failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Resident advanced retrieve failed - unknown error")
            End If
            Exit Sub
        End If
        ' The full lists are kept in fields because the cascade filters rebuild the combos from
        ' them. An empty list disables its combo, and a loaded list displays its description or
        ' name column.
        FacilityList = trans.getParameter(AdvancedFilterResponseParams.FacilityData)
        If FacilityList.Count <= 0 Then
            Me.cbxFacility.Enabled = False
        Else
            Me.cbxFacility.List = Me.FacilityList
            Me.cbxFacility.TextColumnPointer = FacilityQueryColumns.Facility_Desc
            Me.cbxFacility.Enabled = True
            MainHelper.SetDropDownHeight(Me.cbxFacility)
        End If
        UnitList = trans.getParameter(AdvancedFilterResponseParams.UnitData)
        If UnitList.Count <= 0 Then
            Me.cbxUnit.Enabled = False
        Else
            Me.cbxUnit.List = Me.UnitList
            Me.cbxUnit.TextColumnPointer = UnitQueryColumns.Unit_Desc
            Me.cbxUnit.Enabled = True
            MainHelper.SetDropDownHeight(Me.cbxUnit)
        End If
        MedicationCartList = trans.getParameter(AdvancedFilterResponseParams.MedicationCartData)
        If MedicationCartList.Count <= 0 Then
            Me.cbxMedicationCart.Enabled = False
        Else
            Me.cbxMedicationCart.List = Me.MedicationCartList
            Me.cbxMedicationCart.TextColumnPointer = MedicationCartQueryColumns.MedicationCart_Name
            Me.cbxMedicationCart.Enabled = True
            MainHelper.SetDropDownHeight(Me.cbxMedicationCart)
        End If
        FinishedTrans()
    End Sub

#End Region

#Region " Search Validation"
    ''' <summary>
    ''' The only check is that a type is selected.
    ''' </summary>
    Function SearchButtonValidation() As Boolean
        Dim typeValidated As Boolean
        typeValidated = ValidateType()
        Return typeValidated
    End Function

    Private Function ValidateType() As Boolean
        ' The None row shows empty text, so it fails here.
        If (cbxType.Text = "") Then
            MsgBox("Please select a view option before searching.", , "Missing Information")
            Return (False)
        End If
        Return (True)
    End Function

#End Region

#Region "Handle Resident Barcode Request"
    ''' <summary>
    ''' Opens the resident record list for a scanned resident. A Resident_Status other than "0" is
    ''' treated as inactive and stops with a message.
    ''' </summary>
    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode
        If (Resident.Resident_Status <> "0") Then
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", _
                MsgBoxStyle.Exclamation, "Resident Not Active")
            ' FinishedTrans is called on the inactive path as well, so the scan's pending
            ' transaction state is closed.
            FinishedTrans()
            Exit Sub
        End If

        clsResident.Current = Resident
        clsAdminRecord.ResidentID = Convert.ToInt64(clsResident.Current.Resident_ID)
        clsAdminRecord.SelectedAdminRecordType = cbxType.SelectedRow
        ' With no type selected, a scan opens the Medication records, for example row 0 becomes
        ' code 2.
        If (clsAdminRecord.SelectedAdminRecordType = AdministrationRecordTypeCodes.None) Then
            clsAdminRecord.SelectedAdminRecordType = AdministrationRecordTypeCodes.Medication
        End If
        clsAdminRecord.AdminRecordListPageLoaded = True
        frmAdminRecordResidentList.DisplayForm(clsAdminRecord)
    End Sub

#End Region

End Class
