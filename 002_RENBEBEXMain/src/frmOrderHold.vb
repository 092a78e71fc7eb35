' Lets the user place, change or cancel a hold on one clinical order, then return to the form
' named by the bookmark. DisplayForm and RedisplayForm create a FormOpener, which asks FormRunner
' to show this form and hands it the order, the bookmark and the reload flag. PreDisplay then runs
' the OrderHoldInitializePage transaction unless reloading is suppressed. Its response fills the
' physician and reason combo boxes, the Hold Info tab and the drug bar. The Queue/Complete button
' checks the entries, sends OrderHoldSave, and on success redisplays the bookmarked form.
Imports System.Text

Public Class frmOrderHold
    Implements Classes.Menu.IMenuStandard
    Implements Classes.FormTypes.IFormPreDisplay
    Implements Classes.Toolbar.IToolbarHome
    Implements Classes.Toolbar.IToolbarChangeResident
    Implements Classes.FormTypes.IFormNeedsCloseConfirm
    Implements Classes.FormTypes.IFormReusable

    '========================
    '=== Module Variables ===
    '========================

    Private myOrder As Order
    ''' <summary>
    ''' Names the form to go back to. Only "frmOrderSelect", "frmResidentOrderHistory" and
    ''' "frmRequestDetails" are routed by the save response and the Back button. Any other value
    ''' shows an error box and the form stays open.
    ''' </summary>
    Private sFormBookmark As String
    ''' <summary>
    ''' Sent as save parameter 4. It is set only by SetCompletableMode, so it always matches the
    ''' Complete/Queue caption on the button.
    ''' </summary>
    Private bApproveAttempt As Boolean
    ''' <summary>
    ''' When True, PreDisplay skips LoadPageQuery, so a redisplayed form keeps the order and
    ''' controls it already had.
    ''' </summary>
    Private bSuppressPageLoad As Boolean

    ''' <summary>
    ''' Placeholder texts shown in empty date and time boxes. Save and validation compare against
    ''' them to treat a placeholder as an empty value.
    ''' </summary>
    Private sStartDateDefaultText As String = "<Date>"
    Private sStartTimeDefaultText As String = "<Time>"
    Private sEndDateDefaultText As String = "<Date>"
    Private sEndTimeDefaultText As String = "<Time>"

    '========================
    '=== Form Enumerators ===
    '========================

    Private Enum LoadPageQueryResponseParams
        ''' <summary>
        ''' Slot positions in the page-load transaction. NumFields follows the nine real slots, so
        ''' it equals 9 and sizes the request. The order ID is sent in the SessionStatus slot.
        ''' </summary>
        ErrorCode
        ErrorText
        SessionStatus
        PhysicianData
        HoldReasonData
        OriginalHoldData
        OrderData
        PageData
        DrugBarData
        NumFields
    End Enum

    Private Enum PhysicianDataResponseFields
        ''' <summary>
        ''' Columns of each physician row. PhysicianID is compared and stored as Int64.
        ''' </summary>
        PhysicianID
        PhysicianDesc
        NumFields
    End Enum

    Private Enum HoldReasonDataResponseFields
        ''' <summary>
        ''' Codes and descriptions sit at the same indexes (0 and 1) as GenericCBXItem.enumColumns,
        ''' which is used to read the selected reason's code.
        ''' </summary>
        Code
        Desc
        NumFields
    End Enum

    Private Enum OriginalHoldDataResponseFields
        ''' <summary>
        ''' Its NumFields (22) sizes the original-hold list requested from the server.
        ''' </summary>
        ClinicalOrder_ID
        ClinicalOrder_Type
        ClinicalOrder_Type_External
        ClinicalOrderStatus
        Pending
        ClinicalOrder_Detail
        Generic_Desc
        ClinicalOrderRx_SIG
        Schedule_Desc
        StartDate
        Monitor_Desc
        ClinicalOrder_Protocol
        Diagnosis_Desc
        ClinicalOrder_ClinicalFindings
        Designation
        OrderedBy
        FirstApprovedOn
        ApprovedBy
        HeldBy
        HoldDates
        HoldReason
        Destinations
        NumFields
    End Enum

    Private Enum OrderDataResponseFields
        ''' <summary>
        ''' Of these columns, only PermissionLevel, ClinicalOrder_Phone and ClinicalOrder_HoldReason
        ''' are read by LoadBasicPageData.
        ''' </summary>
        ClinicalOrder_ID
        ClinicalOrder_Original
        PermissionLevel
        Unit_BackOrderEntryMode
        ClinicalOrder_BackOrderEntry
        OrderBatchWaitPeriod
        ClinicalOrderBatch_ChartCopy
        ClinicalOrder_Phone
        ClinicalOrder_Transcribed
        Resident_ID
        Users_Physician
        Users_Physician_External
        ClinicalOrder_HoldReason
        ClinicalOrder_HoldReason_External
        ClinicalOrder_ClinicalFindings
        ClinicalOrder_HoldStartOn
        ClinicalOrder_HoldEndOn
        StartDate
        StartTime
        EndDate
        EndTime
        NumFields
    End Enum

    Private Enum PageDataResponseFields
        ''' <summary>
        ''' A row in this list means the order already has a hold, and the form switches to its
        ''' Change Hold layout.
        ''' </summary>
        ClinicalOrder_Hold
        Physician
        ClinicalOrder_HoldReason_External
        ClinicalOrder_ClinicalFindings
        StartDate
        StartTime
        EndDate
        EndTime
        NumFields
    End Enum

    Private Enum DrugBarDataFields
        ''' <summary>
        ''' The first row of this list is copied into myOrder by UpdateDrugDataFields before the
        ''' drug bar is bound.
        ''' </summary>
        MedID
        DrugDesc
        GenericName
        FormData
        DURIcon
        ClassID
        OrderSelectType
        NumFields
    End Enum

    Private Enum HoldSaveResponseParams
        ErrorCode
        ErrorText
        ErrorLogic
        SessionState
        NumFields
    End Enum

    '===================
    '=== Constructor ===
    '===================

    Public Sub New()

        InitializeComponent()

        ' The physician combo shows one column, reading index 1 (PhysicianDesc), sized 22 pixels
        ' narrower than the control.
        Dim myColumns As New Classes.Table.Columns
        myColumns.Add(New Classes.Table.ColumnTextSimple("Physician", 1, cbxPhysician.Width - 22))
        cbxPhysician.Columns = myColumns
        cbxPhysician.TextColumnPointer = 1

        ' The reason combo lists Desc (index 1) next to a narrow Code column (index 0).
        ' TextColumnPointer 1 makes the description the displayed text.
        cbxReason.Columns = New Classes.Table.Columns
        cbxReason.Columns.Add(New Classes.Table.ColumnTextSimple("Desc", 1, 120))
        cbxReason.Columns.Add(New Classes.Table.ColumnTextSimple("Code", 0, 15))
        cbxReason.TextColumnPointer = 1

    End Sub

    '============================
    '=== Private constructors ===
    '============================

    Private Class FormOpener

        ''' <summary>
        ''' Holds the arguments until FormRunner calls back with the form instance.
        ''' </summary>
        Private myOrder As Order
        Private sFormBookmark As String
        Private bSuppressPageLoad As Boolean

        ''' <summary>
        ''' All the work happens in this constructor: it stores the arguments, registers
        ''' OnFormDisplay and displays the form. The callers only create the instance.
        ''' </summary>
        Public Sub New(ByVal myOrder As Order, _
                       ByVal sFormBookmark As String, _
                       Optional ByVal bSuppressPageLoad As Boolean = False)

            Me.myOrder = myOrder
            Me.sFormBookmark = sFormBookmark
            Me.bSuppressPageLoad = bSuppressPageLoad

            Dim myLauncher As Classes.FormRunner = Classes.FormRunner.GetFormRunner(GetType(frmOrderHold))
            myLauncher.SetOnFormDisplay(AddressOf OnFormDisplay)
            myLauncher.DisplayForm()

        End Sub

        ''' <summary>
        ''' Copies the order and bookmark only on a fresh display; a redisplay keeps the form's
        ''' earlier values. The flag is always copied, because PreDisplay reads it to decide whether
        ''' to reload.
        ''' </summary>
        Private Sub OnFormDisplay(ByVal myFormRunner As Classes.FormRunner)

            Dim myForm As frmOrderHold = myFormRunner.GetForm()

            If Not bSuppressPageLoad Then
                myForm.myOrder = myOrder
                myForm.sFormBookmark = sFormBookmark
            End If

            myForm.bSuppressPageLoad = bSuppressPageLoad

        End Sub

    End Class

    '=========================
    '=== Public Subroutines ===
    '=========================

    Public Shared Sub DisplayForm(ByVal myOrder As Order, ByVal sFormBookmark As String)

        ' A fresh display: the page is loaded from the server for this order.
        Dim opener As New FormOpener(myOrder, sFormBookmark)

    End Sub

    Public Shared Sub RedisplayForm()

        ' Passing Nothing with suppression True leaves the form's existing order and bookmark in
        ' place and skips the page load.
        Dim opener As New FormOpener(Nothing, Nothing, True)

    End Sub

    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay

        ' A fresh display needs myOrder set beforehand, since LoadPageQuery reads its
        ' ClinicalOrder_ID.
        If Not bSuppressPageLoad Then LoadPageQuery()

    End Sub

    ''' <summary>
    ''' Builds the OrderHoldSave transaction from the controls and myOrder, then hands the result to
    ''' PerformHoldSaveResponse. It is called only after btnQueueComplete_Click finds no missing or
    ''' invalid entries.
    ''' </summary>
    Public Sub PerformHoldSave()

        Dim iNumParams As Integer = 11
        Dim iTimeout As Integer = 4
        Dim transHoldSave As New Classes.Comm.Transaction("OrderHoldSave", iNumParams, iTimeout)

        PrepareForTrans()

        transHoldSave.setParameter(3, myOrder.ClinicalOrder_ID)
        transHoldSave.setParameter(4, CBool(bApproveAttempt))
        transHoldSave.setParameter(6, myOrder.Users_Physician)
        ' Sends the code column of the selected reason row, not its description.
        transHoldSave.setParameter(7, cbxReason.List(cbxReason.SelectedRow)(GenericCBXItem.enumColumns.Code))
        ' Joins date and time with a space, replacing placeholders with "" and trimming. A typed
        ' date D with the time placeholder gives just D; two placeholders, or the blanked boxes of
        ' a cancel, give "".
        transHoldSave.setParameter(8, CStr(IIf(txtStartDate.Text = sStartDateDefaultText, "", txtStartDate.Text).ToString + " " + IIf(txtStartTime.Text = sStartTimeDefaultText, "", txtStartTime.Text).ToString).Trim())
        transHoldSave.setParameter(9, CStr(IIf(txtEndDate.Text = sEndDateDefaultText, "", txtEndDate.Text).ToString + " " + IIf(txtEndTime.Text = sEndTimeDefaultText, "", txtEndTime.Text).ToString).Trim())
        transHoldSave.setParameter(10, CStr(txtFindings.Text))
        transHoldSave.setParameter(11, CBool(chkPhone.Checked))

        ' Runs asynchronously; FinishedTrans is called in every branch of the response.
        transHoldSave.run(Me, New Classes.Comm.TransactionEvent(AddressOf PerformHoldSaveResponse))

    End Sub

    Private Sub LoadPageQuery()

        ' Paired with the FinishedTrans calls made in each branch of LoadPageQueryResponse.
        PrepareForTrans()

        Dim iVersion As Integer = 1
        Dim iNumParams As Integer = LoadPageQueryResponseParams.NumFields
        Dim transLoadPage As New Classes.Comm.Transaction("OrderHoldInitializePage", iVersion, iNumParams)

        transLoadPage.setParameter(LoadPageQueryResponseParams.SessionStatus, myOrder.ClinicalOrder_ID)
        ' Each list slot is given an empty ParamList sized to that list's column count so the
        ' server can fill it.
        transLoadPage.setParamIn(LoadPageQueryResponseParams.PhysicianData, New Classes.Comm.ParamList(PhysicianDataResponseFields.NumFields))
        transLoadPage.setParamIn(LoadPageQueryResponseParams.HoldReasonData, New Classes.Comm.ParamList(HoldReasonDataResponseFields.NumFields))
        transLoadPage.setParamIn(LoadPageQueryResponseParams.OriginalHoldData, New Classes.Comm.ParamList(OriginalHoldDataResponseFields.NumFields))
        transLoadPage.setParamIn(LoadPageQueryResponseParams.OrderData, New Classes.Comm.ParamList(OrderDataResponseFields.NumFields))
        transLoadPage.setParamIn(LoadPageQueryResponseParams.PageData, New Classes.Comm.ParamList(PageDataResponseFields.NumFields))
        transLoadPage.setParamIn(LoadPageQueryResponseParams.DrugBarData, New Classes.Comm.ParamList(DrugBarDataFields.NumFields))
        transLoadPage.run(Me, New Classes.Comm.TransactionEvent(AddressOf LoadPageQueryResponse))

    End Sub

    '==========================
    '=== Private Subroutine ===
    '==========================

    Private Sub LoadPageQueryResponse(ByVal trans As Classes.Comm.Transaction)

        ' Or evaluates both tests. A nonzero error code takes priority and shows the error box.
        ' Otherwise, a session status of "3" is reported as permission denied using the server's
        ' error text.
        If trans.getErrorCode() <> "0" Or trans.getSessionInvalid() = "3" Then

            FinishedTrans()
            If trans.getErrorCode() <> "0" Then
                DisplayCustomErrorMsgBox("Page initialization failed", trans)
            Else
                MainHelper.PermissionDenied(trans.getErrorText())
            End If

        Else

            Dim myPhysicians As Classes.Table.List = trans.getParameter(LoadPageQueryResponseParams.PhysicianData)
            Dim myReasons As Classes.Table.List = trans.getParameter(LoadPageQueryResponseParams.HoldReasonData)
            Dim myOriginalHoldData As Classes.Table.List = trans.getParameter(LoadPageQueryResponseParams.OriginalHoldData)
            Dim myOrderData As Classes.Table.List = trans.getParameter(LoadPageQueryResponseParams.OrderData)
            Dim myPageData As Classes.Table.List = trans.getParameter(LoadPageQueryResponseParams.PageData)
            Dim myDrugBarData As Classes.Table.List = trans.getParameter(LoadPageQueryResponseParams.DrugBarData)

            ' Physicians, reasons, page layout and drug bar are loaded in this order, and
            ' FinishedTrans ends the transaction after all four.
            LoadPhysicianData(myPhysicians)

            LoadReasonData(myReasons)

            LoadBasicPageData(myOriginalHoldData, myOrderData, myPageData)

            LoadDrugBarData(myDrugBarData)

            FinishedTrans()

        End If

    End Sub

    ''' <summary>
    ''' Binds the physician list and picks a default physician. A physician user (type 10) is
    ''' matched by session user ID and the combo is locked; anyone else is matched by the current
    ''' resident's attending ID and can still change it. If nothing matches, row 0 stays selected
    ''' and myOrder's physician is left as it was.
    ''' </summary>
    Private Sub LoadPhysicianData(ByRef listPhysicians As Classes.Table.List)
        cbxPhysician.List = listPhysicians
        If RowsExistInList(listPhysicians) Then
            cbxPhysician.Enabled = True
            cbxPhysician.SelectedRow = 0

            cbxPhysician.TextColumnPointer = 1

            Dim ilCurrentPhysicianID As Int64
            Dim bSelectPhysicianFromSession As Boolean

            ' A type-10 user with user ID 42 selects the row whose PhysicianID is 42 and disables
            ' the combo.
            If CInt(Classes.Session.Users_Type) = 10 Then
                ilCurrentPhysicianID = Convert.ToInt64(Classes.Session.User_ID)
                bSelectPhysicianFromSession = True
            Else
                ' An attending ID that is missing or not numeric becomes 0, which skips the search
                ' below.
                ilCurrentPhysicianID = Classes.Helper.ConvLong(clsResident.Current.Attending_ID, 0)
            End If

            If ilCurrentPhysicianID > 0 Then
                Dim i As Integer
                ' Linear scan: the first row with a matching ID wins, and it is also copied into
                ' myOrder.
                Do While i < listPhysicians.Count
                    Dim row As Classes.Table.Row = listPhysicians(i)
                    If (Convert.ToInt64(row(PhysicianDataResponseFields.PhysicianID)) = ilCurrentPhysicianID) Then
                        cbxPhysician.SelectedRow = i
                        myOrder.Users_Physician = ilCurrentPhysicianID
                        myOrder.PhysicianName = row(PhysicianDataResponseFields.PhysicianDesc)
                        If bSelectPhysicianFromSession Then
                            cbxPhysician.Enabled = False
                        Else
                            cbxPhysician.Enabled = True
                        End If
                        Exit Do
                    End If
                    i += 1
                Loop
            End If

        Else
            ' With an empty list the combo is disabled, so no physician can be chosen and
            ' validation will fail.
            MsgBox("No physicians have been defined.", MsgBoxStyle.Critical, "Error")
            cbxPhysician.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The reason list is bound only when it has rows. Row 0 is preselected, which validation
    ''' treats as no reason chosen.
    ''' </summary>
    Private Sub LoadReasonData(ByRef listHoldReasons As Classes.Table.List)
        If RowsExistInList(listHoldReasons) Then
            cbxReason.List = listHoldReasons
            cbxReason.SelectedRow = 0
        Else
            FinishedTrans()
            MsgBox("No Hold Reasons have been defined.", MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    Private Sub LoadBasicPageData(ByRef listOriginalHoldData As Classes.Table.List, _
                                  ByRef listOrderData As Classes.Table.List, _
                                  ByRef listPageData As Classes.Table.List)

        ' Without an order row, the layout, checkboxes and button caption are left as they were.
        If Not RowsExistInList(listOrderData) Then
            FinishedTrans()
            MsgBox("Could not load page data.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        Dim row As Classes.Table.Row = listOrderData(0)
        Dim permissionLevel As String = row(OrderDataResponseFields.PermissionLevel)
        Dim orderPhone As Boolean = Classes.Helper.ConvBool(row(OrderDataResponseFields.ClinicalOrder_Phone), False)
        Dim holdReason As String = row(OrderDataResponseFields.ClinicalOrder_HoldReason)

        ' Always False here, so the hold-reason "20" clause below never applies and completability
        ' depends only on permission level and the phone flag.
        Dim bIsBackOrderList As Boolean = False

        ' Permission "3" is always completable, and permission "2" only for a phone order. For
        ' example, "2" without the phone flag gives Queue, while "3" gives Complete.
        Dim bCompletable As Boolean = ((permissionLevel = "3") Or ((permissionLevel = "2") And (orderPhone)) Or ((holdReason = "20") And (bIsBackOrderList)))

        ' Cancel is offered only when a hold already exists. DetermineCancelCheckbox then puts the
        ' placeholders back and reds the date labels.
        chkCancel.Checked = False
        chkCancel.Visible = (listPageData.Count > 0)
        DetermineCancelCheckbox()

        ' With an existing hold, the panel sits at 66, the title reads Change Hold, and both tabs
        ' are shown with the current hold filled in. Otherwise the panel sits at 46 and only the
        ' Hold tab is shown.
        If listPageData.Count > 0 Then
            Dim rowPageData As Classes.Table.Row = listPageData(0)

            pnlSubMain.Location = New Point(pnlSubMain.Location.X, 66)
            Me.Text = "Change Hold"

            ResetPageTabs()

            lblInfoPhysicianValue.Text = rowPageData(PageDataResponseFields.Physician)
            lblInfoReasonValue.Text = rowPageData(PageDataResponseFields.ClinicalOrder_HoldReason_External)
            ' Date and time are joined and trimmed, so a missing time leaves just the date.
            lblInfoStartValue.Text = CStr(rowPageData(PageDataResponseFields.StartDate) + " " + rowPageData(PageDataResponseFields.StartTime)).ToString.Trim
            lblInfoEndValue.Text = CStr(rowPageData(PageDataResponseFields.EndDate) + " " + rowPageData(PageDataResponseFields.EndTime)).ToString.Trim
            txtInfoFindings.Text = rowPageData(PageDataResponseFields.ClinicalOrder_ClinicalFindings)

        Else
            lblInfoPhysicianValue.Text = ""
            lblInfoReasonValue.Text = ""
            lblInfoStartValue.Text = ""
            lblInfoEndValue.Text = ""
            txtInfoFindings.Text = ""

            pnlSubMain.Location = New Point(pnlSubMain.Location.X, 46)
            Me.Text = "Hold Order"

            ResetPageTabs(False)
        End If

        ' A gray label means findings are optional. Only activating a reason with code "1" turns
        ' it red, and btnQueueComplete_Click reads that color.
        lblFindings.ForeColor = Color.Gray
        txtFindings.Text = ""

        ' The phone checkbox is shown only for permission "2", and starts checked when the order
        ' is a phone order.
        chkPhone.Checked = (orderPhone) And (permissionLevel = "2")
        chkPhone.Visible = (permissionLevel = "2")

        SetCompletableMode(bCompletable)

    End Sub

    Private Sub LoadDrugBarData(ByRef listDrugBarData As Classes.Table.List)

        ' Fills myOrder's drug fields first, so the bar bound below shows the current drug.
        UpdateDrugDataFields(listDrugBarData)

        ' Medication orders show the drug bar and push both panels down to 52; other orders hide
        ' it and use 28.
        If myOrder.IsMedication Then
            DrugBarCurrent.DrugData = myOrder
            DrugBarCurrent.Visible = True
            pnlMain.Location = New Point(pnlMain.Location.X, 52)
            pnlInfoMain.Location = New Point(pnlInfoMain.Location.X, 52)
        Else
            DrugBarCurrent.DrugData = Nothing
            DrugBarCurrent.Visible = False
            pnlMain.Location = New Point(pnlMain.Location.X, 28)
            pnlInfoMain.Location = New Point(pnlInfoMain.Location.X, 28)
        End If

    End Sub

    Private Sub SetCompletableMode(ByVal bCompletable As Boolean)
        bApproveAttempt = bCompletable

        If bCompletable Then
            btnQueueComplete.Text = "Complete"
        Else
            btnQueueComplete.Text = "Queue"
        End If

    End Sub

    ''' <summary>
    ''' A Nothing or empty list leaves myOrder's drug fields untouched. Blank cells become 0 or "",
    ''' except DURIcon, which defaults to 9.
    ''' </summary>
    Private Sub UpdateDrugDataFields(ByVal myList As Classes.Table.List)

        If myList Is Nothing Then Exit Sub

        If myList.Count > 0 Then
            Dim row As Classes.Table.Row = myList(0)
            myOrder.ClinicalOrderRx_MedID = Classes.Helper.ConvInt(row(DrugBarDataFields.MedID), 0)
            myOrder.DrugDesc = Classes.Helper.ConvString(row(DrugBarDataFields.DrugDesc), "")
            myOrder.DURIcon = Classes.Helper.ConvInt(row(DrugBarDataFields.DURIcon), 9)
            myOrder.FormData = Classes.Helper.ConvString(row(DrugBarDataFields.FormData), "")
            myOrder.ClassID = Classes.Helper.ConvInt(row(DrugBarDataFields.ClassID), 0)
            myOrder.ClinicalOrder_OrderSelectType = Classes.Helper.ConvInt(row(DrugBarDataFields.OrderSelectType), 0)
        End If

    End Sub

    ''' <summary>
    ''' On success, locks this form and redisplays the bookmarked one. Order select is asked to
    ''' refresh its history tab, and request details is passed True, unlike the plain redisplay done
    ''' by Back.
    ''' </summary>
    Private Sub PerformHoldSaveResponse(ByVal trans As Classes.Comm.Transaction)

        If trans.getErrorCode() <> "0" Or trans.getSessionInvalid() = "3" Then

            FinishedTrans()
            If trans.getErrorCode() <> "0" Then
                DisplayCustomErrorMsgBox("Order Hold could not be saved", trans)
            Else
                MainHelper.PermissionDenied(trans.getErrorText())
            End If

        Else

            FinishedTrans()
            If sFormBookmark = "frmOrderSelect" Then
                FormLock()
                frmOrderSelect.RedisplayForm("RefreshHxTab")
            ElseIf sFormBookmark = "frmResidentOrderHistory" Then
                FormLock()
                Classes.FormRunner.DisplayForm(GetType(frmResidentOrderHistory))
            ElseIf sFormBookmark = "frmRequestDetails" Then
                FormLock()
                frmRequestDetails.RedisplayForm(True)
            Else
                MsgBox("sFormBookmark is invalid.", MsgBoxStyle.Critical, "Error")
            End If

        End If

    End Sub

    ''' <summary>
    ''' A checked Cancel disables the four boxes and blanks them to "", not the placeholders. This
    ''' skips the required-length checks and sends empty dates. Unchecking restores the
    ''' placeholders, which discards any typed values, and reds the labels.
    ''' </summary>
    Private Sub DetermineCancelCheckbox()

        txtStartDate.Enabled = Not chkCancel.Checked
        txtStartTime.Enabled = Not chkCancel.Checked
        txtEndDate.Enabled = Not chkCancel.Checked
        txtEndTime.Enabled = Not chkCancel.Checked

        If chkCancel.Checked Then
            txtStartDate.Text = ""
            txtStartTime.Text = ""
            txtEndDate.Text = ""
            txtEndTime.Text = ""

            lblStart.ForeColor = Color.Gray
            lblEnd.ForeColor = Color.Gray
        Else
            txtStartDate.Text = sStartDateDefaultText
            txtStartTime.Text = sStartTimeDefaultText
            txtEndDate.Text = sEndDateDefaultText
            txtEndTime.Text = sEndTimeDefaultText

            lblStart.ForeColor = Color.Red
            lblEnd.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the tab strip from scratch. With the info tab, the tabs read Hold Info then Change
    ''' Hold; without it, a single Hold tab remains. Index 0 selects Hold Info when it is present.
    ''' </summary>
    Public Sub ResetPageTabs(Optional ByVal bIncludeOrderInfoTab As Boolean = True)

        Dim sHoldTabText As String = "Hold"

        tabMain.Controls.Clear()

        If bIncludeOrderInfoTab Then
            tabMain.Controls.Add(tabOrderInfo)
            tabOrderInfo.Text = "Hold Info"
            sHoldTabText = "Change Hold"
        End If

        tabMain.Controls.Add(tabHold)
        tabHold.Text = sHoldTabText

        tabMain.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Returns False for Nothing as well as for an empty list.
    ''' </summary>
    Private Function RowsExistInList(ByVal myList As Classes.Table.List) As Boolean

        Dim myBool As Boolean = False

        If (Not myList Is Nothing) Then
            If myList.Count > 0 Then
                myBool = True
            End If
        End If

        Return myBool

    End Function

    ''' <summary>
    ''' Error code "2" replaces the message with the server text alone. Otherwise the server text is
    ''' appended, e.g. "Order Hold could not be saved: unknown error" when that text is empty.
    ''' </summary>
    Private Sub DisplayCustomErrorMsgBox(ByVal strMessage As String, ByVal trans As Classes.Comm.Transaction, Optional ByVal strMessageHeader As String = "Error")

        Dim strDisplayText As String = "unknown error"

        If trans.getErrorText() <> "" Then strDisplayText = trans.getErrorText()

        If (trans.getErrorCode() = "2") Then
            strMessage = trans.getErrorText()
        Else
            strMessage &= ": " & strDisplayText
        End If

        MsgBox(strMessage, MsgBoxStyle.Exclamation, strMessageHeader)

    End Sub

    Public Function NeedsCloseConfirm() As Boolean Implements Classes.FormTypes.IFormNeedsCloseConfirm.NeedsCloseConfirm
        ' Always True, so leaving through Back always goes through ConfirmClose.
        Return True
    End Function

    ''' <summary>
    ''' Returns a positive value when the start is later than the end, and 0 when they are equal.
    ''' </summary>
    Private Function DateTimeCompare(ByVal sDateTimeStart As String, ByVal sDateTimeEnd As String) As Integer
        Return DateTime.Compare(OrderSharedMembers.ConvertStringToDateTime(sDateTimeStart), OrderSharedMembers.ConvertStringToDateTime(sDateTimeEnd))
    End Function

    '============================
    '=== Event-Handler Region ===
    '============================

    Private Sub cbxPhysician_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxPhysician.ItemActivated

        ' Row 0 counts as no physician here and in btnQueueComplete_Click, so the list's first row
        ' is never accepted as a choice.
        Dim iRowPointer As Integer = CType(e, Classes.Controls.ItemEventArgs).iRowPointer

        If iRowPointer > 0 Then
            Dim row As Classes.Table.Row = cbxPhysician.List(iRowPointer)
            myOrder.Users_Physician = Convert.ToInt64(row(PhysicianDataResponseFields.PhysicianID))
            myOrder.PhysicianName = row(PhysicianDataResponseFields.PhysicianDesc)
        Else
            myOrder.Users_Physician = 0
            myOrder.PhysicianName = ""
        End If

    End Sub

    Private Sub cbxReason_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxReason.ItemActivated

        ' Reason code "1" makes clinical findings required by turning the label red.
        If (cbxReason.List(cbxReason.SelectedRow)(GenericCBXItem.enumColumns.Code) = "1") Then
            lblFindings.ForeColor = Color.Red
        Else
            lblFindings.ForeColor = Color.Gray
        End If

    End Sub

    Private Sub chkCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCancel.Click
        DetermineCancelCheckbox()
    End Sub

    '============================
    '=== Top Panel Suboptions ===
    '============================

    Private Sub txtStartDate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartDate.GotFocus
        ' Clears the placeholder on entry. LostFocus puts it back and turns off validation when
        ' the box is left empty; otherwise it sets Date or Time validation.
        If txtStartDate.Text = sStartDateDefaultText Then txtStartDate.Text = ""
    End Sub

    Private Sub txtStartDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartDate.LostFocus
        If txtStartDate.Text = "" Then
            txtStartDate.Validation = ""
            txtStartDate.Text = sStartDateDefaultText
        Else
            txtStartDate.Validation = "Date"
        End If
    End Sub

    Private Sub txtStartTime_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartTime.GotFocus
        If txtStartTime.Text = sStartTimeDefaultText Then txtStartTime.Text = ""
    End Sub

    Private Sub txtStartTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartTime.LostFocus
        If txtStartTime.Text = "" Then
            txtStartTime.Validation = ""
            txtStartTime.Text = sStartTimeDefaultText
        Else
            txtStartTime.Validation = "Time"
        End If
    End Sub

    Private Sub txtEndDate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndDate.GotFocus
        If txtEndDate.Text = sEndDateDefaultText Then txtEndDate.Text = ""
    End Sub

    Private Sub txtEndDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndDate.LostFocus
        If txtEndDate.Text = "" Then
            txtEndDate.Validation = ""
            txtEndDate.Text = sEndDateDefaultText
        Else
            txtEndDate.Validation = "Date"
        End If
    End Sub

    Private Sub txtEndTime_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndTime.GotFocus
        If txtEndTime.Text = sEndTimeDefaultText Then txtEndTime.Text = ""
    End Sub

    Private Sub txtEndTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndTime.LostFocus
        If txtEndTime.Text = "" Then
            txtEndTime.Validation = ""
            txtEndTime.Text = sEndTimeDefaultText
        Else
            txtEndTime.Validation = "Time"
        End If
    End Sub

    '========================
    '=== Right Side Fluff ===
    '========================

    Private Sub chkPhone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPhone.Click
        ' Checking the phone box switches the button to Complete and the save to an approve
        ' attempt; unchecking returns it to Queue.
        SetCompletableMode(chkPhone.Checked)
    End Sub

    '=====================================
    '=== Menu-Toolbar Button Processor ===
    '=====================================

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Nothing happens unless the user confirms. Routing matches the save response but passes
        ' no refresh arguments.
        If Not ConfirmClose() Then Exit Sub

        If sFormBookmark = "frmOrderSelect" Then
            FormLock()
            frmOrderSelect.RedisplayForm()
        ElseIf sFormBookmark = "frmResidentOrderHistory" Then
            FormLock()
            Classes.FormRunner.DisplayForm(GetType(frmResidentOrderHistory))
        ElseIf sFormBookmark = "frmRequestDetails" Then
            FormLock()
            frmRequestDetails.RedisplayForm()
        Else
            MsgBox("sFormBookmark is invalid.", MsgBoxStyle.Critical, "Error")
        End If

    End Sub

    Private Sub btnDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        ' Opens order details with the order ID, the current resident's ID, 0, and this form's
        ' type name.
        FormLock()
        frmOrderInfo.DisplayForm(myOrder.ClinicalOrder_ID, Convert.ToInt64(clsResident.Current.Resident_ID), 0, Me.GetType.Name)
    End Sub

    Private Sub btnQueueComplete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQueueComplete.Click

        ' Collects every problem into one message, and nothing is sent while any remain.
        ' Placeholders count as empty, so two untouched boxes give "" and both required messages.
        Dim strErrorString As New StringBuilder
        Dim sNewStartDateTime As String = (IIf(txtStartDate.Text = sStartDateDefaultText, "", txtStartDate.Text).ToString + " " + IIf(txtStartTime.Text = sStartTimeDefaultText, "", txtStartTime.Text).ToString).Trim
        Dim sNewEndDateTime As String = (IIf(txtEndDate.Text = sEndDateDefaultText, "", txtEndDate.Text).ToString + " " + IIf(txtEndTime.Text = sEndTimeDefaultText, "", txtEndTime.Text).ToString).Trim

        If cbxPhysician.SelectedRow = 0 Then
            strErrorString.Append("- Physician is required." & vbNewLine)
        End If

        If cbxReason.SelectedRow = 0 Then
            strErrorString.Append("- Hold Reason is required" & vbNewLine)
        End If

        ' Combined text under 10 characters counts as missing, so a time typed without a date
        ' (e.g. "08:00", length 5) fails.
        If ((chkCancel.Checked = False) And (sNewStartDateTime.Length < 10)) Then
            strErrorString.Append("- Start Date and Time is required" & vbNewLine)
        End If

        If ((chkCancel.Checked = False) And (sNewEndDateTime.Length < 10)) Then
            strErrorString.Append("- End Date and Time is required" & vbNewLine)
        End If

        ' The future check runs only on non-empty values, so a cancel's blanked dates skip it.
        If sNewStartDateTime <> "" Then
            If OrderSharedMembers.DateTimeInFuture(sNewStartDateTime) = False Then
                strErrorString.Append("- Start date/time must be later than now" & vbNewLine)
            End If
        End If

        If sNewEndDateTime <> "" Then
            If OrderSharedMembers.DateTimeInFuture(sNewEndDateTime) = False Then
                strErrorString.Append("- End date/time must be later than now" & vbNewLine)
            End If
        End If

        ' Equal start and end pass, since only a positive comparison is rejected.
        If sNewStartDateTime <> "" And sNewEndDateTime <> "" Then
            If DateTimeCompare(sNewStartDateTime, sNewEndDateTime) > 0 Then
                strErrorString.Append("- End date/time must be later than start date/time" & vbNewLine)
            End If
        End If

        If (((lblFindings.ForeColor).Equals(Color.Red)) And (txtFindings.Text = "")) Then
            strErrorString.Append("- Clinical Findings are required" & vbNewLine)
        End If

        If (strErrorString.Length > 0) Then
            strErrorString.Insert(0, "The following fields must be filled out:" & vbNewLine)
            ' Style 0 shows an OK-only box.
            MsgBox(strErrorString.ToString, 0, "Missing Information")
        Else
            PerformHoldSave()
        End If

    End Sub


    '============================
    '=== Content Fill Section ===
    '============================

    Private Sub txtInfoFindings_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInfoFindings.GotFocus
        ' Moves focus back to the form, so the read-only findings box never keeps the cursor.
        Me.Focus()
    End Sub

    '========================
    '=== Public Classes ===
    '========================
    Public Class GenericCBXItem
        ''' <summary>
        ''' Gives the column indexes (Code 0, Desc 1) used to read the selected row of the reason
        ''' list.
        ''' </summary>
        Public Enum enumColumns
            Code
            Desc
            NumFields
        End Enum
        Public sCode As String
        Public sDesc As String

        Public Sub New(ByVal strCode As String, ByVal strDesc As String)
            Me.sCode = strCode
            Me.sDesc = strDesc
        End Sub
    End Class


End Class
