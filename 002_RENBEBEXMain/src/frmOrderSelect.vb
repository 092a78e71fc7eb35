' Lets a user pick an order for the current resident from three tabs: a free-text product search,
' a navigable order library and the resident's order history. It then saves or continues that
' order on the server and opens the order detail form. The shared DisplayForm and RedisplayForm
' entry points build a FormOpener, which copies the order, calling form and custom-logic text onto
' the form instance when it is displayed. PreDisplay then either resets every tab and loads
' physicians, order types and page defaults, or, when page load is suppressed, only runs the
' requested custom logic. Every server call runs asynchronously: a Perform or Populate method
' fills a Transaction and runs it, and a matching Response method checks errors, fills the
' controls and calls FinishedTrans. Page numbers, criteria hashtables and the library navigation
' stack are form fields shared between each request and its response.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Toolbar

Partial Public Class frmOrderSelect
    Implements IMenuStandard, IFormPreDisplay, IToolbarHome, IFormReusable, IToolbarChangeResident, IMenuCustom

    ' The icon legend explains the DUR and formulary icons of the lists.
    Public Sub CreateMenu(ByVal runner As FormRunner, ByVal menuMain As MainMenu, ByVal menuOptions As MenuItem) Implements IMenuCustom.CreateMenu
        ' The item does nothing while the form is locked; otherwise the form is locked before the
        ' legend form is displayed with the HideAndShow handler, the same lock-then-navigate order
        ' this form uses before every other form it opens.
        menuMain.MenuItems.Add(New MenuItem("Icon Legend", Sub() If Not IsLocked Then FormLock() : FormRunner.DisplayForm(GetType(frmRxIcons), FormRunner.LastHandler.HideAndShow)))
    End Sub

#Region "FormOpening Methods"
    ''' <summary>
    ''' Carries the open arguments from the shared DisplayForm overloads to the form instance, which
    ''' is only reachable inside the OnFormDisplay callback registered with the FormRunner;
    ''' constructing one registers the callback and triggers the display, so creating the object is
    ''' the whole call.
    ''' </summary>
    Private Class FormOpener
        Private myOrder As Order
        Private bSuppressPageLoad As Boolean
        Private frmCallingForm As FormExt
        Private sPerformCustomLogic As String

        Public Sub New(ByVal myOrder As Order, _
                       ByVal bSuppressPageLoad As Boolean, _
                       ByVal frmCallingForm As FormExt, _
                       Optional ByVal sPerformCustomLogic As String = Nothing)
            Me.myOrder = myOrder
            Me.bSuppressPageLoad = bSuppressPageLoad
            Me.frmCallingForm = frmCallingForm
            Me.sPerformCustomLogic = sPerformCustomLogic
            ' The callback is registered before DisplayForm is called, so the runner already holds
            ' it when the form is shown and the arguments can be copied onto the form.
            Dim myFormRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmOrderSelect))
            myFormRunner.SetOnFormDisplay(AddressOf OnFormDisplay)
            myFormRunner.DisplayForm()
        End Sub

        ''' <summary>
        ''' The form comes from the runner rather than from this class, so the values stored in this
        ''' opener are pushed onto whatever instance the runner shows.
        ''' </summary>
        Private Sub OnFormDisplay(ByVal myFormRunner As FormRunner)
            Dim form As frmOrderSelect = myFormRunner.GetForm()

            ' On a redisplay (page load suppressed) the form keeps its existing order and calling
            ' form, so an order being worked on is not replaced. On a normal open a Nothing order
            ' becomes a new Order, so later code can set its fields without a null check.
            If Not bSuppressPageLoad Then
                If myOrder Is Nothing Then
                    form.myOrder = New Order()
                Else
                    form.myOrder = myOrder
                End If
                form.frmCallingForm = frmCallingForm
            End If

            ' These two are written on every open, so a custom-logic value from an earlier open is
            ' replaced, with Nothing when the caller passes none.
            form.bSuppressPageLoad = bSuppressPageLoad
            form.sPerformCustomLogic = sPerformCustomLogic
        End Sub
    End Class

    ''' <summary>
    ''' Opens with a new empty order and no calling form; Cancel will then return to the resident
    ''' search form.
    ''' </summary>
    Public Shared Sub DisplayForm()
        Dim formOpener As New FormOpener(Nothing, False, Nothing)
    End Sub

    ''' <summary>
    ''' A Nothing order is replaced by a new Order in OnFormDisplay; passing "CompleteOrderRequest"
    ''' as the custom logic makes the page load jump straight to a library search for that order.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal myOrder As Order, _
                                  ByVal frmCallingForm As FormExt, _
                                  Optional ByVal sPerformCustomLogic As String = Nothing)
        Dim formOpener As New FormOpener(myOrder, False, frmCallingForm, sPerformCustomLogic)
    End Sub

    ''' <summary>
    ''' Starts a new order but records the calling form, so Cancel returns there instead of to the
    ''' resident search.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal frmCallingForm As FormExt)
        Dim formOpener As New FormOpener(Nothing, False, frmCallingForm)
    End Sub

    ''' <summary>
    ''' Reuses the form as it stands: page load is suppressed, so PreDisplay skips the reset and
    ''' only acts on the custom logic, where "RefreshHxTab" reruns the history search.
    ''' </summary>
    Public Shared Sub RedisplayForm(Optional ByVal sPerformCustomLogic As String = Nothing)
        Dim formOpener As New FormOpener(Nothing, True, Nothing, sPerformCustomLogic)
    End Sub
#End Region

    ''' <summary>
    ''' Each response enum gives the index of an output parameter of a transaction, and NumFields is
    ''' passed as the output count when the Transaction is built.
    ''' </summary>
    Private Enum InitializePageResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        PhysicianData = 3
        OrderTypeData = 4
        PageData = 5
        NumFields = 6
    End Enum

    ''' <summary>
    ''' Field positions shared by the first seven columns of the search, library and history row
    ''' layouts, so code that only needs medication data can read a row from any tab with these
    ''' indexes.
    ''' </summary>
    Private Enum OrderSharedSearchFields
        MedID = 0
        Description = 1
        GenericName = 2
        FormData = 3
        DURIcon = 4
        ClassID = 5
        OrderSelectType = 6
        NumFields = 7
    End Enum

    ''' <summary>
    ''' Field positions in the physician rows; PhysicianDesc at index 1 is the column both combo
    ''' boxes display.
    ''' </summary>
    Private Enum PhysicianDataResponseFields
        PhysicianID = 0
        PhysicianDesc = 1
        NumFields = 2
    End Enum

    ''' <summary>
    ''' Field positions in the order type rows; OrderTypeID is read as an integer to decide which
    ''' search options apply and what order type a new order gets.
    ''' </summary>
    Private Enum OrderTypeDataResponseFields
        OrderTypeID = 0
        OrderTypeDesc = 1
        DxRequired = 2
        NumFields = 3
    End Enum

    ''' <summary>
    ''' Fields of the single page-defaults row: the tab to open on, the search option that sets the
    ''' search-tab source flags, and the default history filter.
    ''' </summary>
    Private Enum PageDataResponseFields
        DefaultSearchMethod = 0
        DefaultSearchOption = 1
        DefaultHxSearchOption = 2
        NumFields = 3
    End Enum

    ''' <summary>
    ''' These values are compared directly with tabMain.SelectedIndex, so they must follow the tab
    ''' page order.
    ''' </summary>
    Private Enum PageTabs
        SearchTab = 0
        LibraryTab = 1
        HistoryTab = 2
        NumFields = 3
    End Enum


    ''' <summary>
    ''' Field positions in basic search rows; OrderSelectType decides whether SourceID is sent as
    ''' the item ID or as the details when the order is created.
    ''' </summary>
    Public Enum OrderBasicSearchFields
        MedID = 0
        Description = 1
        GenericName = 2
        FormData = 3
        DURIcon = 4
        ClassID = 5
        OrderSelectType = 6
        SourceID = 7
        Details = 8
        OrderLibraryType = 9
        ClinicalOrder_Status = 10
        StatusText = 11
        PlacedOn = 12
        Source = 13
        OrderTypeID = 14
        OrderTypeDesc = 15
        NumFields = 16
    End Enum

    Public Enum OrderBasicSearchResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        MorePages = 3
        Data = 4
        NumFields = 5
    End Enum

    ''' <summary>
    ''' Field positions in library rows; a LibraryType of 1 or 9 marks a folder navigation row that
    ''' opens or leaves a library level and cannot be ordered.
    ''' </summary>
    Public Enum OrderLibrarySearchFields
        MedID = 0
        Description = 1
        GenericName = 2
        FormData = 3
        DURIcon = 4
        ClassID = 5
        OrderSelectType = 6
        ItemID = 7
        Details = 8
        LibraryType = 9
        RowNum = 10
        Completable = 11
        OrderTypeID = 12
        OrderTypeDesc = 13
        NumFields = 14
    End Enum

    Public Enum OrderLibrarySearchResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionState = 2
        MorePages = 3
        Data = 4
        NumFields = 5
    End Enum

    ''' <summary>
    ''' Field positions in history rows; Base and Status decide whether Discontinue and Hold are
    ''' enabled, and OrderID is sent as the details when an order is created from history.
    ''' </summary>
    Public Enum OrderHistorySearchFields
        MedID = 0
        Description = 1
        GenericName = 2
        FormData = 3
        DURIcon = 4
        ClassID = 5
        OrderSelectType = 6
        OrderID = 7
        Details = 8
        Base = 9
        Status = 10
        StatusText = 11
        PlacedOn = 12
        Source = 13
        OrderTypeID = 14
        OrderTypeDesc = 15
        NumFields = 16
    End Enum

    Public Enum OrderHistorySearchResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionState = 2
        MorePages = 3
        Data = 4
        NumFields = 5
    End Enum


    ''' <summary>
    ''' The save returns the clinical order ID, and an ID of 0 is treated as a failure.
    ''' </summary>
    Public Enum OrderSaveResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionState = 2
        ClinicalOrder_ID = 3
        NumFields = 4
    End Enum


    ''' <summary>
    ''' myOrder is the order being built and is handed to each form opened from here. bPageLoaded
    ''' stays False during initialization so the history radio handlers do not start searches while
    ''' their buttons are being set.
    ''' </summary>
    Dim myOrder As Order
    Dim bSuppressPageLoad As Boolean
    Dim bPageLoaded As Boolean
    Dim sPerformCustomLogic As String

    ''' <summary>
    ''' Helper texts shown inside a list box when it holds no result rows.
    ''' </summary>
    Dim strSearchInstrBasic As String = "Enter search criteria and click the 'Search' button."
    Dim strSearchInstrNoButton As String = "Select an Order Type to view results."
    Dim strSearching As String = "Search in progress..."
    Dim strNoResults As String = "No results found."
    Dim strNoResultsLibrary As String = "There are no orders of this order type in your library." & vbCrLf & _
                                "You can find orders using the 'Search' or 'History' tab."

    ''' <summary>
    ''' Each tab keeps its own page number and criteria hashtable. The New...Query methods reset the
    ''' page to 0 and save the criteria, and the RequestNewPage callbacks increase the page and
    ''' resend the saved criteria, so later pages keep the original filters even if the controls
    ''' have changed since.
    ''' </summary>
    Dim iDrugSearchPageNumber As Integer = 0
    Dim hashDrugSearchCriteria As New Hashtable

    Dim iLibraryPageNumber As Integer = 0
    Dim hashLibrarySearchCriteria As New Hashtable
    ''' <summary>
    ''' lSelectedLibrary_ID is the library level being listed; Library_IDs holds the parent levels
    ''' pushed on each step down, so an up-one-level row can return to them.
    ''' </summary>
    Dim lSelectedLibrary_ID As Long
    Dim Library_IDs As New Stack


    ''' <summary>
    ''' Source flags sent with every basic search; page defaults set them, and an order type change
    ''' switches the FDB flag.
    ''' </summary>
    Dim bIncludeLibraryInSearchTab As Boolean
    Dim bIncludeResidentHxInSearchTab As Boolean
    Dim bIncludeFDBInSearchTab As Boolean

    Dim iHxPageNumber As Integer = 0
    Dim hashHxSearchCriteria As New Hashtable

    ''' <summary>
    ''' The form Cancel returns to; Nothing means the resident search form.
    ''' </summary>
    Dim frmCallingForm As FormExt

    ''' <summary>
    ''' Builds the column layouts of both combo boxes and the three result lists; both combo boxes
    ''' display field 1 of their rows.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim columns As Table.Columns

        columns = New Table.Columns
        columns.Add(New Table.ColumnTextSimple("Physician", 1, Me.cbxPhysician.Width - 22))
        Me.cbxPhysician.Columns = columns
        Me.cbxPhysician.TextColumnPointer = 1

        columns = New Table.Columns
        columns.Add(New Table.ColumnTextSimple("OrderType", 1, Me.cbxOrderType.Width - 22))
        Me.cbxOrderType.Columns = columns
        Me.cbxOrderType.TextColumnPointer = 1

        ' Search list columns: DUR icon, formulary icon and description, with the description
        ' taking the list width less 60.
        lbxBasicSearch.Columns = New Table.Columns()
        lbxBasicSearch.Columns.Add(New DURColumn(Me))
        lbxBasicSearch.Columns.Add(New FormularyColumn())
        lbxBasicSearch.Columns.Add(New Table.ColumnTextSimple("Description", 1))
        lbxBasicSearch.Columns(2).ColumnWidth = Me.lbxBasicSearch.Width - 60

        ' The library list adds a description column that shows an up-one-level label and a
        ' completable check column, and the description column is 79 narrower than the list.
        lbxLibrarySearch.Columns = New Table.Columns()
        lbxLibrarySearch.Columns.Add(New DURColumn(Me))
        lbxLibrarySearch.Columns.Add(New FormularyColumn())
        lbxLibrarySearch.Columns.Add(New LibraryDescColumn())
        lbxLibrarySearch.Columns(2).ColumnWidth = Me.lbxLibrarySearch.Width - 79
        lbxLibrarySearch.Columns.Add(New CompletableColumn())
        ' Clicks on the library description column drive folder navigation through
        ' OnLibraryDescColumnClick.
        AddHandler lbxLibrarySearch.Columns(2).ColumnMouseEvent, AddressOf OnLibraryDescColumnClick

        ' History rows show a 52-wide status column from field 11 (StatusText) before the
        ' description, which takes the list width less 116.
        lbxHxSearch.Columns = New Table.Columns()
        lbxHxSearch.Columns.Add(New DURColumn(Me))
        lbxHxSearch.Columns.Add(New FormularyColumn())
        lbxHxSearch.Columns.Add(New Table.ColumnTextSimple("Status", 11, 52))
        lbxHxSearch.Columns.Add(New Table.ColumnTextSimple("Description", 1))
        lbxHxSearch.Columns(3).ColumnWidth = Me.lbxHxSearch.Width - 116
    End Sub

    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

    ''' <summary>
    ''' On a full open every tab is cleared and the shared dropdowns are reloaded from the server,
    ''' so values changed in another form are picked up.
    ''' </summary>
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        If Not Me.bSuppressPageLoad Then
            'Pick up any values that might have changed (while in another form)
            'NOTE: Add any dropdown population calls here
            bPageLoaded = False

            Me.ClearDrugSearchControls()
            Me.ClearLibrarySearchControls()
            Me.ClearHistorySearchControls()
            Me.PopulateSharedControls()
        Else
            ' Only "RefreshHxTab" is handled here; any other value, such as
            ' "CompleteOrderRequest", is read by PopulateSharedControlsResponse during a full
            ' load.
            Select Case sPerformCustomLogic
                Case "RefreshHxTab"
                    Me.NewHxSearchQuery()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Builds the message from the transaction: error code "2" shows the server text alone;
    ''' otherwise the message gets ": " and the server text, or "unknown error" when that text is
    ''' empty. For example "Search failed" with server text "timeout" shows "Search failed:
    ''' timeout", and an empty message shows only the server text.
    ''' </summary>
    Private Sub DisplayCustomErrorMsgBox(ByVal strMessage As String, _
                                         ByVal trans As Transaction, _
                                         Optional ByVal strMessageHeader As String = "Error")
        Dim strError As String = "unknown error"

        If trans.getErrorText() <> "" Then
            strError = trans.getErrorText()
        End If

        If trans.getErrorCode = "2" Then
            strMessage = trans.getErrorText()
        Else
            If strMessage <> "" Then
                strMessage = strMessage & ": "
            End If

            strMessage = strMessage & strError
        End If

        MsgBox(strMessage, MsgBoxStyle.Exclamation, strMessageHeader)
    End Sub

    ''' <summary>
    ''' Returns the highlighted row of the list on the current tab, or Nothing when the tab is not
    ''' one of the three or its list has not been loaded.
    ''' </summary>
    Private Function GetSelectedListboxRow() As Row
        Dim lbx As ListBoxExt

        Select Case tabMain.SelectedIndex
            Case PageTabs.SearchTab
                lbx = lbxBasicSearch
            Case PageTabs.LibraryTab
                lbx = lbxLibrarySearch
            Case PageTabs.HistoryTab
                lbx = lbxHxSearch
            Case Else
                Return Nothing
        End Select

        If lbx.List IsNot Nothing Then
            Return lbx.List(lbx.SelectedRow)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Next needs a row that can be ordered, so library folder rows are excluded. Drug info and
    ''' alternatives need a MedID above 0. DUR needs a DUR icon below 9, where a missing value
    ''' counts as 9.
    ''' </summary>
    Private Sub DeterminePageButtonsBasedOnRow(ByVal rowSelected As Row)
        Me.btnNext.Enabled = (rowSelected IsNot Nothing) And RowIsValidOrder(rowSelected)

        If rowSelected IsNot Nothing Then
            Me.btnDrugInfo.Enabled = RowIsMedicationOrder(rowSelected)
            Me.btnAlt.Enabled = RowIsMedicationOrder(rowSelected)
            Me.btnDUR.Enabled = Helper.ConvInt(rowSelected.Item(OrderSharedSearchFields.DURIcon), 9) < 9
            Me.btnDetails.Enabled = True

            ' Discontinue and Hold apply only to history rows whose Status is "2" or "7", and they
            ' compare Base differently. Base "1" with Status "7" enables both; Base "4" enables
            ' Discontinue (the text is not "3") but not Hold (4 is not below 3); Base "3" enables
            ' neither.
            If tabMain.SelectedIndex = PageTabs.HistoryTab Then
                Me.btnDiscontinue.Enabled = (rowSelected.Item(OrderHistorySearchFields.Base) <> "3") And _
                                            ((rowSelected.Item(OrderHistorySearchFields.Status) = "2") Or _
                                            (rowSelected.Item(OrderHistorySearchFields.Status) = "7"))
                Me.btnHold.Enabled = CInt(rowSelected.Item(OrderHistorySearchFields.Base)) < 3 And _
                                     ((rowSelected.Item(OrderHistorySearchFields.Status) = "2") Or _
                                     (rowSelected.Item(OrderHistorySearchFields.Status) = "7"))
            Else
                Me.btnDiscontinue.Enabled = False
                Me.btnHold.Enabled = False
            End If
        Else
            Me.btnDrugInfo.Enabled = False
            Me.btnAlt.Enabled = False
            Me.btnDUR.Enabled = False
            Me.btnDetails.Enabled = False
            Me.btnDiscontinue.Enabled = False
            Me.btnHold.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Starts page initialization with the resident ID and registers empty output lists for
    ''' physicians, order types and page defaults at positions 3 to 5, matching
    ''' InitializePageResponseParams.
    ''' </summary>
    Private Sub PopulateSharedControls()
        PrepareForTrans()
        Dim trans As Transaction = New Transaction("OrderSelectInitializePage", 1, InitializePageResponseParams.NumFields)
        trans.setParameter(2, clsResident.Current.Resident_ID)
        trans.setParamIn(3, New ParamList(PhysicianDataResponseFields.NumFields))
        trans.setParamIn(4, New ParamList(OrderTypeDataResponseFields.NumFields))
        trans.setParamIn(5, New ParamList(PageDataResponseFields.NumFields))
        trans.run(Me, New TransactionEvent(AddressOf PopulateSharedControlsResponse))
    End Sub

    Private Sub PopulateSharedControlsResponse(ByVal trans As Transaction)
        ' An error or session status "3" disables both dropdowns and returns before bPageLoaded is
        ' set, so the page stays unloaded and the history radios will not search.
        If trans.getErrorCode <> "0" Or trans.getSessionInvalid = "3" Then
            FinishedTrans()
            Me.cbxPhysician.Enabled = False
            Me.cbxOrderType.Enabled = False
            If trans.getErrorCode <> "0" Then
                DisplayCustomErrorMsgBox("Page initialization failed", trans)
            Else
                MainHelper.PermissionDenied(trans.getErrorText)
            End If
            Return
        End If

        Dim listPhysician As List
        Dim listOrderType As List
        Dim listPageData As List
        listPhysician = trans.getParameter(InitializePageResponseParams.PhysicianData)
        listOrderType = trans.getParameter(InitializePageResponseParams.OrderTypeData)
        listPageData = trans.getParameter(InitializePageResponseParams.PageData)

        Me.cbxPhysician.List = listPhysician
        ' Row 0 is selected first and stays selected unless a matching physician row is found
        ' below.
        If RowsExistInList(listPhysician) Then
            Me.cbxPhysician.Enabled = True
            Me.cbxPhysician.SelectedRow = 0
            Me.cbxPhysician.TextColumnPointer = 1

            Dim lPhysicianID As Long
            Dim bAutoSelect As Boolean = False

            ' For user type 10 the signed-in user's own ID is searched for and, when found, the
            ' dropdown is locked on it. Otherwise the resident's attending (0 when it is not
            ' numeric) is preselected but can still be changed.
            If CInt(Session.Users_Type) = 10 Then
                lPhysicianID = Convert.ToInt64(Session.User_ID)
                bAutoSelect = True
            Else
                lPhysicianID = Helper.ConvLong(clsResident.Current.Attending_ID, 0)
            End If

            ' When no row matches, or the ID is 0, the selection stays on row 0 and myOrder's
            ' physician is not set here.
            If lPhysicianID > 0 Then
                Dim i As Integer = 0

                While i < listPhysician.Count
                    Dim row As Row = listPhysician.Item(i)
                    If Convert.ToInt64(row.Item(PhysicianDataResponseFields.PhysicianID)) = lPhysicianID Then
                        cbxPhysician.SelectedRow = i
                        Me.myOrder.Users_Physician = lPhysicianID
                        Me.myOrder.PhysicianName = row.Item(PhysicianDataResponseFields.PhysicianDesc)
                        If bAutoSelect = True Then
                            Me.cbxPhysician.Enabled = False
                        Else
                            Me.cbxPhysician.Enabled = True
                        End If
                        Exit While
                    End If
                    i = i + 1
                End While
            End If
        Else
            MsgBox("No physicians have been defined.", MsgBoxStyle.Critical, "Error")
            Me.cbxPhysician.Enabled = False
        End If

        ' The list is assigned before the check, so an empty or Nothing list also replaces any
        ' previous rows.
        Me.cbxOrderType.List = listOrderType
        If RowsExistInList(listOrderType) Then
            Me.cbxOrderType.List = listOrderType
            Me.cbxOrderType.Enabled = True
            Me.cbxOrderType.SelectedRow = 0
            Me.cbxOrderType.TextColumnPointer = 1
        Else
            MsgBox("No Order Types have been defined.", MsgBoxStyle.Critical, "Error")
            Me.cbxOrderType.Enabled = False
        End If

        ' The search tab is the default and is only overridden when the page-defaults row is
        ' returned.
        Me.tabMain.SelectedIndex = PageTabs.SearchTab

        Me.bIncludeLibraryInSearchTab = True
        Me.bIncludeResidentHxInSearchTab = True
        Me.bIncludeFDBInSearchTab = False

        ' The page-defaults row sets the start tab and the search sources. Search option 0
        ' includes library, resident history and FDB; option 3 includes library only (3 is below
        ' 4, and 3 is in both exclusion lists); option 5 includes resident history only.
        If Not listPageData Is Nothing Then
            If listPageData.Count > 0 Then
                Me.tabMain.SelectedIndex = Helper.ConvInt(listPageData.Item(0).Item(0), 0)

                Dim iDefaultHxOption As Integer
                Dim iSearchOption As Integer = Helper.ConvInt(listPageData.Item(0).Item(1), 0)

                Me.bIncludeLibraryInSearchTab = iSearchOption < 4
                Me.bIncludeResidentHxInSearchTab = Not (iSearchOption = 2 Or iSearchOption = 3 Or iSearchOption = 6)
                Me.bIncludeFDBInSearchTab = Not (iSearchOption = 1 Or iSearchOption = 3 Or iSearchOption = 5)

                ' The radios are set while bPageLoaded is still False, so their CheckedChanged
                ' handlers do not search. A missing history option defaults to 2 and selects Both.
                Me.rdoHxStanding.Checked = False
                Me.rdoHxDiscontinued.Checked = False
                Me.rdoHxBoth.Checked = False

                iDefaultHxOption = Helper.ConvInt(listPageData.Item(0).Item(2), 2)

                If iDefaultHxOption = 0 Then
                    Me.rdoHxStanding.Checked = True
                ElseIf iDefaultHxOption = 1 Then
                    Me.rdoHxDiscontinued.Checked = True
                Else
                    Me.rdoHxBoth.Checked = True
                End If
            End If
        End If

        ' New stays disabled until an order type row with index above 1 is activated.
        Me.btnNew.Enabled = False

        ' The complete-order-request path needs an existing order ID. It switches to the Library
        ' tab, selects the order type whose ID is "1", resets navigation to the order's library
        ' and starts a library search.
        If sPerformCustomLogic = "CompleteOrderRequest" Then
            If myOrder.ClinicalOrder_ID <= 0 Then
                ' On this early exit bPageLoaded remains False, so the history radios will not
                ' trigger searches.
                FinishedTrans()

                MsgBox("Error, need an Order ID to complete this order request.")
                Exit Sub
            End If

            Me.tabMain.SelectedIndex = PageTabs.LibraryTab
            DeterminePageButtonsBasedOnRow(GetSelectedListboxRow())

            Me.btnDetails.Visible = True
            Me.btnDrugInfo.Visible = True
            Me.btnDiscontinue.Visible = False
            Me.btnHold.Visible = False
            Me.lblOrderType.ForeColor = Color.Red

            Me.SetDropdownViaStringValue(cbxOrderType, OrderTypeDataResponseFields.OrderTypeID, "1")
            ResetLibraryNavigateStack()
            NewLibrarySearchQuery()
        End If

        ' From here on, changing a history radio starts a new history search.
        bPageLoaded = True

        FinishedTrans()
    End Sub

    ''' <summary>
    ''' Copies the row's medication fields into myOrder before it is handed to the DUR, alternatives
    ''' or drug info forms; missing values become 0 or an empty string, and a missing DUR icon
    ''' becomes 9.
    ''' </summary>
    Public Sub UpdateMedicationFields(ByVal myRow As Row)
        Me.myOrder.ClinicalOrderRx_MedID = Helper.ConvInt(myRow.Item(OrderSharedSearchFields.MedID), 0)
        Me.myOrder.DrugDesc = Helper.ConvString(myRow.Item(OrderSharedSearchFields.Description), "")
        Me.myOrder.DURIcon = Helper.ConvInt(myRow.Item(OrderSharedSearchFields.DURIcon), 9)
        Me.myOrder.FormData = Helper.ConvString(myRow.Item(OrderSharedSearchFields.FormData), "")
        Me.myOrder.ClassID = Helper.ConvInt(myRow.Item(OrderSharedSearchFields.ClassID), 0)
        Me.myOrder.ClinicalOrder_OrderSelectType = Helper.ConvInt(myRow.Item(OrderSharedSearchFields.OrderSelectType), 0)
    End Sub

    ''' <summary>
    ''' The drug info button is hidden while the advanced panel is shown and shown again when the
    ''' panel is hidden.
    ''' </summary>
    Private Sub ShowAdvancedPanel(ByVal bShow As Boolean)
        Me.pnlDrugAdvanced.Visible = bShow
        Me.btnDrugInfo.Visible = Not bShow
        If bShow Then
            Me.pnlDrugAdvanced.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Reads the given column of the selected order type row as an integer, 0 when it is not
    ''' numeric.
    ''' </summary>
    Private Function GetCbxOrderTypeSelectedValue(ByVal iColPointer As Integer) As Integer
        'iColPointer should be OrderTypeDataResponseFields.OrderTypeID (or 0)
        Dim iSelectedValue As Integer

        iSelectedValue = Helper.ConvInt(cbxOrderType.List(cbxOrderType.SelectedRow).Item(iColPointer), 0)

        Return iSelectedValue
    End Function

    ''' <summary>
    ''' Resets the search tab to page 0 with empty text and default filters; clearing the text also
    ''' raises TextChanged, which resets the list again.
    ''' </summary>
    Private Sub ClearDrugSearchControls()
        iDrugSearchPageNumber = 0
        Me.txtDrugSearch.Text = ""
        Me.ClearDrugAdvancedPanelFields()
        Me.ResetListboxResults(lbxBasicSearch, strSearchInstrBasic)
    End Sub

    Private Sub ClearDrugAdvancedPanelFields()
        Me.rdoDrugBoth.Checked = True
        Me.rdoRxBoth.Checked = True
        Me.chkFormulary.Checked = False
        Me.chkDiscontinued.Checked = False
    End Sub

    ''' <summary>
    ''' Clears the library list and returns navigation to the order's root library.
    ''' </summary>
    Private Sub ClearLibrarySearchControls()
        Me.ResetListboxResults(lbxLibrarySearch, strSearchInstrNoButton)
        ResetLibraryNavigateStack()
    End Sub

    ''' <summary>
    ''' Resets the history filter to Both, the same value the page defaults use when no option is
    ''' given.
    ''' </summary>
    Private Sub ClearHistorySearchControls()
        Me.ResetListboxResults(lbxHxSearch, strSearchInstrNoButton)
        Me.rdoHxStanding.Checked = False
        Me.rdoHxDiscontinued.Checked = False
        Me.rdoHxBoth.Checked = True
    End Sub

    ''' <summary>
    ''' Collects what the save needs. With a selection, the order type comes from the selected row;
    ''' without one (the New button), it is the ID of the selected order type and the item, details
    ''' and source are sent empty.
    ''' </summary>
    Public Sub CreateOrderAndContinue(Optional ByVal bCreateOrderFromSelection As Boolean = True)
        Dim trans As Transaction = New Transaction("OrderSelectProductSave", 7, OrderSaveResponseParams.NumFields)
        Dim strOrderSelectType As String = ""
        Dim strItemID As String = ""
        Dim strDetails As String = ""
        Dim strSourceID As String = ""
        Dim selectedRow As Row = GetSelectedListboxRow()

        If bCreateOrderFromSelection Then
            If tabMain.SelectedIndex = PageTabs.SearchTab Then
                strOrderSelectType = selectedRow.Item(OrderBasicSearchFields.OrderTypeID)
            ElseIf tabMain.SelectedIndex = PageTabs.LibraryTab Then
                strOrderSelectType = selectedRow.Item(OrderLibrarySearchFields.OrderTypeID)
            ElseIf tabMain.SelectedIndex = PageTabs.HistoryTab Then
                strOrderSelectType = selectedRow.Item(OrderHistorySearchFields.OrderTypeID)
            End If
        Else
            strOrderSelectType = GetCbxOrderTypeSelectedValue(OrderTypeDataResponseFields.OrderTypeID).ToString()
        End If

        ' What is sent depends on the tab. On the search tab OrderSelectType "1" sends SourceID as
        ' the item ID and "2" sends it as the details, with MedID as the source; for example type
        ' "2", SourceID "55" and MedID "0" send item "", details "55" and source "0". Library rows
        ' send ItemID and MedID; history rows send MedID and OrderID as the details.
        If bCreateOrderFromSelection Then
            If tabMain.SelectedIndex = PageTabs.SearchTab Then
                If selectedRow.Item(OrderBasicSearchFields.OrderSelectType) = "1" Then
                    strItemID = selectedRow.Item(OrderBasicSearchFields.SourceID)
                ElseIf selectedRow.Item(OrderBasicSearchFields.OrderSelectType) = "2" Then
                    strDetails = selectedRow.Item(OrderBasicSearchFields.SourceID)
                End If
                strSourceID = selectedRow.Item(OrderBasicSearchFields.MedID)
            ElseIf tabMain.SelectedIndex = PageTabs.LibraryTab Then
                strItemID = selectedRow.Item(OrderLibrarySearchFields.ItemID)
                strSourceID = selectedRow.Item(OrderLibrarySearchFields.MedID)
            ElseIf tabMain.SelectedIndex = PageTabs.HistoryTab Then
                strSourceID = selectedRow.Item(OrderHistorySearchFields.MedID)
                strDetails = selectedRow.Item(OrderHistorySearchFields.OrderID)
            End If
        End If

        PrepareForTrans()
        trans.setParameter(2, Me.myOrder.Users_Physician)
        trans.setParameter(3, clsResident.Current.Resident_ID)
        trans.setParameter(4, strOrderSelectType)
        trans.setParameter(5, strItemID)
        trans.setParameter(6, strDetails)
        trans.setParameter(7, strSourceID)
        ' An existing order ID is sent as an extra parameter so the server works on that order;
        ' otherwise parameter 8 is left unset.
        If myOrder.ClinicalOrder_ID > 0 Then
            trans.setParameter(8, myOrder.ClinicalOrder_ID)
        End If
        trans.run(Me, New TransactionEvent(AddressOf CreateOrderAndContinueResponse))
    End Sub

    ''' <summary>
    ''' Stores the returned order ID on myOrder. An ID of 0 is reported as a failure, and any other
    ''' ID locks this form and opens the order detail form with the same order and calling form.
    ''' </summary>
    Private Sub CreateOrderAndContinueResponse(ByVal trans As Transaction)
        If trans.getErrorCode <> "0" Or trans.getSessionInvalid = "3" Then
            FinishedTrans()
            If trans.getErrorCode <> "0" Then
                DisplayCustomErrorMsgBox("", trans, "Cannot Continue")
            Else
                MainHelper.PermissionDenied(trans.getErrorText)
            End If
            Exit Sub
        End If

        myOrder.ClinicalOrder_ID = CType(trans.getParameter(OrderSaveResponseParams.ClinicalOrder_ID), Long)

        FinishedTrans()

        If myOrder.ClinicalOrder_ID = 0 Then
            DisplayCustomErrorMsgBox("A new order ID could not be generated", trans, "Error")
            Exit Sub
        End If

        FormLock()

        frmOrderDetail.DisplayForm(Me.myOrder, Me.frmCallingForm)
    End Sub

    ''' <summary>
    ''' True only for a list that exists and holds at least one row.
    ''' </summary>
    Private Function RowsExistInList(ByVal myList As List) As Boolean
        Dim bOkay As Boolean = False

        If Not (myList Is Nothing) Then
            If myList.Count > 0 Then
                bOkay = True
            End If
        End If

        Return bOkay
    End Function

    ''' <summary>
    ''' MedID is field 0 in every row layout, so this check works for rows from any tab.
    ''' </summary>
    Private Function RowIsMedicationOrder(ByVal selectedRow As Row) As Boolean
        If selectedRow Is Nothing Then
            Return False
        End If

        Return (Helper.ConvInt(selectedRow.Item(OrderBasicSearchFields.MedID), 0) > 0)
    End Function

    ''' <summary>
    ''' Library rows with LibraryType 1 or 9 are the navigation rows handled by
    ''' OnLibraryDescColumnClick and cannot be ordered; on the other tabs any row is valid.
    ''' </summary>
    Private Function RowIsValidOrder(ByVal selectedRow As Row) As Boolean
        If selectedRow Is Nothing Then
            Return False
        End If

        If tabMain.SelectedIndex = PageTabs.LibraryTab Then
            Return Not (Helper.ConvInt(selectedRow.Item(OrderLibrarySearchFields.LibraryType), 0) = 1) And _
                   Not (Helper.ConvInt(selectedRow.Item(OrderLibrarySearchFields.LibraryType), 0) = 9)
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' An empty helper text falls back to the basic search instructions. Buttons are recalculated
    ''' as if no row were selected, because the list now shows only the text.
    ''' </summary>
    Private Sub ResetListboxResults(ByVal lbx As ListBoxExt, ByVal sHelperText As String)
        If sHelperText = "" Then
            sHelperText = strSearchInstrBasic
        End If
        lbx.DisplayHelperText(sHelperText)
        DeterminePageButtonsBasedOnRow(Nothing)
    End Sub

    ''' <summary>
    ''' Selects the first row whose given column equals the string; with no list or no match the
    ''' selection is left unchanged.
    ''' </summary>
    Private Sub SetDropdownViaStringValue(ByRef cbx As ComboBoxExt, ByVal iMatchColumn As Integer, ByVal sMatchValue As String)
        If cbx.List Is Nothing Then
            Exit Sub
        End If

        For i As Integer = 0 To cbx.List.Count - 1
            If cbx.List(i).Item(iMatchColumn) = sMatchValue Then
                cbx.SelectedRow = i
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets button visibility for each tab. The library tab searches only when the selected order
    ''' type row index is above 0 and no list is loaded yet; the history tab searches whenever no
    ''' list is loaded.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        DeterminePageButtonsBasedOnRow(GetSelectedListboxRow())

        Select Case tabMain.SelectedIndex
            Case PageTabs.SearchTab
                Me.btnDetails.Visible = False
                Me.btnDrugInfo.Visible = Not Me.pnlDrugAdvanced.Visible
                Me.btnDiscontinue.Visible = False
                Me.btnHold.Visible = False
                Me.lblOrderType.ForeColor = Color.Gray
            Case PageTabs.LibraryTab
                Me.btnDetails.Visible = True
                Me.btnDrugInfo.Visible = True
                Me.btnDiscontinue.Visible = False
                Me.btnHold.Visible = False
                Me.lblOrderType.ForeColor = Color.Red
                If (Me.cbxOrderType.SelectedRow > 0) And _
                        (Me.lbxLibrarySearch.List Is Nothing) Then
                    ResetLibraryNavigateStack()
                    NewLibrarySearchQuery()
                End If
            Case PageTabs.HistoryTab
                Me.btnDetails.Visible = True
                Me.btnDrugInfo.Visible = True
                Me.btnDiscontinue.Visible = True
                Me.btnHold.Visible = True
                Me.lblOrderType.ForeColor = Color.Gray
                If Me.lbxHxSearch.List Is Nothing Then
                    NewHxSearchQuery()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Row index 0 clears the order's physician (ID 0 and an empty name); any other row copies its
    ''' ID and description onto myOrder.
    ''' </summary>
    Private Sub cbxPhysician_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxPhysician.ItemActivated
        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer
        If iRowPointer > 0 Then
            Dim row As Row = Me.cbxPhysician.List(iRowPointer)
            Me.myOrder.Users_Physician = Convert.ToInt64(row.Item(PhysicianDataResponseFields.PhysicianID))
            Me.myOrder.PhysicianName = row.Item(PhysicianDataResponseFields.PhysicianDesc)
        Else
            Me.myOrder.Users_Physician = 0
            Me.myOrder.PhysicianName = ""
        End If
    End Sub

    ''' <summary>
    ''' An order type change clears all three result lists and reruns the search of the current tab,
    ''' where the library only searches for a row index above 0. The search tab waits for the Search
    ''' button.
    ''' </summary>
    Private Sub cbxOrderType_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxOrderType.ItemActivated
        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer
        Dim iSelectedOrderType As Integer

        Me.ResetListboxResults(lbxBasicSearch, strSearchInstrBasic)
        Me.ResetListboxResults(lbxLibrarySearch, strSearchInstrNoButton)
        Me.ResetListboxResults(lbxHxSearch, strSearchInstrNoButton)

        Select Case tabMain.SelectedIndex
            Case PageTabs.SearchTab
            Case PageTabs.LibraryTab
                If iRowPointer > 0 Then
                    ResetLibraryNavigateStack()
                    NewLibrarySearchQuery()
                End If
            Case PageTabs.HistoryTab
                NewHxSearchQuery()
        End Select

        ' Order type IDs above 1 disable the advanced drug filters, reset them and drop FDB from
        ' the search sources; IDs 0 and 1 enable both.
        iSelectedOrderType = GetCbxOrderTypeSelectedValue(OrderTypeDataResponseFields.OrderTypeID)
        If iSelectedOrderType > 1 Then
            Me.btnDrugAdvanced.Enabled = False
            Me.ShowAdvancedPanel(False)
            Me.ClearDrugAdvancedPanelFields()
            bIncludeFDBInSearchTab = False
        Else
            Me.btnDrugAdvanced.Enabled = True
            bIncludeFDBInSearchTab = True
        End If

        ' Uses the row index, not the ID: selecting index 1 leaves New disabled, and index 2 or
        ' higher enables it.
        Me.btnNew.Enabled = (iRowPointer > 1)
    End Sub

    ''' <summary>
    ''' Both buttons need text, and any edit discards earlier results because they no longer match
    ''' the box.
    ''' </summary>
    Private Sub txtDrugSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDrugSearch.TextChanged
        Me.btnDrugSearch.Enabled = Me.txtDrugSearch.Text <> ""
        Me.btnDrugSearchClear.Enabled = Me.txtDrugSearch.Text <> ""

        ResetListboxResults(lbxBasicSearch, strSearchInstrBasic)
    End Sub

    ''' <summary>
    ''' Closes the advanced panel and starts a fresh search from page 0 with the current filters.
    ''' </summary>
    Private Sub btnDrugSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrugSearch.Click

        Me.pnlDrugAdvanced.Visible = False
        Me.btnDrugInfo.Visible = True

        NewBasicSearchQuery()
    End Sub

    Private Sub btnDrugSearchClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrugSearchClear.Click
        ClearDrugSearchControls()
        Me.txtDrugSearch.Focus()
    End Sub

    Private Sub btnDrugAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrugAdvanced.Click
        ShowAdvancedPanel(Not Me.pnlDrugAdvanced.Visible)
    End Sub

    ''' <summary>
    ''' Unchecking a radio also raises CheckedChanged, so only the newly checked one searches;
    ''' bPageLoaded blocks searches while the page is being reset or initialized.
    ''' </summary>
    Private Sub rdoHxStanding_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoHxStanding.CheckedChanged
        If bPageLoaded And Me.rdoHxStanding.Checked Then
            NewHxSearchQuery()
        End If
    End Sub

    Private Sub rdoHxDiscontinued_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoHxDiscontinued.CheckedChanged
        If bPageLoaded And Me.rdoHxDiscontinued.Checked Then
            NewHxSearchQuery()
        End If
    End Sub

    Private Sub rdoHxBoth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoHxBoth.CheckedChanged
        If bPageLoaded And Me.rdoHxBoth.Checked Then
            NewHxSearchQuery()
        End If
    End Sub

    ''' <summary>
    ''' A negative row pointer means nothing is selected, so the buttons are disabled.
    ''' </summary>
    Private Sub lbxBasicSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxBasicSearch.SelectedIndexChanged
        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer
        If iRowPointer >= 0 Then
            DeterminePageButtonsBasedOnRow(Me.lbxBasicSearch.List(iRowPointer))
        Else
            DeterminePageButtonsBasedOnRow(Nothing)
        End If
    End Sub

    Private Sub lbxLibrarySearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxLibrarySearch.SelectedIndexChanged
        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer
        If iRowPointer >= 0 Then
            DeterminePageButtonsBasedOnRow(Me.lbxLibrarySearch.List(iRowPointer))
        Else
            DeterminePageButtonsBasedOnRow(Nothing)
        End If
    End Sub

    Private Sub lbxHxSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxHxSearch.SelectedIndexChanged
        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer
        If iRowPointer >= 0 Then
            DeterminePageButtonsBasedOnRow(Me.lbxHxSearch.List(iRowPointer))
        Else
            DeterminePageButtonsBasedOnRow(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Copies the history row's order ID and type into myOrder before the discontinue form is
    ''' opened with this form's type name.
    ''' </summary>
    Private Sub btnDiscontinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscontinue.Click
        Dim selectedRow As Row = GetSelectedListboxRow()

        FormLock()
        myOrder.ClinicalOrder_ID = Helper.ConvInt(selectedRow.Item(OrderHistorySearchFields.OrderID), 0)
        myOrder.ClinicalOrder_Type = Helper.ConvInt(selectedRow.Item(OrderHistorySearchFields.OrderTypeID), 0)

        frmOrderDC.DisplayForm(myOrder, Me.GetType.Name)
    End Sub

    ''' <summary>
    ''' Only the order ID is copied; the order type on myOrder is left as it was.
    ''' </summary>
    Private Sub btnHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHold.Click
        Dim selectedRow As Row = GetSelectedListboxRow()

        FormLock()
        myOrder.ClinicalOrder_ID = Helper.ConvInt(selectedRow.Item(OrderHistorySearchFields.OrderID), 0)

        frmOrderHold.DisplayForm(myOrder, Me.GetType.Name)
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not (Me.frmCallingForm Is Nothing) Then
            If Me.frmCallingForm.GetType.Name = "frmResidentOrderHistory" Then
                FormLock()
                FormRunner.DisplayForm(GetType(frmResidentOrderHistory))
            ElseIf Me.frmCallingForm.GetType.Name = "frmRequestDetails" Then
                FormLock()
                frmRequestDetails.RedisplayForm()
            Else
                MsgBox("Invalid frmCallingForm type.", MsgBoxStyle.Critical, "Error")
            End If
        Else
            FormLock()
            frmResidentSearch.DisplayResidentSearchForm("Next", "Order")
        End If
    End Sub

    ''' <summary>
    ''' Returns according to the calling form's type name: order history is shown through the
    ''' FormRunner, request details through its RedisplayForm, any other type only shows an error,
    ''' and no calling form leads to the resident search.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Not (Me.frmCallingForm Is Nothing) Then
            If Me.frmCallingForm.GetType.Name = "frmResidentOrderHistory" Then
                FormLock()
                FormRunner.DisplayForm(GetType(frmResidentOrderHistory))
            ElseIf Me.frmCallingForm.GetType.Name = "frmRequestDetails" Then
                FormLock()
                frmRequestDetails.RedisplayForm()
            Else
                MsgBox("Invalid frmCallingForm type.", MsgBoxStyle.Critical, "Error")
            End If
        Else
            FormLock()
            frmResidentSearch.DisplayResidentSearchForm("Next", "Order")
        End If
    End Sub

    ''' <summary>
    ''' Fills myOrder from the selected row first, so the DUR alert form sees the drug that was
    ''' picked.
    ''' </summary>
    Private Sub btnDUR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDUR.Click
        UpdateMedicationFields(GetSelectedListboxRow())
        FormLock()
        frmDURAlert.DisplayForm(Me.myOrder, Me.GetType.Name)
    End Sub

    Private Sub btnAlt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlt.Click
        UpdateMedicationFields(GetSelectedListboxRow())
        FormLock()
        frmDrugAlt.DisplayForm(Me.myOrder, Me.GetType.Name)
    End Sub

    ''' <summary>
    ''' The button is only enabled for rows with a MedID above 0, which the CInt conversion relies
    ''' on.
    ''' </summary>
    Private Sub btnDrugInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrugInfo.Click
        Dim selectedRow As Row = GetSelectedListboxRow()

        UpdateMedicationFields(selectedRow)
        FormLock()
        frmDrugInfo.DisplayDrugInfo(CInt(selectedRow.Item(OrderSharedSearchFields.MedID)), selectedRow.Item(OrderSharedSearchFields.Description))
    End Sub

    ''' <summary>
    ''' Nothing happens on the search tab, where the button is hidden. The library tab passes the
    ''' row's ItemID and the history tab its OrderID, each with a source value naming the list the
    ''' row came from.
    ''' </summary>
    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        Dim selectedRow As Row = GetSelectedListboxRow()

        UpdateMedicationFields(selectedRow)

        Select Case Me.tabMain.SelectedIndex
            Case 0
            Case 1
                FormLock()
                frmOrderInfo.DisplayForm( _
                                            Convert.ToInt64(selectedRow.Item(OrderLibrarySearchFields.ItemID)), _
                                            Convert.ToInt64(clsResident.Current.Resident_ID), _
                                            OrderDetailsSource.lbxLibrarySearchRow, Me.GetType.Name)
            Case 2
                FormLock()
                frmOrderInfo.DisplayForm(Convert.ToInt64(selectedRow.Item(OrderHistorySearchFields.OrderID)), _
                                            Convert.ToInt64(clsResident.Current.Resident_ID), _
                                            OrderDetailsSource.lbxHxSearchRow, Me.GetType.Name)
        End Select
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        CreateOrderAndContinue(False)
    End Sub

    ''' <summary>
    ''' A physician is required only when the physician label is red and row 0 is still selected;
    ''' otherwise any selected row continues to order creation.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim selectedRow As Row = GetSelectedListboxRow()
        Dim isValid As Boolean = True

        If selectedRow Is Nothing Then
            MsgBox("Please select an Order before continuing.", MsgBoxStyle.OkOnly, "Missing Information")
            isValid = False
        ElseIf (Me.lblPhysician.ForeColor.Equals(Color.Red)) And (Me.cbxPhysician.SelectedRow = 0) Then
            MsgBox("Please select a Physician before continuing.", MsgBoxStyle.OkOnly, "Missing Information")
            isValid = False
        End If

        If isValid = True Then
            CreateOrderAndContinue(True)
        End If
    End Sub

    ''' <summary>
    ''' Changing any advanced filter clears the search results, so rows found with the old filters
    ''' are not shown under the new ones.
    ''' </summary>
    Private Sub rdoRxRx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoRxRx.CheckedChanged
        ResetListboxResults(lbxBasicSearch, strSearchInstrBasic)
    End Sub

    Private Sub rdoRxOTC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoRxOTC.CheckedChanged
        ResetListboxResults(lbxBasicSearch, strSearchInstrBasic)
    End Sub

    Private Sub rdoRxBoth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoRxBoth.CheckedChanged
        ResetListboxResults(lbxBasicSearch, strSearchInstrBasic)
    End Sub

    Private Sub rdoDrugDrug_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDrugDrug.CheckedChanged
        ResetListboxResults(lbxBasicSearch, strSearchInstrBasic)
    End Sub

    Private Sub rdoDrugNondrug_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDrugNondrug.CheckedChanged
        ResetListboxResults(lbxBasicSearch, strSearchInstrBasic)
    End Sub

    Private Sub rdoDrugBoth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDrugBoth.CheckedChanged
        ResetListboxResults(lbxBasicSearch, strSearchInstrBasic)
    End Sub

    Private Sub chkFormulary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFormulary.CheckStateChanged
        ResetListboxResults(lbxBasicSearch, strSearchInstrBasic)
    End Sub

    Private Sub chkDiscontinued_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDiscontinued.CheckStateChanged
        ResetListboxResults(lbxBasicSearch, strSearchInstrBasic)
    End Sub

    ''' <summary>
    ''' Saves the search criteria and clears the list so the response treats the reply as a fresh
    ''' first page. Rx and Drug are sent as "0", "1" or "2" for the first choice, the second choice
    ''' or both.
    ''' </summary>
    Private Sub NewBasicSearchQuery()
        PrepareForTrans()

        Me.lbxBasicSearch.List = Nothing
        iDrugSearchPageNumber = 0
        hashDrugSearchCriteria.Clear()
        hashDrugSearchCriteria.Add("SearchMode", "BasicSearch")
        hashDrugSearchCriteria.Add("SearchText", Me.txtDrugSearch.Text.Trim())
        hashDrugSearchCriteria.Add("OrderLibrary_ID", Me.myOrder.OrderLibrary_ID)
        hashDrugSearchCriteria.Add("ClinicalOrder_Type", GetCbxOrderTypeSelectedValue(OrderTypeDataResponseFields.OrderTypeID))

        If rdoRxRx.Checked Then
            hashDrugSearchCriteria.Add("Rx", "0")
        ElseIf rdoRxOTC.Checked Then
            hashDrugSearchCriteria.Add("Rx", "1")
        Else
            hashDrugSearchCriteria.Add("Rx", "2")
        End If
        If rdoDrugDrug.Checked Then
            hashDrugSearchCriteria.Add("Drug", "0")
        ElseIf Me.rdoDrugNondrug.Checked Then
            hashDrugSearchCriteria.Add("Drug", "1")
        Else
            hashDrugSearchCriteria.Add("Drug", "2")
        End If
        If chkFormulary.Checked Then
            hashDrugSearchCriteria.Add("Formulary", "1")
        Else
            hashDrugSearchCriteria.Add("Formulary", "0")
        End If
        If chkDiscontinued.Checked Then
            hashDrugSearchCriteria.Add("Discontinued", "1")
        Else
            hashDrugSearchCriteria.Add("Discontinued", "0")
        End If

        hashDrugSearchCriteria.Add("Resident_ID", clsResident.Current.Resident_ID)
        PerformBasicSearchQuery()
    End Sub

    ''' <summary>
    ''' Parameters 2 to 10 come from the saved criteria, so a page request repeats the original
    ''' filters. Parameter 11 is the page and 12 to 14 are the source flags, and the output is a row
    ''' list with the basic search layout.
    ''' </summary>
    Private Sub PerformBasicSearchQuery()
        Dim trans As Transaction = New Transaction("OrderSelectProductFilter", hashDrugSearchCriteria.Count + 1, OrderBasicSearchResponseParams.NumFields)
        trans.setParameter(2, hashDrugSearchCriteria("SearchMode"))
        trans.setParameter(3, hashDrugSearchCriteria("SearchText"))
        trans.setParameter(4, hashDrugSearchCriteria("OrderLibrary_ID"))
        trans.setParameter(5, hashDrugSearchCriteria("ClinicalOrder_Type"))
        trans.setParameter(6, hashDrugSearchCriteria("Rx"))
        trans.setParameter(7, hashDrugSearchCriteria("Drug"))
        trans.setParameter(8, hashDrugSearchCriteria("Discontinued"))
        trans.setParameter(9, hashDrugSearchCriteria("Formulary"))
        trans.setParameter(10, hashDrugSearchCriteria("Resident_ID"))
        trans.setParameter(11, Me.iDrugSearchPageNumber)
        trans.setParameter(12, Me.bIncludeLibraryInSearchTab)
        trans.setParameter(13, Me.bIncludeResidentHxInSearchTab)
        trans.setParameter(14, Me.bIncludeFDBInSearchTab)
        trans.setParamIn(OrderBasicSearchResponseParams.Data, New ParamList(50, OrderBasicSearchFields.NumFields))
        trans.run(Me, New TransactionEvent(AddressOf BasicSearchQueryResponse))
    End Sub

    ''' <summary>
    ''' Session status "3" leads to the permission-denied message; any other error shows the search
    ''' failure text.
    ''' </summary>
    Private Sub BasicSearchQueryResponse(ByVal trans As Transaction)
        If trans.getErrorCode <> "0" Or trans.getSessionInvalid = "3" Then
            FinishedTrans()
            If trans.getErrorCode <> "0" Then
                DisplayCustomErrorMsgBox("Search failed", trans)
            Else
                MainHelper.PermissionDenied(trans.getErrorText)
            End If

            Exit Sub
        End If

        Dim listSearchResults As List = trans.getParameter(OrderBasicSearchResponseParams.Data)
        Dim bMorePagesAvailable As Boolean = trans.getBoolParameter(OrderBasicSearchResponseParams.MorePages, False)
        Dim numResults As Integer = listSearchResults.Count

        ' An empty first page shows the no-results text. An empty later page keeps the rows
        ' already listed, drops the trailing searching row, and reassigns the list so the
        ' shortened list is displayed.
        If numResults <= 0 Then
            FinishedTrans()
            DeterminePageButtonsBasedOnRow(Nothing)
            If Me.iDrugSearchPageNumber = 0 Then
                Me.lbxBasicSearch.SelectedRow = -1
                Me.lbxBasicSearch.DisplayHelperText(strNoResults)
            Else
                Me.lbxBasicSearch.List.RemoveAt(Me.lbxBasicSearch.List.Count - 1)
                Me.lbxBasicSearch.List = Me.lbxBasicSearch.List
            End If
        Else
            ' The extra row count gives the list box a size to expect. For 50 rows: 50 - 25 = 25,
            ' which is not below 25, so 25 plus the rows already listed. For 45 rows: 20 is below
            ' 25, so CInt(22.5) gives 22 (rounded to even). DrugSearchQueryRequestNewPage is
            ' registered as the callback for the next page, and a searching row is appended at the
            ' end.
            If bMorePagesAvailable Then
                Dim iRowsAvailable As Integer = numResults - 25

                If iRowsAvailable < 25 Then
                    iRowsAvailable = CInt(numResults / 2)
                End If

                If Not IsNothing(lbxBasicSearch.List) Then
                    iRowsAvailable += lbxBasicSearch.List.Count
                End If

                lbxBasicSearch.SetAdditionalRowsAvailable(iRowsAvailable, AddressOf DrugSearchQueryRequestNewPage)
                listSearchResults.Add(New RowMessage("Searching Message", (lbxBasicSearch.Width - 20), strSearching))
            End If

            ' The first page replaces the list and clicks row 0 so the buttons follow it. Later
            ' pages remove the previous trailing searching row before appending, which keeps at
            ' most one message row at the end.
            If Me.iDrugSearchPageNumber = 0 Then
                Me.lbxBasicSearch.List = listSearchResults
                Me.lbxBasicSearch.ClickItem(0)
                Me.lbxBasicSearch.BringToFront()
            Else
                Me.lbxBasicSearch.List.RemoveAt(Me.lbxBasicSearch.List.Count - 1)
                Me.lbxBasicSearch.AddList(listSearchResults)
            End If

            FinishedTrans()
        End If
    End Sub

    ''' <summary>
    ''' Requests the next page with the criteria saved by the last new search.
    ''' </summary>
    Private Sub DrugSearchQueryRequestNewPage(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.iDrugSearchPageNumber += 1
        Me.PerformBasicSearchQuery()
    End Sub

    ''' <summary>
    ''' Returns navigation to the order's root library and empties the parent stack; an ID of 0 only
    ''' shows an error box and the reset still completes.
    ''' </summary>
    Private Sub ResetLibraryNavigateStack()
        lSelectedLibrary_ID = Me.myOrder.OrderLibrary_ID
        If lSelectedLibrary_ID = 0 Then
            MsgBox("lSelectedLibrary_ID not available", MsgBoxStyle.Critical, "Error")
        End If

        Do While Me.Library_IDs.Count > 0
            Me.Library_IDs.Pop()
        Loop
    End Sub

    ''' <summary>
    ''' Searches the library level in lSelectedLibrary_ID for the selected order type, starting
    ''' again at page 0 with an empty list.
    ''' </summary>
    Private Sub NewLibrarySearchQuery()
        Dim iSelectedOrderType As Integer = 0
        iSelectedOrderType = GetCbxOrderTypeSelectedValue(OrderTypeDataResponseFields.OrderTypeID)

        PrepareForTrans(strSearching)

        Me.lbxLibrarySearch.List = Nothing
        iLibraryPageNumber = 0
        hashLibrarySearchCriteria.Clear()
        hashLibrarySearchCriteria.Add("SearchMode", "LibrarySearch")
        hashLibrarySearchCriteria.Add("OrderLibrary_ID", lSelectedLibrary_ID)
        hashLibrarySearchCriteria.Add("ClinicalOrder_Type", iSelectedOrderType)
        hashLibrarySearchCriteria.Add("Resident_ID", clsResident.Current.Resident_ID)
        PerformOrderLibraryQuery()
    End Sub

    ''' <summary>
    ''' Uses the same transaction as the basic search at the same parameter positions, with
    ''' SearchMode "LibrarySearch" and the current library level in place of the search text.
    ''' </summary>
    Private Sub PerformOrderLibraryQuery()
        Dim trans As Transaction = New Transaction("OrderSelectProductFilter", hashDrugSearchCriteria.Count + 1, OrderLibrarySearchResponseParams.NumFields)
        trans.setParameter(2, hashLibrarySearchCriteria("SearchMode"))
        trans.setParameter(4, hashLibrarySearchCriteria("OrderLibrary_ID"))
        trans.setParameter(5, hashLibrarySearchCriteria("ClinicalOrder_Type"))
        trans.setParameter(10, hashLibrarySearchCriteria("Resident_ID"))
        trans.setParameter(11, iLibraryPageNumber)
        trans.setParamIn(4, New ParamList(50, 5))
        trans.run(Me, New TransactionEvent(AddressOf OrderLibraryQueryResponse))
    End Sub

    ''' <summary>
    ''' Follows the same error, paging and searching-row handling as the basic search response, but
    ''' the list is not brought to the front.
    ''' </summary>
    Private Sub OrderLibraryQueryResponse(ByVal trans As Transaction)
        If trans.getErrorCode <> "0" Or trans.getSessionInvalid = "3" Then
            FinishedTrans()
            If trans.getErrorCode <> "0" Then
                DisplayCustomErrorMsgBox("Library search failed", trans)
            Else
                MainHelper.PermissionDenied(trans.getErrorText)
            End If

            Exit Sub
        End If

        Dim listSearchResults As List = trans.getParameter(OrderLibrarySearchResponseParams.Data)
        Dim bMorePagesAvailable As Boolean = trans.getBoolParameter(OrderLibrarySearchResponseParams.MorePages, False)
        Dim numResults As Integer = listSearchResults.Count

        If numResults <= 0 Then
            FinishedTrans()
            DeterminePageButtonsBasedOnRow(Nothing)
            ' A later page that comes back empty keeps the rows already listed instead of
            ' replacing them with the no-results text, and only drops the searching row.
            If iLibraryPageNumber = 0 Then
                Me.lbxLibrarySearch.DisplayHelperText(strNoResultsLibrary)
            Else
                Me.lbxLibrarySearch.List.RemoveAt(Me.lbxLibrarySearch.List.Count - 1)
                Me.lbxLibrarySearch.List = Me.lbxLibrarySearch.List
            End If
        Else
            ' Same arithmetic as the basic search: 40 rows gives 15, which is below 25, so 20 plus
            ' the rows already listed.
            If bMorePagesAvailable Then
                Dim iRowsAvailable As Integer = numResults - 25

                If iRowsAvailable < 25 Then
                    iRowsAvailable = CInt(numResults / 2)
                End If

                If Not IsNothing(lbxLibrarySearch.List) Then
                    iRowsAvailable += lbxLibrarySearch.List.Count
                End If

                lbxLibrarySearch.SetAdditionalRowsAvailable(iRowsAvailable, AddressOf OrderLibraryQueryRequestNewPage)
                listSearchResults.Add(New RowMessage("Searching Message", (lbxLibrarySearch.Width - 20), strSearching))
            End If

            If iLibraryPageNumber = 0 Then
                Me.lbxLibrarySearch.List = listSearchResults
                Me.lbxLibrarySearch.ClickItem(0)
            Else
                Me.lbxLibrarySearch.List.RemoveAt(Me.lbxLibrarySearch.List.Count - 1)
                Me.lbxLibrarySearch.AddList(listSearchResults)
            End If

            FinishedTrans()
        End If
    End Sub

    ''' <summary>
    ''' Requests the next library page at the current level with the saved criteria.
    ''' </summary>
    Private Sub OrderLibraryQueryRequestNewPage(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.iLibraryPageNumber += 1
        Me.PerformOrderLibraryQuery()
    End Sub

    ''' <summary>
    ''' Clicks on other row types are ignored here. For example, from root level 10, clicking folder
    ''' 20 pushes 10 and lists 20; clicking its up row pops 10, and an empty stack falls back to the
    ''' order's root library.
    ''' </summary>
    Private Sub OnLibraryDescColumnClick(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs)
        If e.RowPointer < 0 Then
            Exit Sub
        End If

        Dim selectedRow As Row = e.List(e.RowPointer)
        Dim cellText As String = selectedRow.Item(OrderLibrarySearchFields.LibraryType)

        If cellText = "1" Then
            'Navigate down a level, refresh List
            Library_IDs.Push(lSelectedLibrary_ID)
            lSelectedLibrary_ID = selectedRow.Item(OrderLibrarySearchFields.ItemID)
            Me.NewLibrarySearchQuery()
        ElseIf cellText = "9" Then
            'Navigate up a level, refresh List
            If Library_IDs.Count > 0 Then
                lSelectedLibrary_ID = Library_IDs.Pop()
            Else
                lSelectedLibrary_ID = Me.myOrder.OrderLibrary_ID
            End If

            Me.NewLibrarySearchQuery()
        End If
    End Sub

    ''' <summary>
    ''' Include is 0 for standing, 1 for discontinued and 2 for both, read from the radios when the
    ''' search starts.
    ''' </summary>
    Private Sub NewHxSearchQuery()
        PrepareForTrans(strSearching)

        Me.lbxHxSearch.List = Nothing
        iHxPageNumber = 0
        hashHxSearchCriteria.Clear()
        hashHxSearchCriteria.Add("SearchMode", "HistorySearch")
        hashHxSearchCriteria.Add("ClinicalOrder_Type", GetCbxOrderTypeSelectedValue(OrderTypeDataResponseFields.OrderTypeID))

        If Me.rdoHxStanding.Checked Then
            hashHxSearchCriteria.Add("Include", 0)
        ElseIf Me.rdoHxDiscontinued.Checked Then
            hashHxSearchCriteria.Add("Include", 1)
        Else
            hashHxSearchCriteria.Add("Include", 2)
        End If

        hashHxSearchCriteria.Add("Resident_ID", clsResident.Current.Resident_ID)
        PerformHxQuery()
    End Sub

    ''' <summary>
    ''' Sends the mode, order type, resident, page and include filter in the same transaction the
    ''' other tabs use.
    ''' </summary>
    Private Sub PerformHxQuery()
        Dim trans As Transaction = New Transaction("OrderSelectProductFilter", hashHxSearchCriteria.Count, OrderHistorySearchResponseParams.NumFields)
        trans.setParameter(2, hashHxSearchCriteria("SearchMode"))
        trans.setParameter(5, hashHxSearchCriteria("ClinicalOrder_Type"))
        trans.setParameter(10, hashHxSearchCriteria("Resident_ID"))
        trans.setParameter(11, iHxPageNumber)
        trans.setParameter(12, hashHxSearchCriteria("Include"))
        trans.setParamIn(4, New ParamList(50, 5))
        trans.run(Me, New TransactionEvent(AddressOf HxQueryResponse))
    End Sub

    ''' <summary>
    ''' Follows the same error, paging and searching-row handling as the other two responses.
    ''' </summary>
    Private Sub HxQueryResponse(ByVal trans As Transaction)
        If trans.getErrorCode <> "0" Or trans.getSessionInvalid = "3" Then
            FinishedTrans()
            If trans.getErrorCode <> "0" Then
                DisplayCustomErrorMsgBox("History search failed", trans)
            Else
                MainHelper.PermissionDenied(trans.getErrorText)
            End If

            Exit Sub
        End If

        Dim listSearchResults As List = trans.getParameter(OrderHistorySearchResponseParams.Data)
        Dim bMorePagesAvailable As Boolean = trans.getBoolParameter(OrderHistorySearchResponseParams.MorePages, False)
        Dim numResults As Integer = listSearchResults.Count

        If numResults <= 0 Then
            FinishedTrans()
            DeterminePageButtonsBasedOnRow(Nothing)
            If iHxPageNumber = 0 Then
                Me.lbxHxSearch.DisplayHelperText(strNoResults)
            Else
                Me.lbxHxSearch.List.RemoveAt(Me.lbxHxSearch.List.Count - 1)
                Me.lbxHxSearch.List = Me.lbxHxSearch.List
            End If
        Else
            ' Same arithmetic as the other tabs: 30 rows gives 5, which is below 25, so 15 plus
            ' the rows already listed.
            If bMorePagesAvailable Then
                Dim iRowsAvailable As Integer = numResults - 25

                If iRowsAvailable < 25 Then
                    iRowsAvailable = CInt(numResults / 2)
                End If

                If Not IsNothing(lbxHxSearch.List) Then
                    iRowsAvailable += lbxHxSearch.List.Count
                End If

                lbxHxSearch.SetAdditionalRowsAvailable(iRowsAvailable, AddressOf HxQueryRequestNewPage)
                listSearchResults.Add(New RowMessage("Searching Message", (lbxHxSearch.Width - 20), strSearching))
            End If

            If Me.iHxPageNumber = 0 Then
                Me.lbxHxSearch.List = listSearchResults
                Me.lbxHxSearch.ClickItem(0)
            Else
                Me.lbxHxSearch.List.RemoveAt(Me.lbxHxSearch.List.Count - 1)
                Me.lbxHxSearch.AddList(listSearchResults)
            End If

            FinishedTrans()
        End If
    End Sub

    ''' <summary>
    ''' Requests the next history page with the filter saved when the search started.
    ''' </summary>
    Private Sub HxQueryRequestNewPage(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.iHxPageNumber += 1
        Me.PerformHxQuery()
    End Sub

    ''' <summary>
    ''' Shows field 1 as the description, except that rows whose field 9 is "9" read "Up one level".
    ''' </summary>
    Public Class LibraryDescColumn
        Inherits ColumnTextSimple

        Public Sub New()
            MyBase.New("Description", 1)
        End Sub

        Public Overrides Function RetrieveExternal(ByVal row As Row) As String
            If row.Item(9) = "9" Then
                Return "Up one level"
            End If

            Return (row.Item(1))
        End Function
    End Class

    Partial Public Class DURColumn
        Inherits ColumnImageRowBased
        ''' <summary>
        ''' frm is the form that owns the list; the click handler calls back into it to fill the
        ''' order and open the DUR alert.
        ''' </summary>
        Private frm As frmOrderSelect
        Public Sub New(ByVal frm As frmOrderSelect)
            Me.frm = frm
        End Sub

        ''' <summary>
        ''' The image name is built from field 4. For example a value of 3 gives "IconDur3.gif", and
        ''' a missing value shows no image.
        ''' </summary>
        Public Overrides Function RetrieveExternal(ByVal row As Row) As String
            If IsNothing(row.Item(4)) Then
                Return Nothing
            End If
            Return ("IconDur" & row.Item(4).ToString & ".gif")
        End Function

        ''' <summary>
        ''' Rows with MedID 0 are ignored and the event is not cancelled. Otherwise the event is
        ''' cancelled, and an icon below 9 opens the DUR alert for the tab's selected row while 9 or
        ''' above shows the text for that icon.
        ''' </summary>
        Private Sub DUR_ColumnMouseEvent(ByVal sender As Object, ByVal e As ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim iDURIcon As Integer
            Dim selectedRow As Row

            selectedRow = CType(e.List(e.RowPointer), Row)

            If Helper.ConvInt(selectedRow.Item(0), 0) = 0 Then
                Exit Sub
            End If

            e.Cancel = True

            iDURIcon = CType(selectedRow.Item(4), Integer)

            If iDURIcon < 9 Then
                Me.frm.UpdateMedicationFields(Me.frm.GetSelectedListboxRow())
                Me.frm.FormLock()
                frmDURAlert.DisplayForm(Me.frm.myOrder, Me.frm.GetType.Name)
            Else
                MsgBox(OrderSharedMembers.GetDURText(iDURIcon, False), MsgBoxStyle.OkOnly, "DUR Alert")
                e.lbxControl.Focus()
            End If
        End Sub
    End Class


    ''' <summary>
    ''' Chooses a formulary icon for each row, or arrows for folder navigation rows.
    ''' </summary>
    Public Class FormularyColumn
        Inherits ColumnImageRowBased

        ''' <summary>
        ''' Rows with field 6 equal to 1 show an arrow when field 9 is 1 (down) or 9 (up). Other
        ''' rows with MedID 0 or no form data show nothing. Form data is split on "_": the first
        ''' part is read as an integer (-1 if not numeric) and the second as a boolean that is
        ''' inverted into the non-formulary flag, so "3_..." uses icon kind 3.
        ''' </summary>
        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String
            If CType(row.Item(6), Integer) = 1 Then
                Select Case Helper.ConvInt(row.Item(9), 0)
                    Case 1
                        Return "IconArrowDown.gif"
                    Case 9
                        Return "IconArrowUp.gif"
                End Select
            End If
            If Helper.ConvInt(row.Item(0), 0) = 0 Then
                Return Nothing
            End If

            Dim iEnum As Integer
            Dim bNonFormulary As Boolean
            Dim strFormData As String = row.Item(3)
            If IsNothing(strFormData) Then
                Return Nothing
            End If
            iEnum = Helper.ConvInt(Split(strFormData, "_").GetValue(0).ToString, -1)
            bNonFormulary = Not Helper.ConvBool(Split(strFormData, "_").GetValue(1).ToString, False)
            Return (Order.GetFormIcon(iEnum, bNonFormulary))
        End Function

        ''' <summary>
        ''' Rows with MedID 0 show no formulary text, but an error box appears when field 6 is 1.
        ''' Medication rows show the formulary text for field 3, cancel the event and return focus
        ''' to the list.
        ''' </summary>
        Private Sub Form_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim selectedRow As Table.Row = e.List(e.RowPointer)

            If Helper.ConvInt(selectedRow.Item(0), 0) = 0 Then
                If CType(selectedRow.Item(6), Integer) = 1 Then
                    MsgBox("Error, trying to redirect to legacy form.")
                End If
                Exit Sub
            End If

            Dim strFormText As String = Order.GetFormText(selectedRow.Item(3))

            MsgBox(strFormText, , "Formulary Status")
            e.Cancel = True
            e.lbxControl.Focus()
            Return
        End Sub
    End Class

    ''' <summary>
    ''' Shows a check icon when field 11 (Completable in the library layout) is "1", and an empty
    ''' image name otherwise.
    ''' </summary>
    Public Class CompletableColumn
        Inherits ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As Row) As String
            If row.Item(11) = "1" Then
                Return "IconCheck.gif"
            Else
                Return ""
            End If
        End Function
    End Class

End Class
