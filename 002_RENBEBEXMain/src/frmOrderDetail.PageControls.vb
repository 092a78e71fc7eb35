Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Helper
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Menu

Partial Public Class frmOrderDetail
    Inherits FormExt
    Implements IMenuStandard, IFormPreDisplay, IToolbarHome, IFormReusable, IToolbarChangeResident, IFormNeedsCloseConfirm

#Region "Page Level Controls"
    Public Sub FormRedisplayed() Implements IFormReusable.FormRedisplayed

    End Sub

    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        ' When suppressed, no request is sent and the controls keep their current state.
        If bSuppressPageLoad = False Then
            InitializePageControls(myOrder.ClinicalOrder_ID)
        End If
    End Sub

    Private Sub InitializePageControls(ByVal lClinicalOrder_ID As Long)
        ' This procedure launches a call to the order detail retrieval stored procedure.
        ' The response is handled in InitializePageControlsResponse().

        ' Create transaction
        Dim retrieveTransaction As New Transaction("OrderDetailRetrieve", 1, 15)
        PrepareForTrans()

        ' Clear current page status field
        bPageLoaded = False

        ' With a zero ID no request is sent, so the response handler never runs and bPageLoaded
        ' stays False.
        If lClinicalOrder_ID = 0 Then
            ' Order not selected
            MsgBox("Order no longer exists or has not been selected.", MsgBoxStyle.Critical, "Error")
        Else
            ' Add parameters
            retrieveTransaction.setParameter(2, lClinicalOrder_ID)

            ' Request expected output
            retrieveTransaction.setParamIn(3, New ParamList(50, 59))       ' Order data

            ' The second ParamList argument lines up with the columns the response handler reads
            ' back: schedule rows use columns 0–6 against 7, monitors 0–3 against 4, diagnoses 0–1
            ' against 2, and order data reaches column 57 against 59.
            Dim pl As New ParamList(50, 7)
            retrieveTransaction.setParamIn(4, pl)                               ' Order vendor data
            retrieveTransaction.setParamIn(5, New ParamList(50, 7))         ' Schedule data
            retrieveTransaction.setParamIn(6, New ParamList(50, 4))         ' Protocol monitor data
            retrieveTransaction.setParamIn(7, New ParamList(50, 2))         ' Diagnosis data
            retrieveTransaction.setParamIn(8, New ParamList(50, 8))         ' Diagnosis history data
            retrieveTransaction.setParamIn(9, New ParamList(50, 6))         ' Diagnosis library data
            retrieveTransaction.setParamIn(10, New ParamList(50, 6))    ' Diagnosis Library flag data
            retrieveTransaction.setParamIn(11, New ParamList(50, 7))    ' Drug data
            retrieveTransaction.setParamIn(12, New ParamList(50, 3))    ' Rx route data
            retrieveTransaction.setParamIn(13, New ParamList(50, 9))    ' SIG data
            retrieveTransaction.setParamIn(14, New ParamList(50, 1))    ' Rx note data

            ' Run transaction for processing
            retrieveTransaction.run(Me, AddressOf InitializePageControlsResponse)
        End If
    End Sub

    Private Sub InitializePageControlsResponse(ByVal trans As Transaction)
        Dim myListOrder As List
        Dim myListDrug As List
        Dim myListVendors As List
        Dim myListSched As List
        Dim myListProtMon As List
        Dim myListDx As List
        Dim myListDxHx As List
        Dim myListDxLibrary As List
        Dim myListSigData As List

        ' Process response
        If trans.getErrorCode() <> "0" Or trans.getSessionInvalid() = "3" Then
            ' FinishedTrans runs before either error path so the transaction is closed out even
            ' though nothing was loaded, and bPageLoaded stays False. A non-zero error code wins
            ' over the invalid-session code when both are present.
            FinishedTrans()
            If trans.getErrorCode() <> "0" Then
                GiveErrorAndRedirect("Page data could not be retrieved.")
            Else
                MainHelper.PermissionDenied(trans.getErrorText())
            End If
        Else
            ' First set module-level variable values -- the stored procedure is not
            ' guaranteed to list them in the order in which they're created
            myListOrder = trans.getParameter(3)                 ' Order data
            myListDrug = trans.getParameter(11)              ' Drug data
            listRxNoteData = trans.getParameter(14)         ' Rx note data
            ' The route data is kept at module level because ConstructSIG reads it later, outside
            ' this response.
            listRouteData = trans.getParameter(12)             ' Rx route data

            ' Retrieve output parameters
            myListSigData = trans.getParameter(13)          ' SIG data
            myListVendors = trans.getParameter(4)                  ' Vendor data
            myListSched = trans.getParameter(5)            ' Schedule data
            myListProtMon = trans.getParameter(6)             ' Protocol monitor data
            myListDx = trans.getParameter(7)                            ' Diagnosis data
            myListDxHx = trans.getParameter(8)                         ' Diagnosis history data
            myListDxLibrary = trans.getParameter(9)               ' Diagnosis library data
            ' The flag data must be stored before InitializeDxFindingsControls, which reads it to
            ' set up the diagnosis library paging.
            listDxLibraryFlagData = trans.getParameter(10) ' Diagnosis Library flag data

            ' Update page field status to match order details in database
            UpdateOrderDataFields(myListOrder)
            ' Order, drug and vendor data go into myOrder before any control setup, since the
            ' initializers below read IsMedication, DURIcon, ClinicalOrder_LockDetails and the
            ' rehab fields from it.
            UpdateDrugDataFields(myListDrug)
            UpdateOrderVendorData(myListVendors)

            ' Initialize smaller amounts of included controls
            InitializePageLevelControls()

            ' Populate text and lists, including current data stored in them
            InitializeSIGDetailControls(myListSigData)
            InitializeSchedControls(myListSched)
            InitializeProtocolMonitorControls(myListProtMon)
            InitializeDxFindingsControls(myListDx, myListDxHx, myListDxLibrary)

            ' Set page loaded flag
            bPageLoaded = True

            ' bPageLoaded becomes True only after every initializer above has completed.
            FinishedTrans()
        End If
    End Sub

    Private Sub UpdateOrderDataFields(ByVal myList As List)
        Dim myRow As Row

        ' On a missing order result the error path runs and none of the myOrder fields are
        ' changed.
        If myList Is Nothing Then
            GiveErrorAndRedirect("Order detail could not be retrieved.")
        Else
            With myOrder
                ' Retrieve order data
                myRow = myList(0)

                ' Column positions are fixed by the order data result. Only row 0 is read, and
                ' null columns fall back to the given defaults.
                .ClinicalOrder_Detail = ConvString(myRow(13), "")
                .ClinicalOrder_Type = ConvInt(myRow(11), 0)
                .ClinicalOrder_Type_External = ConvString(myRow(12), "")
                .ClinicalOrderRx_MedID = ConvInt(myRow(20), 0)
                .ClinicalOrder_LockDetails = ConvInt(myRow(14), 0)
                .ClinicalOrder_ClinicalFindings = ConvString(myRow(18), "")
                .ClinicalOrder_Protocol = ConvString(myRow(19), "")
                .DEAClass = ConvInt(myRow(23), 0)
                .StateRegWarning = ConvString(myRow(OrderDetailOrderDataFields.StateRegWarning), "")
                .ClinicalOrderRx_SIG = ConvString(myRow(21), "")
                .ClinicalOrderRx_NightPharmacy = ConvBool(myRow(26), False)
                .ClinicalOrderRx_DosageTaken = ConvString(myRow(27), "")
                .PermissionLevel = ConvInt(myRow(1), 0)
                ' Unlike the other flags, these default to True, so a missing value keeps
                ' diagnosis and schedule entry required.
                .DxRequired = ConvBool(myRow(6), True)
                .SchedRequired = ConvBool(myRow(7), True)
                .ClinicalOrderRx_OffFormularyReason = ConvInt(myRow(38), 0)
                .AddPrompt = ConvInt(myRow(42), 0)
                .Physician = ConvString(myRow(2), "")
                .ClinicalOrder_LOA = ConvBool(myRow(16), False)
                .ClinicalOrderRx_DAW = ConvBool(myRow(22), False)
                .ClinicalOrder_Stock = ConvBool(myRow(15), False)
                .OrderBatchWaitPeriod = ConvString(myRow(36), "")
                .ClinicalOrderRx_EKitUsed = ConvBool(myRow(24), False)
                .ClinicalOrderRx_EKitCode = ConvString(myRow(25), "")
                .StockType = ConvInt(myRow(29), 0)
                .EKitType = ConvInt(myRow(30), 0)
                .NightType = ConvInt(myRow(31), 0)
                .OffFormularyTrackingType = ConvInt(myRow(32), 0)
                .ClinicalOrderRx_ControlNum = ConvString(myRow(28), "")
                .Unit_BackOrderEntry = ConvInt(myRow(35), 0)
                .Unit_BackOrderEntryMode = ConvBool(myRow(34), False)
                .AutoDCEnabled = ConvBool(myRow(43), False)
                .Sched_Desc = ConvString(myRow(9), "")
                .ClinicalOrderRx_MedicalJustification = ConvString(myRow(40), "")
                .Unit_RehabActivation = ConvBool(myRow(48), False)
                .ClinicalOrder_Designation = ConvInt(myRow(47), 0)
                .ClinicalOrderRehab_Discipline = ConvString(myRow(49), "")
                .ClinicalOrderRehab_Service = ConvString(myRow(51), "")
                .ClinicalOrderRehab_Duration = ConvString(myRow(53), "")
                .ClinicalOrderRehab_DurationType = ConvString(myRow(54), "")
                .ClinicalOrderRehab_Precaution = ConvString(myRow(56), "")
                .RehabString = ConvString(myRow(57), "")
            End With
        End If
    End Sub

    Private Sub UpdateDrugDataFields(ByVal myList As List)
        Dim myRow As Row

        ' A missing or empty drug result leaves the drug fields on myOrder as they were.
        If myList Is Nothing Then
        Else
            If myList.Count > 0 Then
                ' Copy drug data
                myRow = myList(0)

                With myOrder
                    .DrugDesc = ConvString(myRow(1), "")
                    ' A missing DUR value becomes 9, which keeps the DUR button disabled, because
                    ' it is enabled only below 9.
                    .DURIcon = ConvInt(myRow(4), 9)
                    .FormData = ConvString(myRow(3), "")
                    .ClassID = ConvInt(myRow(5), 0)                                  ' Use class ID as default selection
                    .ClinicalOrder_OrderSelectType = ConvInt(myRow(6), 0)
                End With
            End If
        End If
    End Sub

    Private Sub UpdateOrderVendorData(ByVal myList As List)
        If myList Is Nothing Then
            myOrder.VendorList = Nothing
        Else
            ' An empty vendor result is stored as Nothing, so code using VendorList needs only a
            ' Nothing check.
            If myList.Count <= 0 Then
                myOrder.VendorList = Nothing
            Else
                myOrder.VendorList = myList
            End If
        End If
    End Sub

    ''' <summary>
    ''' This must run after myOrder is filled, because every setting here comes from it.
    ''' </summary>
    Private Sub InitializePageLevelControls()
        ' Enable DUR and alternatives buttons as appropriate
        btnDUR.Enabled = (myOrder.DURIcon < 9)
        btnAlt.Enabled = (myOrder.IsMedication())

        ' Show/hide drug bar as necessary
        If myOrder.IsMedication() Then
            DrugBarCurrent.DrugData = myOrder
            DrugBarCurrent.Visible = True
            DrugBarCurrent.BringToFront()
        Else
            DrugBarCurrent.DrugData = Nothing
            DrugBarCurrent.Visible = False
            ' Non-medication orders show the external order type in place of the drug bar.
            lblOrderType.Text = myOrder.ClinicalOrder_Type_External
            lblOrderType.BringToFront()
        End If

        ' Re-display and hide tabs if needed
        ResetPageTabs()
    End Sub

    Private Sub InitializeSIGDetailControls(ByVal myList As List)
        Dim bSIGListIsUsable As Boolean = False
        Dim bEnableFields As Boolean

        ' Set rx note list to stored proc global variable output parameter 
        ' (don't want to accidentally update the globally-stored values)
        listRxNoteData = listRxNoteData

        ' Check if we have SIGs
        If Not myList Is Nothing Then
            ' The SIG list is usable only when it is present and has at least one row. This
            ' decides whether the select or the build pane is shown.
            If myList.Count > 0 Then
                bSIGListIsUsable = True
            End If
        End If

        ' Load SIG list
        lbxSIGSelect.List = myList

        ' Populate SIG field with current SIG text
        txtSIG.Text = myOrder.ClinicalOrderRx_SIG

        ' Save SIG field (set selection after init routine done)
        txtSIG.SelectionStart = CInt(IIf(txtSIG.Text <> "", txtSIG.Text.Length - 1, 0))

        ' Load all dropdown lists if not previously loaded
        If cbxDiscipline.List Is Nothing Then LoadDisciplineList()
        If cbxService.List Is Nothing Then LoadServiceList()
        If cbxDurationType.List Is Nothing Then LoadDurationTypeList()

        ' Reset all dropdown lists not already initialized
        cbxDiscipline.SelectedRow = 0
        ' Dropdown lists are loaded only on the first load of the form and then reused; later
        ' loads only reset the selection.
        cbxService.SelectedRow = 0

        ' Reset SIG Duration panel
        ResetDurationTypePanel()

        ' Reset Precaution textbox
        txtPrecaution.Text = ""

        ' Show or hide controls as appropriate
        If myOrder.IsMedication Then
            ' This is a med order
            ' Set detail tab text
            tabSIGDetail.Text = sSIGTabName

            ' Show med details, hide other details
            pnlMedDetail.Visible = True
            pnlNonMedDetail.Visible = False

            ' Reset Rx note listview
            lvwRxNotes.Items.Clear()
            lvwRxNotes.Visible = False
            btnRxNotes.Text = "Rx Notes"
            btnRxNotes.Enabled = True

            ' Load med-specific dropdown lists if not loaded
            If cbxMethod.List Is Nothing Then LoadSIGMethodList()
            If cbxMeasure.List Is Nothing Then LoadSIGMeasureList()
            If cbxLocation.List Is Nothing Then LoadSIGLocationList()
            If cbxSIGFrequency.List Is Nothing Then LoadFrequencyList(cbxSIGFrequency)

            ' Reset med-specific SIG Build panel only
            ResetSIGBuildPanel(myList)

            ' Show appropriate field panel panel
            If bSIGListIsUsable Then
                ' Show SIG List panel if we have SIGs
                lbxSIGSelect.Enabled = True
                rdoSelectSIG.Checked = True
                rdoBuildSIG.Checked = False
                ShowSIGSelectPane()
            Else
                ' Otherwise show Build SIG panel
                lbxSIGSelect.DisplayHelperText("No common SIGs found.")
                ' With no SIGs the select list is disabled and the build pane becomes the only
                ' entry path.
                lbxSIGSelect.Enabled = False
                rdoSelectSIG.Checked = False
                rdoBuildSIG.Checked = True
                ShowSIGBuildPane()
            End If

            ' Load number pad highlight image
            If imgNumPad Is Nothing Then imgNumPad = ImageLoader.GetBitmap("ImageNumPadHighlight.gif")

            ' Enable or disable drug field controls depending on lock status
            txtSIG.Enabled = ((myOrder.ClinicalOrder_LockDetails <> 1) And (myOrder.ClinicalOrder_LockDetails <> 2))

            ' Show or hide field selection radio button panel depending on lock status
            bEnableFields = (Not (myOrder.ClinicalOrder_LockDetails = 1))
            ' The lock levels differ here. Levels 1 and 2 both make the SIG text read-only, but
            ' only level 1 also hides the select/build panels, radio buttons and Rx Notes button,
            ' so level 2 can still pick or build a SIG.
            pnlSelectSIG.Visible = bEnableFields
            pnlBuildSIG.Visible = bEnableFields
            rdoSelectSIG.Visible = bEnableFields
            rdoBuildSIG.Visible = bEnableFields
            btnRxNotes.Visible = bEnableFields

        Else
            ' Set detail tab text
            tabSIGDetail.Text = sDetailTabName

            ' This is not a med order - no SIGs.
            ' Show other details textbox, hide med details and main page textbox
            pnlMedDetail.Visible = False
            pnlNonMedDetail.Visible = True

            ' Load detail if available
            txtOrderDetail.Text = myOrder.ClinicalOrder_Detail

            ' If detail text is empty, show helper text
            If txtOrderDetail.Text = "" And Not myOrder.IsRehab Then
                ' The helper text is used only for non-rehab orders; rehab orders keep an empty
                ' detail box.
                txtOrderDetail.Text = strNonMedOrderDetailHelpText
            End If

            ' Enable or disable controls depending on lock status
            txtOrderDetail.Enabled = (Not (myOrder.ClinicalOrder_LockDetails = 1))
            SetDropdownViaStringValue(cbxDiscipline, 0, myOrder.ClinicalOrderRehab_Discipline)
            SetDropdownViaStringValue(cbxService, 0, myOrder.ClinicalOrderRehab_Service)
            ' Level 1 locks both dropdowns. Level 3 locks them only once a discipline is already
            ' stored, so a level-3 order with no discipline can still choose one. The service box
            ' also follows the discipline value, not the service value.
            cbxDiscipline.Enabled = (Not (myOrder.ClinicalOrder_LockDetails = 1 Or _
                                                            (myOrder.ClinicalOrder_LockDetails = 3 And myOrder.ClinicalOrderRehab_Discipline <> "")))
            cbxService.Enabled = (Not (myOrder.ClinicalOrder_LockDetails = 1 Or _
                                                          (myOrder.ClinicalOrder_LockDetails = 3 And myOrder.ClinicalOrderRehab_Discipline <> "")))
            ' The reset happens before the stored duration and duration type are written back, so
            ' it cannot clear them.
            ResetDurationTypePanel()
            txtRehabDuration.Text = myOrder.ClinicalOrderRehab_Duration
            SetDropdownViaStringValue(cbxDurationType, 0, myOrder.ClinicalOrderRehab_DurationType)
            txtPrecaution.Text = myOrder.ClinicalOrderRehab_Precaution
            txtPrecaution.Enabled = (Not (myOrder.ClinicalOrder_LockDetails = 1))
            ' The duration fields apply only when the service value is "11", and their lock takes
            ' effect only for that service at level 1.
            pnlDuration.Visible = (myOrder.ClinicalOrderRehab_Service = "11")
            txtRehabDuration.Enabled = Not (myOrder.ClinicalOrderRehab_Service = "11" And myOrder.ClinicalOrder_LockDetails = 1)
            cbxDurationType.Enabled = Not (myOrder.ClinicalOrderRehab_Service = "11" And myOrder.ClinicalOrder_LockDetails = 1)

            lblDiscipline.Visible = myOrder.IsRehab
            cbxDiscipline.Visible = myOrder.IsRehab
            lblService.Visible = myOrder.IsRehab
            cbxService.Visible = myOrder.IsRehab
            lblDetails.Visible = myOrder.IsRehab
            txtPrecaution.Visible = myOrder.IsRehab
            lblPrecaution.Visible = myOrder.IsRehab

            If myOrder.IsRehab Then
                ' Rehab orders share the panel with the discipline, service and precaution
                ' controls, so the detail box shrinks to 156x40 at (76,68). Otherwise it fills
                ' 232x124 from the origin.
                txtOrderDetail.Size = New Size(156, 40)
                txtOrderDetail.Location = New Point(76, 68)
            Else
                txtOrderDetail.Size = New Size(232, 124)
                txtOrderDetail.Location = New Point(0, 0)
            End If

            lblDetails.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub InitializeSchedControls(ByVal myList As List)
        Dim i As Integer

        ' Clear, load and select any pre-existing schedules
        lbxSchedSelect.DisplayHelperText(sSchedSelectListDefaultText)
        ' The helper text is set first, so a missing or empty schedule list leaves it showing.
        If Not myList Is Nothing Then
            For i = 0 To myList.Count - 1
                AddNewScheduleToList(myList(i)(0), myList(i)(1), myList(i)(2), myList(i)(3), myList(i)(4), myList(i)(5), myList(i)(6), True)
            Next
            ' The list is scrolled only when rows were added, and nothing is left selected after
            ' loading.
            If myList.Count > 0 Then lbxSchedSelect.ScrollTo(0)
            lbxSchedSelect.UnselectAll()
        End If

        ' Set to select schedule
        rdoSelectSched.Checked = True
        rdoBuildSched.Checked = False
        ShowSchedSelectPane()

        ' Load all dropdown lists not already initialized
        If cbxSchedFrequency.List Is Nothing Then LoadFrequencyList(cbxSchedFrequency)

        ' Select first item in all list controls
        cbxSchedFrequency.SelectedRow = 0

        ' Set frequency field default text
        txtSchedDesc.Text = sSchedDescFieldDefaultText

        ' Select first item in all list controls
        cbxSchedFrequency.SelectedRow = 0

        ' Set schedule build box default text
        lbxSchedLibrary.DisplayHelperText(sSearchInstrBasic)

        ' Load Sched Add Dropdown depending on Add Prompt
        LoadSchedAddDropdown(myOrder.AddPrompt)

        ' Clear and reset schedule build panel
        ResetSchedBuildPanel()

    End Sub

    Private Sub InitializeProtocolMonitorControls(ByVal myList As List)
        Dim i As Integer

        ' Clear, load and select any pre-existing monitors
        lbxMonSelect.DisplayHelperText(sMonSelectListDefaultText)
        If Not myList Is Nothing Then
            For i = 0 To myList.Count - 1
                AddNewMonitorToList(myList(i)(0), myList(i)(1), myList(i)(2), myList(i)(3), True)
            Next
            If myList.Count > 0 Then lbxMonSelect.ScrollTo(0)
            lbxMonSelect.UnselectAll()
        End If

        ' Transfer existing protocol data
        txtProtocol.Text = myOrder.ClinicalOrder_Protocol

        ' Display protocols to start with
        rdoProtocol.Checked = True
        rdoMonitoring.Checked = False
        ShowProtocolPane()

        ' Load monitor library search text
        txtProtDesc.Text = sProtDescFieldDefaultText
        txtProtText.Text = sProtTextFieldDefaultText

        ' Add items to dropdown lists
        If cbxProtMonType.List Is Nothing Then LoadProtocolMonitorTypeList(cbxProtMonType)

        ' Set to default value
        cbxProtMonType.SelectedRow = 0
        cbxProtMonType.Text = sProtMonTypeFieldDefaultText

        ' Set default search instruction text
        lbxProtSelect.DisplayHelperText(sSearchInstrBasic)

        ' Set monitor types to default
        If cbxMonType.List Is Nothing Then LoadProtocolMonitorTypeList(cbxMonType)
        cbxMonType.SelectedRow = 0    '### 0 = Select... Valid_ID in list

        ' Disable Monitor Method fields
        ShowMonitorMethodField(False)

        ' Disable monitor add button
        btnMonAdd.Enabled = False

    End Sub

    Private Sub InitializeDxFindingsControls(ByVal myDxList As List, ByVal myDxHxList As List, ByVal myDxLibraryList As List)
        Dim i As Integer
        Dim bAdjustDxFlag As Boolean, iRowsAdjust As Integer

        ' Clear, load and select pre-existing diagnosis
        lbxDxSelect.DisplayHelperText(sDxSelectListDefaultText)
        If Not myDxList Is Nothing Then
            For i = 0 To myDxList.Count - 1
                AddNewDxToList(myDxList(i)(0), myDxList(i)(1), True)
            Next
            If myDxList.Count > 0 Then lbxDxSelect.ScrollTo(0)
            lbxDxSelect.UnselectAll()
        End If

        ' Show diagnosis history list
        lbxDxHx.DisplayHelperText(sDxHxListDefaultText)
        If Not myDxHxList Is Nothing Then
            ' The history list is replaced only when it has rows; otherwise the helper text set
            ' above stays.
            If myDxHxList.Count > 0 Then lbxDxHx.List = myDxHxList
        End If

        ' Load diagnosis library list
        lbxDxLibrary.DisplayHelperText(sDxHxListDefaultText)
        If Not myDxLibraryList Is Nothing Then
            If myDxLibraryList.Count > 0 Then
                ' If the flag data is missing, the library rows still show but no Load More paging
                ' is set up.
                lbxDxLibrary.List = myDxLibraryList

                ' Load criteria hash for subsequent queries.  First, check that query criteria are 
                ' available to load.
                If listDxLibraryFlagData Is Nothing Then
                    ' Don't continue - having the table query criteria loaded in the page is necessary for 
                    ' the Load More feature.
                    MsgBox("Could not retrieve Diagnosis Library flag data.", MsgBoxStyle.Critical, "Error")
                Else
                    ' Set first page number
                    iDxLibraryFilterPageNumber = 0

                    ' Set criteria for id to the id of the order type (specified already in order from db)
                    hashDxLibraryFilterCriteria.Clear()
                    ' The Load More criteria are keyed on DiagnosisLibrary_ID from column 0 of the
                    ' first flag row. The page number is reset to 0 just before this so that later
                    ' page requests start from the first page.
                    hashDxLibraryFilterCriteria.Add("DiagnosisLibrary_ID", listDxLibraryFlagData(0)(0))

                    ' Check if we need to alter the number of rows before calling
                    bAdjustDxFlag = ConvBool(listDxLibraryFlagData(0)(3), False)   ' Get adjust flag

                    ' The extra row count is the loaded count minus 25, or half the loaded count
                    ' when that is under 25. For example, 60 rows gives 35, 40 rows gives 20, and
                    ' 25 rows gives CInt(12.5) = 12 because of banker's rounding.
                    If bAdjustDxFlag Then
                        ' Calculate how many additional rows are available
                        iRowsAdjust = myDxLibraryList.Count - 25

                        ' If this number is very low, just reset it to half the current loaded rows.
                        If iRowsAdjust < 25 Then iRowsAdjust = CInt(myDxLibraryList.Count / 2)

                        ' Set new rows available
                        lbxDxLibrary.SetAdditionalRowsAvailable(iRowsAdjust, AddressOf PerformDxLibraryQueryRequestNewPage)

                        ' Add a line below the last line with search text in it.
                        myDxLibraryList.Add(New RowMessage("Searching Message", lbxDxLibrary.Width - 20, sSearching))
                    End If
                End If
            End If
        End If

        ' Show diagnoses
        rdoDx.Checked = True
        rdoFindings.Checked = False
        ShowDxPane()

        ' Show History, hide Library and Search
        rdoDxHx.Checked = True
        rdoDxLibrary.Checked = False
        rdoDxSearch.Checked = False
        ShowDxHxPane()

        ' Load diagnosis search text
        txtDxCode.Text = sDxCodeFieldDefaultText
        txtDxDesc.Text = sDxDescFieldDefaultText
        lbxDxSearch.DisplayHelperText(sSearchInstrBasic)

        ' Set findings to default situation (nothing entered)
        txtFindings.Text = ""

    End Sub

    Private Sub DetermineTabColors(Optional ByVal bPageLoadOverride As Boolean = False)
    End Sub
#End Region

#Region "Form Closing"
    Public Function NeedsCloseConfirm() As Boolean Implements IFormNeedsCloseConfirm.NeedsCloseConfirm
        Dim bUnsavedChanges As Boolean = True

        Return bUnsavedChanges
    End Function

    Public Sub ResetPageTabs()
        ' Used by app bar cancel button (and general initialization) to remove any
        ' hidden tabs, and re-show the default tabs

        ' Re-add tabs we'll need to use
        tabMain.Controls.Clear()

        ' All orders have SIG and Dx/Fin tabs, and non-rehab also have Sched and Protocol tabs
        tabMain.Controls.Add(tabSIGDetail)
        ' On load this runs before InitializeSIGDetailControls, which then switches the text to
        ' sSIGTabName for medication orders. When called on its own, it leaves the generic detail
        ' name.
        tabSIGDetail.Text = sDetailTabName

        ' Clearing and re-adding fixes the tab order as detail, schedule, protocol, diagnosis.
        ' Orders with RehabActivated get only the detail and diagnosis tabs.
        If Not myOrder.RehabActivated Then
            tabMain.Controls.Add(tabSched)
            tabSched.Text = sSchedTabName

            tabMain.Controls.Add(tabProtMon)
            tabProtMon.Text = sProtMonTabName
        End If

        tabMain.Controls.Add(tabDxFindings)
        tabDxFindings.Text = sDxFindTabName

        tabMain.SelectedIndex = 0
    End Sub

    Private Sub ConstructSIG()
        ' This constructs the med order.
        Dim lSelectedMeasure As Integer
        Dim lSelectedLocation As Integer, lSelectedFrequency As Integer
        Dim sMethod As String = ""
        Dim sNumMeasure As String = ""
        Dim sMeasure As String = ""
        Dim sRoute As String = ""
        Dim sLocation As String = ""
        Dim sSIG As String = ""

        ' Retrieve selected method
        If cbxMethod.SelectedRow > 0 Then
            ' Row 0 of each dropdown counts as no selection here and below.
            sMethod = cbxMethod.List(cbxMethod.SelectedRow)(0)
        End If

        ' Read Number/Measure
        If txtQuantity.Text <> sQuantityFieldDefaultText Then
            ' The quantity field's default text is treated as no quantity.
            sNumMeasure = txtQuantity.Text
        End If
        lSelectedMeasure = cbxMeasure.SelectedRow
        If lSelectedMeasure > 0 Then
            ' The singular measure text in column 1 is used only when the quantity is exactly "1".
            ' Any other text, including "1.0" or an empty quantity, takes the plural text in
            ' column 2.
            If sNumMeasure = "1" Then
                sMeasure = cbxMeasure.List(lSelectedMeasure)(1)
            Else
                sMeasure = cbxMeasure.List(lSelectedMeasure)(2)
            End If
        End If

        ' Retrieve selected route
        If Not listRouteData Is Nothing Then
            If listRouteData.Count > 0 Then
                ' The route always comes from the first row of the route data returned with the
                ' order, not from a user selection.
                sRoute = listRouteData(0)(1)
            End If
        End If

        ' Retrieve selected location
        lSelectedLocation = cbxLocation.SelectedRow
        If lSelectedLocation > 0 Then
            sLocation = cbxLocation.List(lSelectedLocation)(1)
        End If

        ' Select frequency
        lSelectedFrequency = cbxSIGFrequency.SelectedRow
        ' Frequency text goes last with no trailing space. With method "Take", quantity "2",
        ' measure "tablets", route "oral" and frequency "daily", the result is "Take 2 tablets  by
        ' oral route daily", since the route part brings its own leading space.
        If lSelectedFrequency > 0 Then
            sSIG = cbxSIGFrequency.List(lSelectedFrequency)(1)
        End If

        ' Build SIG text from non-blank field values
        txtSIG.Text = CStr(IIf(sMethod <> "", sMethod & " ", "")).ToString() & _
                                  CStr(IIf(sNumMeasure <> "", sNumMeasure & " ", "")).ToString() & _
                                  CStr(IIf(sMeasure <> "", sMeasure & " ", "")).ToString() & _
                                  CStr(IIf(sRoute <> "", " by " & sRoute & " route ", "")).ToString() & _
                                  CStr(IIf(sLocation <> "", sLocation & " ", "")).ToString() & _
                                  sSIG

        ' Save SIG field (set selection after init routine done)
        txtSIG.SelectionStart = CInt(IIf(txtSIG.Text.Length <> 0, txtSIG.Text.Length - 1, 0))
    End Sub

#End Region

End Class
