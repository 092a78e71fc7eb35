' Provides the resident search screen: a basic name search plus an expandable advanced pane of ID,
' facility, unit, status, admission, room and birth date filters, whose results fill a paged list
' box. Callers open it through DisplayResidentSearchForm, which hands the next-form choice,
' facility, unit and swap flag to the form instance before PreDisplay runs. A search stores its
' criteria in ResSearchCriteria, and PerformResidentQuery sends them with ResPageNumber.
' ResidentQueryResponse then either replaces the list or appends a page when the list box asks for
' more rows. Selecting a row makes it the current resident (or, in swap mode, copies only its swap
' fields), and Next or activating a row routes to the form named by strNextForm after a status
' check.
Option Strict On
Option Explicit On

Imports RENBEBEX.Classes

Public Class frmResidentSearch

    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.FormTypes.IFormAfterDisplay
    Implements RENBEBEX.Classes.FormTypes.IFormReusable
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome
    Implements IBarcodeFormResident

    ''' <summary>
    ''' Builds the column layouts once per instance, so a form redisplayed later keeps them and only
    ''' PreDisplay state is reset.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lbxResident.Columns = New RENBEBEX.Classes.Table.Columns
        lbxResident.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Resident", 1, 120))
        lbxResident.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("GenderAge", 18, 35))
        lbxResident.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("RoomBed", 19))
        ' The third column takes whatever width the first two leave; for example a 240-pixel list
        ' gives 240 - 185 = 55 pixels to room and bed.
        lbxResident.Columns(2).ColumnWidth = lbxResident.Width - 185

        Dim statusColumns As New Classes.Table.Columns
        statusColumns.Add(New Classes.Table.ColumnTextSimple("Status", 0, cbxStatus.Width - 22))
        cbxStatus.Columns = statusColumns
        ' Status rows built by InitStatusList hold the display name in column 0 and the numeric
        ' code in column 1, so column 0 is the visible text.
        cbxStatus.TextColumnPointer = 0
        cbxStatus.ListBoxHeight = 80

        Dim unitColumns As New Classes.Table.Columns
        unitColumns.Add(New Classes.Table.ColumnTextSimple("Unit", 1, cbxUnit.Width - 22))
        cbxUnit.Columns = unitColumns
        ' Unit rows carry their description in column 1 (see unitEnumRow), so that column is shown
        ' while column 0 holds the ID sent to the server.
        cbxUnit.TextColumnPointer = 1
        cbxUnit.ListBoxHeight = 120

        Dim facilityColumns As New Classes.Table.Columns
        facilityColumns.Add(New Classes.Table.ColumnTextSimple("Facility", 1, cbxFacility.Width - 22))
        cbxFacility.Columns = facilityColumns
        ' Facility rows follow facilityEnumRow: ID in column 0, description in column 1, which is
        ' the displayed text.
        cbxFacility.TextColumnPointer = 1
        cbxFacility.ListBoxHeight = 140
    End Sub

#Region "Member Variables"

    Private pageNumber As Integer
    Private numRows As Integer
    Private moreFlag As Boolean

    ' *** status bar text(lbx) ***
    Private strNoSearch As String = "Enter search criteria and click the 'Search' button."
    ''' <summary>
    ''' Shown in the list box while a query is out, and also used as the text of the trailing
    ''' placeholder row that marks more pages.
    ''' </summary>
    Private strSearching As String = "Search in progress..."
    Private strNoResultsPt As String = "No results found."
    ''' <summary>
    ''' True while the advanced filter pane is visible; ToggleAdvanced and ResidentQueryResponse
    ''' keep it in step with ShowAdvanced and HideAdvanced.
    ''' </summary>
    Private advanced As Boolean = False
    ''' <summary>
    ''' Set once InitStatusList has run, so the status list is built only the first time the
    ''' advanced pane opens.
    ''' </summary>
    Private gotLists As Boolean = False
    ''' <summary>
    ''' Zero-based page of the current search; zero makes the response replace the list, any higher
    ''' value appends to it.
    ''' </summary>
    Private ResPageNumber As Integer = 0
    ''' <summary>
    ''' Criteria of the last search, kept so that every later page repeats exactly the same query;
    ''' PerformResidentQuery reads only the keys it finds here.
    ''' </summary>
    Private ResSearchCriteria As New Hashtable
    Private statusList As RENBEBEX.Classes.Table.List
    Private unitList As RENBEBEX.Classes.Table.List
    Private facilityList As RENBEBEX.Classes.Table.List
    ''' <summary>
    ''' Text returned with each query response; an empty string means the summary form may be
    ''' opened, otherwise it is the message shown on denial.
    ''' </summary>
    Private summaryPermStr As String = ""
    Private summaryPermGranted As Boolean = False

    Private strNextText As String = "Next"
    ''' <summary>
    ''' Default target until SetNextForm changes it; GotoNextForm and HandleResidentBarcode branch
    ''' on this value.
    ''' </summary>
    Private strNextForm As String = "Order"
    Private facilityID As String = Nothing
    Private unitID As String = Nothing
    ''' <summary>
    ''' In swap mode a picked resident only supplies swap fields to the current resident, and the
    ''' Transfer path closes this form instead of opening a new one.
    ''' </summary>
    Private blnSwapData As Boolean = False
    ''' <summary>
    ''' Set by PreDisplay when no resident is preselected, so AfterDisplay puts the cursor in the
    ''' last-name box.
    ''' </summary>
    Private FocusInAfterDisplay As Boolean = False
    ''' <summary>
    ''' Working copy of the highlighted row; VerifyButtons enables Next only while its Resident_ID
    ''' is non-empty.
    ''' </summary>
    Private SelectedResident As clsResident

#End Region

#Region "Static Form Functions"
    ''' <summary>
    ''' Holds the caller's arguments until the form runner has a form instance, because the values
    ''' can only be pushed into the form from the display callback.
    ''' </summary>
    Private Class ResidentSearchFormDisplayer
        Private strNextText As String
        Private strNextForm As String
        Private facilityID As String
        Private unitID As String
        Private blnSwapData As Boolean

        Sub New(ByVal strNextText As String, ByVal strNextForm As String, ByVal facilityID As String, ByVal unitID As String, ByVal blnSwapData As Boolean)
            Me.strNextText = strNextText
            Me.strNextForm = strNextForm
            Me.facilityID = facilityID
            Me.unitID = unitID
            Me.blnSwapData = blnSwapData

            ' The runner is looked up by form type, so the same cached frmResidentSearch instance
            ' may be handed back and must receive fresh values on every display.
            Dim FormRunner As RENBEBEX.Classes.FormRunner = RENBEBEX.Classes.FormRunner.GetFormRunner(GetType(frmResidentSearch))
            FormRunner.SetOnFormDisplay(AddressOf Me.OnResidentSearchFormDisplay)
            If blnSwapData Then
                ' In swap mode the runner is told to hide and reshow the previous form, which is
                ' why GotoNextForm can simply close this one.
                FormRunner.SetLastHandler(Classes.FormRunner.LastHandler.HideAndShow)
            End If
            FormRunner.DisplayForm()
        End Sub

        ''' <summary>
        ''' Runs before PreDisplay, so facilityID, unitID and blnSwapData are already set when
        ''' PreDisplay decides which start-up path to take.
        ''' </summary>
        Private Sub OnResidentSearchFormDisplay(ByVal formRunner As RENBEBEX.Classes.FormRunner)
            Dim searchForm As frmResidentSearch = CType(formRunner.GetForm, frmResidentSearch)
            searchForm.facilityID = Me.facilityID
            searchForm.unitID = Me.unitID
            searchForm.blnSwapData = Me.blnSwapData
            ' The next form is replaced only when both values are given; otherwise the instance
            ' keeps its previous choice, which starts as "Next"/"Order".
            If Not IsNothing(Me.strNextText) And Not IsNothing(Me.strNextForm) Then
                searchForm.SetNextForm(Me.strNextText, Me.strNextForm)
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Each overload fills the omitted arguments with Nothing and swap mode off; the displayer
    ''' starts the display from its constructor.
    ''' </summary>
    Public Shared Sub DisplayResidentSearchForm(ByVal strNextText As String, ByVal strNextForm As String, ByVal facilityID As String, ByVal unitID As String, ByVal blnSwapData As Boolean)
        Dim displayer As New ResidentSearchFormDisplayer(strNextText, strNextForm, facilityID, unitID, blnSwapData)
    End Sub


    Public Shared Sub DisplayResidentSearchForm(ByVal strNextText As String, ByVal strNextForm As String, ByVal facilityID As String, ByVal unitID As String)
        Dim displayer As New ResidentSearchFormDisplayer(strNextText, strNextForm, facilityID, unitID, False)
    End Sub

    Public Shared Sub DisplayResidentSearchForm(ByVal strNextText As String, ByVal strNextForm As String)
        Dim displayer As New ResidentSearchFormDisplayer(strNextText, strNextForm, Nothing, Nothing, False)
    End Sub

    Public Shared Sub DisplayResidentSearchForm()
        Dim displayer As New ResidentSearchFormDisplayer(Nothing, Nothing, Nothing, Nothing, False)
    End Sub

#End Region


#Region "Next, Prev, init routines"

    Public Sub SetNextForm(ByVal strNextText As String, ByVal strNextForm As String)
        Me.strNextText = strNextText
        Me.strNextForm = strNextForm
    End Sub

#End Region

#Region " Display "

    ''' <summary>
    ''' Nothing is restored from a cached display; PreDisplay clears and rebuilds the search state
    ''' on every showing anyway.
    ''' </summary>
    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
        ' *** this is called when the form is redisplayed from a cache
        ' *** we don't really need to do anything here, but if we
        ' *** cached the searchers state, we could redisplay what
        ' *** the searcher was doing here
    End Sub

    ''' <summary>
    ''' Picks one of three start-up paths: a caller-given unit or swap mode opens the advanced pane
    ''' with status preset; an existing current resident is searched by system ID so it appears
    ''' selected; otherwise an empty search waits for input. The facility and unit drop-downs are
    ''' then refilled asynchronously in every case.
    ''' </summary>
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay

        FocusInAfterDisplay = False
        ClearResidentSearch()
        If Not IsNothing(unitID) Or blnSwapData Then
            SelectedResident = New clsResident()
            SetResidentSearchHelper(strNoSearch)
            ' *** start with expanded search
            FocusInAfterDisplay = True
            advanced = False
            If gotLists Then
                RENBEBEX.Main.MainHelper.SelectIDFromCbx(Me.cbxFacility, facilityID, Nothing, 0, Nothing)
                ' Calling the handler directly reloads the unit list for the chosen facility;
                ' PopulateUnitDropdown re-applies unitID itself, so the unit is still selected if
                ' that list arrives after the next line runs.
                cbxFacility_ItemActivated(New Object, New EventArgs())
                RENBEBEX.Main.MainHelper.SelectIDFromCbx(Me.cbxUnit, unitID, Nothing, 0, Nothing)
            End If
            cbxStatus.SelectedRow = 3
            ' advanced was just set to False, so this toggle always opens the pane and builds the
            ' status list on first use.
            ToggleAdvanced()

        Else
            If clsResident.Current.Resident_ID = "" Then
                SelectedResident = New clsResident()
                SetResidentSearchHelper(strNoSearch)
                FocusInAfterDisplay = True
            Else
                ' A clone is used because SetResidentSearchHelper clears SelectedResident next;
                ' clearing the copy leaves Current intact, so its Resident_ID is still readable
                ' for the criteria below.
                SelectedResident = CType(clsResident.Current.Clone, clsResident)
                SetResidentSearchHelper("")
                ResPageNumber = 0
                ResSearchCriteria.Clear()
                ' Only the system ID is set, so PerformResidentQuery sends just that filter and
                ' leaves the other parameter slots unset.
                ResSearchCriteria.Add("Resident_SysID", clsResident.Current.Resident_ID)
                PrepareForTrans(strSearching)
                PerformResidentQuery()
            End If
        End If

        Dim lngFacilityID As Long = RENBEBEX.Classes.Helper.ConvLong(Classes.Session.Facility_ID, 0)
        ' Runs on every display regardless of path; PopulateFacilityUnitDropdowns is called back
        ' with the unit and shift data for the session facility, or 0 when that ID does not
        ' convert.
        clsFacility.GetUnitShift(lngFacilityID, New UnitShiftInvoker(Me, AddressOf PopulateFacilityUnitDropdowns))

    End Sub

    Public Sub AfterDisplay() Implements RENBEBEX.Classes.FormTypes.IFormAfterDisplay.AfterDisplay
        VerifyButtons()
        If FocusInAfterDisplay Then
            txtLast.Focus()
        End If

        ' Preloads the summary form so the Summary route can open it without a load delay.
        Classes.FormRunner.PrefetchForm(GetType(RENBEBEX.Main.frmResidentSummary))

    End Sub

#End Region

#Region " Button Clicks "

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Every navigation away from this form locks it first, so no further input is taken while
        ' the next form loads.
        FormLock()
        RENBEBEX.Classes.FormRunner.DisplayForm(GetType(frmHome))
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        GotoNextForm()
    End Sub

    ''' <summary>
    ''' Status is read with 10 supplied as the default, so a value of 1 or less proceeds (for
    ''' example "-1" passes), while a status that ends up as 10 is rejected as inactive. The Summary
    ''' route checks the permission returned by the last query instead of the status.
    ''' </summary>
    Private Sub GotoNextForm()
        Dim resStatus As Integer = RENBEBEX.Classes.Helper.ConvInt(clsResident.Current.Resident_Status, 10)
        Select Case strNextForm
            Case "Order"
                If resStatus > 1 Then
                    MsgBox("The resident is not active, and orders cannot be created at this time", MsgBoxStyle.Critical, "Inactive Resident")
                Else
                    FormLock()
                    RENBEBEX.Main.frmOrderSelect.DisplayForm()
                End If
            Case "Discharge"
                If resStatus > 1 Then
                    MsgBox("The resident is not active, and discharges cannot be created at this time", MsgBoxStyle.Critical, "Inactive Resident")
                Else
                    FormLock()
                    RENBEBEX.Classes.FormRunner.DisplayForm(GetType(RENBEBEX.Main.frmDischarge))
                End If
            Case "Transfer"
                If resStatus > 1 Then
                    MsgBox("The resident is not active, and transfers cannot be created at this time", MsgBoxStyle.Critical, "Inactive Resident")
                Else
                    If blnSwapData Then
                        ' Swap fields were already copied onto the current resident in
                        ' BuildSelectedFromRow, so closing returns to the reshown caller with the
                        ' choice.
                        Me.Close()
                    Else
                        FormLock()
                        RENBEBEX.Classes.FormRunner.DisplayForm(GetType(RENBEBEX.Main.frmTransfer))
                    End If
                End If
            Case "NewRequest"
                If resStatus > 1 Then
                    MsgBox("The resident is not active, and requess cannot be created at this time", MsgBoxStyle.Critical, "Inactive Resident")
                Else
                    FormLock()
                    RENBEBEX.Main.frmRequestNew.DisplayForm("Search", 0, Convert.ToInt64(SelectedResident.Resident_ID), 0, 0)
                End If
            Case "Summary"
                If summaryPermGranted Then
                    FormLock()
                    RENBEBEX.Main.frmResidentSummary.DisplayForm()
                Else
                    RENBEBEX.Main.MainHelper.PermissionDenied(summaryPermStr)
                End If
            Case Else
                MsgBox("no next form")
        End Select
    End Sub

    ''' <summary>
    ''' Only the Next button state depends on the selection here, so rebuilding detail data reduces
    ''' to VerifyButtons.
    ''' </summary>
    Private Sub RebuildDetailData()


        ' *** enable or disable the "|" (next) button
        VerifyButtons()

    End Sub

    Private Sub VerifyButtons()

        ' *** exit while the form is loading
        If Loading Then
            Return
        End If

        ' *** if we have a profile resident loaded, allow processing from this form
        Dim enab As Boolean = (SelectedResident.Resident_ID <> "")
        If (btnNext.Enabled <> enab) Then
            btnNext.Enabled = enab
        End If

    End Sub

    ''' <summary>
    ''' Called on every change of list selection.
    ''' </summary>
    Private Sub BuildSelectedFromRow(ByVal Row As RENBEBEX.Classes.Table.Row)

        ' *** got a row, convert it and display it
        SelectedResident.PopulateFromResidentQueryRow(Row)
        ' Swap mode keeps the current resident and copies only the four swap fields from the
        ' picked row.
        If blnSwapData Then
            clsResident.Current.Resident_Swap = SelectedResident.Resident_Swap
            clsResident.Current.Swap_URB = SelectedResident.Swap_URB
            clsResident.Current.Swap_Name = SelectedResident.Swap_Name
            clsResident.Current.Facility_Swap = SelectedResident.Facility_Swap
        Else
            ' Current now refers to the same object as SelectedResident, so a later
            ' SelectedResident.Clear in SetResidentSearchHelper empties the current resident too.
            clsResident.Current = SelectedResident
        End If
        RebuildDetailData()

    End Sub

    Private Function BuildRowFromSelected() As RENBEBEX.Classes.Table.Row

        Return SelectedResident.BuildResidentQueryRow

    End Function

#End Region

#Region " Advanced/Basic Toggle "

    ''' <summary>
    ''' Positions of the response parameters of the ResidentAdvancedFilterRetrieve transaction;
    ''' NumFields gives the parameter count passed to the transaction.
    ''' </summary>
    Enum ResidentAdvancedFilterRetrieveResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        UnitData
        FacilityData
        NumFields
    End Enum

    ''' <summary>
    ''' Column layout of facility rows: ID in column 0, description in column 1.
    ''' </summary>
    Private Enum facilityEnumRow
        FacilityID = 0
        FacilityDesc = 1
        NumFields = 2
    End Enum

    ''' <summary>
    ''' Column layout of unit rows, which also carry their facility's ID and description.
    ''' </summary>
    Private Enum unitEnumRow
        UnitID = 0
        UnitDesc = 1
        FacilityID = 2
        FacilityDesc = 3
        NumFields = 4
    End Enum

    ''' <summary>
    ''' Requests unit and facility lists in one transaction; the two ParamList objects tell the
    ''' transaction how to shape the returned tables, and the response handler fills the drop-downs.
    ''' </summary>
    Private Sub PerformResidentAdvancedFilterRetrieve()
        PrepareForTrans()
        Dim trans As New RENBEBEX.Classes.Comm.Transaction("ResidentAdvancedFilterRetrieve", 2, ResidentAdvancedFilterRetrieveResponseParams.NumFields)
        trans.setParamIn(ResidentAdvancedFilterRetrieveResponseParams.UnitData, New RENBEBEX.Classes.Comm.ParamList(16, unitEnumRow.NumFields))
        trans.setParamIn(ResidentAdvancedFilterRetrieveResponseParams.FacilityData, New RENBEBEX.Classes.Comm.ParamList(16, facilityEnumRow.NumFields))
        trans.run(Me, AddressOf Me.PerformResidentAdvancedFilterRetrieveResponse)
    End Sub

    Private Sub PerformResidentAdvancedFilterRetrieveResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
        ' On failure the form is released and the drop-downs keep whatever lists they already had.
        If trans.getErrorCode <> "0" Then
            FinishedTrans()
            If (trans.getErrorText <> "") Then
                MsgBox("Resident advanced retrieve failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Resident advanced retrieve failed - unknown error")
            End If
            Return
        End If

        unitList = CType(trans.getParameter(ResidentAdvancedFilterRetrieveResponseParams.UnitData), RENBEBEX.Classes.Table.List)
        ' An empty list disables the drop-down rather than offering nothing to pick.
        If unitList.Count <= 0 Then
            cbxUnit.Enabled = False
        Else
            ' *** got the list, overlay it on the control
            cbxUnit.List = unitList
            cbxUnit.TextColumnPointer = 1
            cbxUnit.Enabled = True
            MainHelper.SetDropDownHeight(Me.cbxUnit)
        End If

        facilityList = CType(trans.getParameter(ResidentAdvancedFilterRetrieveResponseParams.FacilityData), RENBEBEX.Classes.Table.List)
        If facilityList.Count <= 0 Then
            cbxFacility.Enabled = False
        Else
            ' *** got the list, overlay it on the control
            cbxFacility.List = facilityList
            cbxFacility.TextColumnPointer = 1
            cbxFacility.Enabled = True
            MainHelper.SetDropDownHeight(Me.cbxFacility)
        End If

        ' *** status order for adv query is backwards wrt enum
        cbxStatus.SelectedRow = 3

        ' *** select fac and unit if passed as parms
        If Not IsNothing(facilityID) Then MainHelper.SelectIDFromCbx(cbxFacility, facilityID, Nothing, 0, Nothing)
        If Not IsNothing(unitID) Then MainHelper.SelectIDFromCbx(cbxUnit, unitID, Nothing, 0, Nothing)

        FinishedTrans()

    End Sub

    ''' <summary>
    ''' Collects the visible filters into ResSearchCriteria and starts page 0. Name, system ID,
    ''' facility ID, room and birth date are always added, even when empty; unit, admission date,
    ''' status and facility are added only when chosen.
    ''' </summary>
    Private Sub NewResidentQuery()
        SetResidentSearchHelper("")
        PrepareForTrans(strSearching)
        ResPageNumber = 0
        ResSearchCriteria.Clear()
        ResSearchCriteria.Add("Resident_LastName", txtLast.Text)
        ResSearchCriteria.Add("Resident_FirstName", txtFirst.Text)
        ResSearchCriteria.Add("Resident_SysID", txtSysID.Text)
        ResSearchCriteria.Add("Resident_FacilityID", txtFacID.Text)
        If cbxUnit.Text <> "" Then
            ' The unit filter sends the ID from column 0 of the selected row, not the displayed
            ' description.
            ResSearchCriteria.Add("Resident_Unit", cbxUnit.List(cbxUnit.SelectedRow)(CInt(unitEnumRow.UnitID)))
        End If
        If txtAdm.Text <> "" Then
            ResSearchCriteria.Add("Resident_AdmittedOn", txtAdm.Text)
        End If

        If cbxStatus.List Is Nothing Then
            ' With no status list built yet, -1 is sent, the same code StatusCodes.Active uses in
            ' InitStatusList.
            ResSearchCriteria.Add("Resident_Status", -1)
        Else

            If cbxStatus.Text <> "" Then
                ' Column 1 of a status row is its numeric code as text, for example "Active" sends
                ' "-1" and "All" sends "-9".
                ResSearchCriteria.Add("Resident_Status", cbxStatus.List(cbxStatus.SelectedRow)(1))
            End If
        End If

        If cbxFacility.Text <> "" Then
            ResSearchCriteria.Add("Resident_Facility", cbxFacility.List(cbxFacility.SelectedRow)(CInt(facilityEnumRow.FacilityID)))
        End If

        ResSearchCriteria.Add("Resident_Room", txtRoom.Text)
        ResSearchCriteria.Add("Resident_DOB", txtDOB.Text)

        PerformResidentQuery()

    End Sub

    ''' <summary>
    ''' Parameter 2 is the page, 3 to 12 take the criteria present in ResSearchCriteria, and 13 the
    ''' request type; the result list is read back from parameter 4 and the flags from parameters 3
    ''' and 5.
    ''' </summary>
    Private Sub PerformResidentQuery()

        Dim trans As New RENBEBEX.Classes.Comm.Transaction("ResidentQuery", 14, 6)
        trans.setParameter(2, ResPageNumber)
        If ResSearchCriteria.ContainsKey("Resident_LastName") Then
            trans.setParameter(3, ResSearchCriteria.Item("Resident_LastName"))
        End If
        If ResSearchCriteria.ContainsKey("Resident_FirstName") Then
            trans.setParameter(4, ResSearchCriteria.Item("Resident_FirstName"))
        End If
        If ResSearchCriteria.ContainsKey("Resident_SysID") Then
            trans.setParameter(5, ResSearchCriteria.Item("Resident_SysID"))
        End If
        If ResSearchCriteria.ContainsKey("Resident_Facility") Then
            trans.setParameter(6, ResSearchCriteria.Item("Resident_Facility"))
        End If
        If ResSearchCriteria.ContainsKey("Resident_Unit") Then
            trans.setParameter(7, ResSearchCriteria.Item("Resident_Unit"))
        End If
        If ResSearchCriteria.ContainsKey("Resident_AdmittedOn") Then
            trans.setParameter(8, ResSearchCriteria.Item("Resident_AdmittedOn"))
        End If
        If ResSearchCriteria.ContainsKey("Resident_Status") Then
            trans.setParameter(9, ResSearchCriteria.Item("Resident_Status"))
        End If
        If ResSearchCriteria.ContainsKey("Resident_FacilityID") Then
            trans.setParameter(10, ResSearchCriteria.Item("Resident_FacilityID"))
        End If
        If ResSearchCriteria.ContainsKey("Resident_Room") Then
            trans.setParameter(11, ResSearchCriteria.Item("Resident_Room"))
        End If
        If ResSearchCriteria.ContainsKey("Resident_DOB") Then
            trans.setParameter(12, ResSearchCriteria.Item("Resident_DOB"))
        End If
        Dim iRqstType As Integer = 0
        ' Request type 1 is sent only when the summary is the target and permission has not yet
        ' been granted, otherwise 0.
        If strNextForm = "Summary" And Not summaryPermGranted Then
            iRqstType = 1
        End If
        trans.setParameter(13, iRqstType)
        trans.setParamIn(4, New RENBEBEX.Classes.Comm.ParamList(50, 23))
        trans.run(Me, AddressOf Me.ResidentQueryResponse)

    End Sub

    Private Sub ResidentQueryResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)

        ' The advanced pane hides the result list, so it is closed as soon as any response
        ' arrives, including errors.
        If advanced Then
            HideAdvanced()
            advanced = False
        End If
        If trans.getErrorCode <> "0" Then
            FinishedTrans()
            If (trans.getErrorText <> "") Then
                SetResidentSearchHelper("Resident search failed - error was: " & trans.getErrorText)
            Else
                SetResidentSearchHelper("Resident search failed - unknown error")
            End If
            Return
        End If

        ' A session status of "3" ends the search: the message from the server is shown and the
        ' user is returned to the home form.
        If trans.getSessionInvalid = "3" Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText)
            FormLock()
            RENBEBEX.Classes.FormRunner.DisplayForm(GetType(frmHome))
            Return
        End If

        ' Empty text marks permission as granted; this is the only place the flag changes, so once
        ' granted it stays True for the form instance.
        summaryPermStr = trans.getParameter(5).ToString
        If summaryPermStr = "" Then
            summaryPermGranted = True
        End If

        Dim portion As RENBEBEX.Classes.Table.List
        portion = CType(trans.getParameter(4), RENBEBEX.Classes.Table.List)

        ' An empty page 0 shows the no-results text; an empty later page only removes the trailing
        ' "searching" placeholder row so the list ends at the last real row.
        If portion.Count <= 0 Then
            ' *** no results from search
            If ResPageNumber = 0 Then
                SetResidentSearchHelper(strNoResultsPt)
            Else
                Me.lbxResident.List.RemoveAt(Me.lbxResident.List.Count - 1)
                Me.lbxResident.List = Me.lbxResident.List
            End If
            FinishedTrans()
            Return
        Else

            ' A True "more" flag arms the list box to call ResidentQueryRequestNewPage when the
            ' given row is reached, and appends a placeholder row that is removed when the next
            ' page arrives.
            If trans.getBoolParameter(3, False) Then
                ' *** calculate the index of a row near the end of the SearchResult set
                Dim NumRowsToRequestMore As Integer = portion.Count - 25
                If NumRowsToRequestMore < 25 Then
                    NumRowsToRequestMore = CInt(portion.Count / 2)
                End If
                If Not IsNothing(Me.lbxResident.List) Then
                    NumRowsToRequestMore += Me.lbxResident.List.Count
                End If
                Me.lbxResident.SetAdditionalRowsAvailable(NumRowsToRequestMore, AddressOf Me.ResidentQueryRequestNewPage)
                portion.Add(New RENBEBEX.Classes.Table.RowMessage("Searching Message", Me.lbxResident.Width - 20, Me.strSearching))
            End If

            ' Page 0 replaces the list and selects its first row, which also makes that resident
            ' current through the selection handler.
            If ResPageNumber = 0 Then
                ' *** not adding a page, set it all
                Me.lbxResident.List = portion
                Me.lbxResident.ClickItem(0)
                Me.lbxResident.Focus()
            Else
                ' *** more search results, remove the "serching" row and add the new data to the end
                Me.lbxResident.List.RemoveAt(Me.lbxResident.List.Count - 1)
                Me.lbxResident.AddList(portion)
            End If

            ' *** table is built by code, normally allow it to remember who was selected
            FinishedTrans()
        End If

    End Sub

    ''' <summary>
    ''' Only the page number changes, so the next request reuses the stored criteria of the current
    ''' search.
    ''' </summary>
    Private Sub ResidentQueryRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)
        ' *** the caller tried to get a row that doesn't yet exist - check on the server for a new page of data
        ' *** get more results into status and data
        ResPageNumber += 1

        PerformResidentQuery()

    End Sub

    ''' <summary>
    ''' Shows the given text in the list box and drops the current selection, which also disables
    ''' Next through RebuildDetailData.
    ''' </summary>
    Private Sub SetResidentSearchHelper(ByVal strText As String)

        ' *** exit while the form is loading
        If Loading Then
            Return
        End If

        Me.lbxResident.DisplayHelperText(strText)
        If Not SelectedResident Is Nothing Then
            SelectedResident.Clear()
        End If
        RebuildDetailData()

    End Sub

    Private Sub lbxRt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxResident.SelectedIndexChanged

        ' The list box raises this event with ItemEventArgs, whose row pointer indexes its current
        ' List.
        Dim RowPointer As Integer = CType(e, Classes.Controls.ItemEventArgs).iRowPointer
        If RowPointer < 0 Then Return   ' *** defensive
        Dim Row As RENBEBEX.Classes.Table.Row = lbxResident.List(RowPointer)
        BuildSelectedFromRow(Row)
    End Sub

    Private Sub lbxRt_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxResident.ItemActivated
        GotoNextForm()
    End Sub

    ''' <summary>
    ''' Flips between the advanced filter pane and the result list, building the status list the
    ''' first time the pane opens.
    ''' </summary>
    Private Sub ToggleAdvanced()
        If advanced Then
            HideAdvanced()
            advanced = False
        Else
            If gotLists = False Then
                InitStatusList()
                gotLists = True
            End If
            ShowAdvanced()
            advanced = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both drop-downs from the session facility's unit and shift data, each led by a
    ''' blank row that stands for no filter. Caller-supplied IDs are selected next, and a non-empty
    ''' session facility is selected last, so it overrides facilityID and its units are reloaded
    ''' through OnFacilitySelected.
    ''' </summary>
    Private Sub PopulateFacilityUnitDropdowns(ByVal UnitShift As clsUnitShift)
        Dim item As RENBEBEX.Classes.Table.Row

        facilityList = New RENBEBEX.Classes.Table.List(UnitShift.FacilityList.iNumColumns)
        item = New RENBEBEX.Classes.Table.Row(UnitShift.UnitList.iNumColumns)
        item.Add("")
        facilityList.Add(item)

        For i As Integer = 0 To UnitShift.FacilityList.Count - 1
            item = UnitShift.FacilityList.Item(i)
            facilityList.Add(item)
        Next

        If facilityList.Count <= 0 Then
            cbxFacility.Enabled = False
        Else
            ' *** got the list, overlay it on the control

            cbxFacility.List = facilityList
            cbxFacility.TextColumnPointer = 1
            cbxFacility.Enabled = True
            MainHelper.SetDropDownHeight(Me.cbxFacility)
        End If

        unitList = New RENBEBEX.Classes.Table.List(UnitShift.UnitList.iNumColumns)
        item = New RENBEBEX.Classes.Table.Row(UnitShift.UnitList.iNumColumns)
        item.Add("")
        unitList.Add(item)

        For i As Integer = 0 To UnitShift.UnitList.Count - 1
            item = UnitShift.UnitList.Item(i)
            unitList.Add(item)
        Next

        If unitList.Count <= 0 Then
            cbxUnit.Enabled = False
        Else
            ' *** got the list, overlay it on the control

            cbxUnit.List = unitList
            cbxUnit.TextColumnPointer = 1
            cbxUnit.Enabled = True
            MainHelper.SetDropDownHeight(Me.cbxUnit)
        End If

        ' *** status order for adv query is backwards wrt enum
        cbxStatus.SelectedRow = 3

        ' *** select fac and unit if passed as parms
        If Not IsNothing(facilityID) Then MainHelper.SelectIDFromCbx(cbxFacility, facilityID, Nothing, 0, Nothing)
        If Not IsNothing(unitID) Then MainHelper.SelectIDFromCbx(cbxUnit, unitID, Nothing, 0, Nothing)
        If Not IsNothing(Classes.Session.Facility_ID) And Classes.Session.Facility_ID <> "" Then
            MainHelper.SelectIDFromCbx(cbxFacility, Classes.Session.Facility_ID, Nothing, 0, Nothing)
            OnFacilitySelected()
        End If

    End Sub

    ''' <summary>
    ''' Server status codes used by the status filter; NumFields is the number of rows
    ''' InitStatusList builds, not a status.
    ''' </summary>
    Private Enum StatusCodes
        NumFields = 7
        All = -9
        Admitted = 0
        BedAssigned = 1
        Active = -1
        ActiveBedHold = -2
        Incomplete = 10
        Discharged = 11
    End Enum

    ''' <summary>
    ''' Builds the seven status rows as name/code pairs in the order listed, so row 0 is "All" (-9)
    ''' and row 3 is "Active" (-1), the default selection used throughout the form.
    ''' </summary>
    Public Sub InitStatusList()

        statusList = New RENBEBEX.Classes.Table.List(3)
        ' *** status order for adv query is backwards wrt enum
        Dim item As Integer
        Dim rw As RENBEBEX.Classes.Table.Row
        Dim const_list(7, 2) As String
        const_list(0, 0) = "All"
        const_list(0, 1) = CInt(StatusCodes.All).ToString
        const_list(1, 0) = "Admitted"
        const_list(1, 1) = CInt(StatusCodes.Admitted).ToString
        const_list(2, 0) = "Bed Assigned"
        const_list(2, 1) = CInt(StatusCodes.BedAssigned).ToString
        const_list(3, 0) = "Active"
        const_list(3, 1) = CInt(StatusCodes.Active).ToString
        const_list(4, 0) = "Active/Bed Hold"
        const_list(4, 1) = CInt(StatusCodes.ActiveBedHold).ToString
        const_list(5, 0) = "Incomplete"
        const_list(5, 1) = CInt(StatusCodes.Incomplete).ToString
        const_list(6, 0) = "Discharged"
        const_list(6, 1) = CInt(StatusCodes.Discharged).ToString

        For item = 0 To CInt(StatusCodes.NumFields) - 1
            rw = New RENBEBEX.Classes.Table.Row(1)

            ' *** name
            rw.Add(const_list(item, 0))
            ' *** val
            rw.Add(const_list(item, 1))
            statusList.Add(rw)
        Next

        cbxStatus.List = statusList

        ' *** status order for adv query is backwards wrt enum
        cbxStatus.SelectedRow = 3
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        ToggleAdvanced()
    End Sub

    ''' <summary>
    ''' The advanced filters share screen space with the result list, so showing them hides the list
    ''' and HideAdvanced does the reverse.
    ''' </summary>
    Private Sub ShowAdvanced()
        Me.lblFacID.Show()
        Me.txtFacID.Show()
        Me.lblUnit.Show()
        Me.cbxUnit.Show()
        Me.lblAdm.Show()
        Me.txtAdm.Show()
        Me.lblStatus.Show()
        Me.cbxStatus.Show()
        Me.lblFac.Show()
        Me.cbxFacility.Show()
        Me.lblRoom.Show()
        Me.txtRoom.Show()
        Me.lblDOB.Show()
        Me.txtDOB.Show()
        Me.lbxResident.Hide()
    End Sub

    Private Sub HideAdvanced()
        Me.lblFacID.Hide()
        Me.txtFacID.Hide()
        Me.lblUnit.Hide()
        Me.cbxUnit.Hide()
        Me.lblAdm.Hide()
        Me.txtAdm.Hide()
        Me.lblStatus.Hide()
        Me.cbxStatus.Hide()
        Me.lblFac.Hide()
        Me.cbxFacility.Hide()
        Me.lblRoom.Hide()
        Me.txtRoom.Hide()
        Me.lblDOB.Hide()
        Me.txtDOB.Hide()
        Me.lbxResident.Show()
    End Sub

    ''' <summary>
    ''' Resets every filter and selects status row 3 ("Active"); the unit drop-down gets back the
    ''' last unit list loaded, if any.
    ''' </summary>
    Private Sub ClearResidentSearch()
        txtFirst.strExternal = ""
        txtLast.strExternal = ""
        txtFacID.strExternal = ""
        cbxUnit.Text = ""

        If Not IsNothing(unitList) Then
            cbxUnit.List = unitList
            MainHelper.SetDropDownHeight(Me.cbxUnit, 120)
        End If

        txtAdm.strExternal = ""
        cbxFacility.Text = ""
        txtRoom.strExternal = ""
        txtDOB.strExternal = ""
        cbxStatus.Text = ""
        txtSysID.Text = ""
        ' *** status order for adv query is backwards wrt enum
        cbxStatus.SelectedRow = 3
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ClearResidentSearch()
        SetResidentSearchHelper(strNoSearch)
        txtLast.Focus()
    End Sub

#End Region

#Region " Advanced Search Triggers "

    ''' <summary>
    ''' Search is enabled while any text field or drop-down shows text, and disabled only when all
    ''' of them are empty.
    ''' </summary>
    Private Sub verifyGoButton()
        If txtLast.Text <> "" Then
            btnSearch.Enabled = True
        ElseIf txtFirst.Text <> "" Then
            btnSearch.Enabled = True
        ElseIf txtSysID.Text <> "" Then
            btnSearch.Enabled = True
        ElseIf txtAdm.Text <> "" Then
            btnSearch.Enabled = True
        ElseIf txtRoom.Text <> "" Then
            btnSearch.Enabled = True
        ElseIf txtDOB.Text <> "" Then
            btnSearch.Enabled = True
        ElseIf txtFacID.Text <> "" Then
            btnSearch.Enabled = True
        ElseIf cbxFacility.Text <> "" Then
            btnSearch.Enabled = True
        ElseIf cbxStatus.Text <> "" Then
            btnSearch.Enabled = True
        ElseIf cbxUnit.Text <> "" Then
            btnSearch.Enabled = True
        Else
            btnSearch.Enabled = False
        End If
    End Sub

    Private Sub txtLast_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLast.TextChanged
        verifyGoButton()
    End Sub

    Private Sub txtFirst_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirst.TextChanged
        verifyGoButton()
    End Sub

    ''' <summary>
    ''' A system ID identifies one resident, so entering one clears the other filters and sets
    ''' status to row 0 ("All") so status does not hide the match.
    ''' </summary>
    Private Sub txtSysID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSysID.TextChanged
        If txtSysID.Text <> "" Then
            txtLast.Text = ""
            txtFirst.Text = ""
            txtAdm.Text = ""
            txtRoom.Text = ""
            txtDOB.Text = ""
            txtFacID.Text = ""
            cbxFacility.Text = ""
            cbxUnit.Text = ""
            ' *** status order for adv query is backwards wrt enum
            cbxStatus.SelectedRow = 0
        End If
        verifyGoButton()
    End Sub

    Private Sub txtAdm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdm.TextChanged
        verifyGoButton()
    End Sub

    Private Sub txtRoom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoom.TextChanged
        verifyGoButton()
    End Sub

    Private Sub txtDOB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDOB.TextChanged
        verifyGoButton()
    End Sub

    ''' <summary>
    ''' Works like the system ID handler; clearing txtSysID fires its handler with empty text, which
    ''' only rechecks the Search button, so the two do not loop.
    ''' </summary>
    Private Sub txtFacID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFacID.TextChanged
        If txtFacID.Text <> "" Then
            txtLast.Text = ""
            txtFirst.Text = ""
            txtAdm.Text = ""
            txtRoom.Text = ""
            txtDOB.Text = ""
            txtSysID.Text = ""
            cbxFacility.Text = ""
            cbxUnit.Text = ""
            ' *** status order for adv query is backwards wrt enum
            cbxStatus.SelectedRow = 0
        End If
        verifyGoButton()
    End Sub


    Private Sub cbxFacility_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxFacility.TextChanged
        verifyGoButton()

    End Sub

    Private Sub cbxFacility_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxFacility.ItemActivated
        OnFacilitySelected()
    End Sub

    ''' <summary>
    ''' Reads the facility ID from column 0 of the selected row; the blank first row converts to 0.
    ''' A positive ID locks the form and loads that facility's units, and PopulateUnitDropdown
    ''' unlocks it again. Otherwise the unit list is reduced to one blank row.
    ''' </summary>
    Private Sub OnFacilitySelected()
        Dim intFacid As Long = RENBEBEX.Classes.Helper.ConvLong(facilityList(cbxFacility.SelectedRow).Item(0), 0)

        If intFacid > 0 Then
            Me.FormLock()
            MainHelper.SelectIDFromCbx(Me.cbxFacility, intFacid.ToString, Nothing, 0, Nothing)
            clsFacility.GetUnitShift(intFacid, New UnitShiftInvoker(Me, AddressOf Me.PopulateUnitDropdown))
        Else
            Dim item As RENBEBEX.Classes.Table.Row
            unitList = New RENBEBEX.Classes.Table.List(6)
            item = New RENBEBEX.Classes.Table.Row(6)
            item.Add("")
            unitList.Add(item)
            cbxUnit.List = unitList
            cbxUnit.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Callback for the unit load started in OnFacilitySelected; fills the unit drop-down behind a
    ''' blank row, prefers the session unit, else the blank row, and ends with the FormUnlock that
    ''' pairs with the lock taken there.
    ''' </summary>
    Private Sub PopulateUnitDropdown(ByVal UnitShift As clsUnitShift)
        Dim item As RENBEBEX.Classes.Table.Row
        unitList = New RENBEBEX.Classes.Table.List(UnitShift.UnitList.iNumColumns)
        item = New RENBEBEX.Classes.Table.Row(UnitShift.UnitList.iNumColumns)
        item.Add("")
        unitList.Add(item)

        For i As Integer = 0 To UnitShift.UnitList.Count - 1
            item = UnitShift.UnitList.Item(i)
            unitList.Add(item)
        Next

        cbxUnit.List = unitList
        If Not IsNothing(Classes.Session.Unit_ID) And Classes.Session.Unit_ID <> "" Then
            MainHelper.SelectIDFromCbx(Me.cbxUnit, Classes.Session.Unit_ID, Nothing, 0, Nothing)
        Else
            cbxUnit.SelectedRow = 0
        End If
        ' A unit passed by the caller takes precedence over the session unit.
        If Not IsNothing(unitID) Then MainHelper.SelectIDFromCbx(Me.cbxUnit, unitID, Nothing, 0, Nothing)
        MainHelper.SetDropDownHeight(Me.cbxUnit, 120)
        Me.FormUnlock()

    End Sub

    Private Sub cbxStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxStatus.TextChanged
        verifyGoButton()
    End Sub

    Private Sub cbxUnit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxUnit.TextChanged
        verifyGoButton()
    End Sub
#End Region

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ResPageNumber = 0
        NewResidentQuery()
    End Sub

    ''' <summary>
    ''' Only a scanned resident with status 0 is accepted; it becomes the current resident and goes
    ''' straight to order selection when that is the target, or to the summary form for any other
    ''' target.
    ''' </summary>
    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode
        If CInt(Resident.Resident_Status) <> 0 Then
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation, "Resident Not Active")
            FinishedTrans()
        Else
            clsResident.Current = Resident
            If strNextForm = "Order" Then
                Dim resStatus As Integer = RENBEBEX.Classes.Helper.ConvInt(clsResident.Current.Resident_Status, 10)
                If resStatus > 1 Then
                    MsgBox("The resident is not active, and orders cannot be created at this time", MsgBoxStyle.Critical, "Inactive Resident")
                Else
                    FormLock()
                    RENBEBEX.Main.frmOrderSelect.DisplayForm()
                End If
            Else
                frmResidentSummary.DisplayForm()
            End If
        End If
    End Sub

End Class
