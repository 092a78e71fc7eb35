' Runs a discontinue-order screen for one order. FormOpener places the order, a deep copy of it
' and a return bookmark on the form. PreDisplay then picks a default physician and sends the
' OrderDCQuery transaction, and its response fills the permission level, drug bar, destinations,
' physicians and reasons, then reapplies any saved discontinue data. The checkbox and combo
' handlers write user edits into the shared order object, and VerifyComplete keeps the button
' caption and close-batch controls in step. Completing validates the form and sends OrderDCSave,
' whose response returns to the bookmarked form, offers to resend as queued, or opens a signature
' or DAW form and sets a flag so FormReveal resends on return.
Option Explicit On 

Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar

Partial Public Class frmOrderDC
    Inherits FormExt
    Implements IMenuStandard
    Implements IToolbarHome
    Implements IToolbarChangeResident
    Implements FormTypes.IFormPreDisplay
    Implements FormTypes.IFormNeedsCloseConfirm
    Implements FormTypes.IFormReusable
    Implements FormTypes.IFormReveal

#Region " Form Mechanics "

#Region " Class Constroctor/Deconstructor "

    ''' <summary>
    ''' Builds the column layouts for the destination list and both combos. Each width is the
    ''' control's designer width minus a fixed margin, so resizing a control in the designer changes
    ''' its column too. TextColumnPointer 1 makes each combo show column 1 (the description) of its
    ''' two-field rows.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        lbxVendor.Columns = New Table.Columns
        ' The description column takes the list width minus 41 pixels, which leaves room for the
        ' ColumnVendorActive image column added next.
        lbxVendor.Columns.Add(New Table.ColumnTextSimple("Description", 1, lbxVendor.Width - 41))
        lbxVendor.Columns.Add(New ColumnVendorActive)

        Dim physicianColumns As New Columns
        physicianColumns.Add(New Table.ColumnTextSimple("Physician", 1, cboPhysician.Width - 22))
        cboPhysician.Columns = physicianColumns
        cboPhysician.TextColumnPointer = 1
        cboPhysician.ListBoxHeight = 120

        Dim reasonColumns As New Table.Columns
        reasonColumns.Add(New Table.ColumnTextSimple("Reason", 1, cboDCReason.Width - 22))
        cboDCReason.Columns = reasonColumns
        cboDCReason.TextColumnPointer = 1
        cboDCReason.ListBoxHeight = 112
    End Sub

    ''' <summary>
    ''' Holds the display arguments until FormRunner has produced the form instance. The constructor
    ''' registers OnFormDisplay as the callback and then displays the form, so the values are copied
    ''' onto the instance inside that callback.
    ''' </summary>
    Private Class FormOpener
        Private myOrder As Order
        Private sFormBookmark As String
        Private bSuppressPageLoad As Boolean

        Public Sub New(ByVal myOrder As Order, ByVal sFormBookmark As String, ByVal bSuppressPageLoad As Boolean)
            Me.myOrder = myOrder
            Me.sFormBookmark = sFormBookmark
            Me.bSuppressPageLoad = bSuppressPageLoad

            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmOrderDC))
            runner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            runner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal runner As FormRunner)
            Dim thisForm As frmOrderDC = DirectCast(runner.GetForm(), frmOrderDC)

            ' When suppressed (RedisplayForm), the form keeps the order, original copy and
            ' bookmark it already holds, so a redisplay relies on an earlier DisplayForm having
            ' set them.
            If bSuppressPageLoad = False Then
                thisForm.myOrder = Me.myOrder
                ' The deep copy is taken at open time, so later edits to myOrder on this screen do
                ' not reach myOrderOriginal.
                thisForm.myOrderOriginal = myOrder.CreateDeepCopy
                thisForm.sFormBookmark = Me.sFormBookmark
            End If
        End Sub
    End Class

#End Region

#Region " Form preparation "

    ''' <summary>
    ''' The FormOpener constructor does all the work, so the local variable exists only to run it.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal myOrder As Order, ByVal sFormBookmark As String)
        Dim opener As New FormOpener(myOrder, sFormBookmark, False)
    End Sub

    Public Shared Sub RedisplayForm()
        ' Nothing is passed for the order and bookmark because the suppress flag makes
        ' OnFormDisplay ignore them.
        Dim opener As New FormOpener(Nothing, Nothing, True)
    End Sub

#End Region

#End Region

#Region " Form Data "

    ''' <summary>
    ''' The order object shared by every handler: the retrieve response fills it, the controls edit
    ''' it and PerformOrderDCSave sends it.
    ''' </summary>
    Private myOrder As Order
    Private myOrderOriginal As Order
    Private sFormBookmark As String

    Private PrinterList As Table.List
    Private DCReasonList As Table.List
    ''' <summary>
    ''' Set in PreDisplay, but the shown code applies it to the order only when the user is a
    ''' physician.
    ''' </summary>
    Private Physician_ID As Long

    Private PhysicianList As Table.List
    Private UserIsPhysician As Boolean = False
    ''' <summary>
    ''' Stays False from PreDisplay until the retrieve response has finished filling the controls.
    ''' The handlers that check it therefore ignore the change events raised while the form is being
    ''' populated.
    ''' </summary>
    Private bPrePopDone As Boolean = False
    ''' <summary>
    ''' Set when a save needs the signature or DAW form. FormReveal clears it and resends the save
    ''' once this form is shown again.
    ''' </summary>
    Private bRetryComplete As Boolean = False

    Private bNoPrinters As Boolean = False

    ''' <summary>
    ''' Taken from the NotDoc column of the order row. btnComplete_Click uses it to ask for
    ''' confirmation before saving.
    ''' </summary>
    Private ShowNotDocWarning As Boolean = False

#End Region

#Region " Enumerators "

    ''' <summary>
    ''' Column positions in the single DrugBarData row. NumFields 7 matches the ParamList(1, 7)
    ''' requested for that table.
    ''' </summary>
    Private Enum OrderDetailDrugDataFields
        MedID
        DrugDesc
        GenericName
        FormData
        DURIcon
        ClassID
        OrderSelectType
        NumFields
    End Enum

    Private Enum ListRow
        ID
        Desc
        NumFields
    End Enum

    ''' <summary>
    ''' Column positions in the single OrderList row. NumFields 18 matches the ParamList(1, 18)
    ''' requested for it.
    ''' </summary>
    Private Enum DCList
        ClinicalOrder_Type  '0
        Approved            'true or false
        Physician           '2
        Description         '3
        Detail              '4
        Qty                 '5
        Days                '6
        Stat                '7
        Stock               '8 true or false
        OneTime             '9 true or false
        Phone               '10 true or false
        DAW                 '11 true or false
        EnteredBy           '12
        DxList              '13
        Resident_ID         '14
        Users_Physician     '15
        BackOrderEntryMode  '16
        NotDoc              '17
        NumFields            '18
    End Enum

    ''' <summary>
    ''' Column positions in the saved discontinue row. NumFields 5 matches the ParamList(1, 5)
    ''' requested.
    ''' </summary>
    Private Enum DCOrderList
        DCReason                'ClinicalOrderDC_ID
        ClinicalOrder_ClinicalFindings
        Phone
        Transcribed             'true or false

        Physician_ID

        NumFields
    End Enum

    ''' <summary>
    ''' Slot indices of the OrderDCQuery transaction. Slots 2 and 3 carry input values and are read
    ''' back as session status and permission level. NumFields 11 equals the count passed to the
    ''' Transaction constructor.
    ''' </summary>
    Private Enum OrderDCRetrieveResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        PermissionLevel
        OrderList
        VendorList
        PrinterList
        PhysicianList
        DCReasonList
        DCOrderList
        DrugBarData
        NumFields
    End Enum

    ''' <summary>
    ''' Slot indices of OrderDCSave; NumFields 16 equals the count passed to its constructor. The
    ''' response reuses the ClinicalOrder_Original slot for the resulting order ID and the
    ''' Destinations slot for a print trigger.
    ''' </summary>
    Private Enum OrderDCSaveParams
        Transaction
        SessionID
        ClinicalOrder_ID
        ClinicalOrder_Original
        Destinations
        ClinicalOrderBatch_ChartCopy
        Printer_ID
        ApproveAttempt
        Users_Physician
        Phone
        ClinicalOrder_ClinicalFindings
        Transcribed
        DCReason
        DeviceType
        Unit_BackOrderEntry
        CloseBatch
        NumFields
    End Enum

    Private Enum enumTabs
        Page1
        Page2
    End Enum

#End Region

#Region " Form Display "

    ''' <summary>
    ''' Runs before each display. It resets the population flag, picks the default physician and
    ''' starts the retrieve, whose asynchronous response completes the form setup.
    ''' </summary>
    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        bPrePopDone = False
        If CInt(Session.Users_Type) = UserTypes.Physician Then
            Physician_ID = Convert.ToInt64(Session.User_ID)
            UserIsPhysician = True
        Else
            ' For users who are not physicians, the value comes from the current resident's
            ' attending and falls back to 0 when it cannot be converted.
            Physician_ID = Helper.ConvLong(clsResident.Current.Attending_ID, 0)
        End If
        PerformOrderDCRetrieve()
    End Sub

    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed

    End Sub

    ''' <summary>
    ''' Called when the form is shown again after a signature or DAW form closes. The flag makes the
    ''' save resend exactly once per request.
    ''' </summary>
    Public Sub FormReveal() Implements FormTypes.IFormReveal.FormReveal
        If bRetryComplete Then
            bRetryComplete = False
            PerformOrderDCSave()
        End If
    End Sub

    Private Sub PerformOrderDCRetrieve()
        PrepareForTrans()

        Dim trans As Transaction
        trans = New Transaction("OrderDCQuery", 3, 11)
        trans.setParameter(OrderDCRetrieveResponseParams.SessionStatus, "")
        ' The PermissionLevel slot carries the order ID in, and the response replaces it with the
        ' user's permission level for that order.
        trans.setParameter(OrderDCRetrieveResponseParams.PermissionLevel, myOrder.ClinicalOrder_ID)
        ' Each setParamIn declares the shape of an expected result table. The second number
        ' matches the row field count: 18, 5 and 7 for the single-row tables, and 2 for the
        ' ID/description lists.
        trans.setParamIn(OrderDCRetrieveResponseParams.OrderList, New ParamList(1, 18))
        trans.setParamIn(OrderDCRetrieveResponseParams.VendorList, New ParamList(16, 4))
        trans.setParamIn(OrderDCRetrieveResponseParams.PrinterList, New ParamList(16, 2))
        trans.setParamIn(OrderDCRetrieveResponseParams.PhysicianList, New ParamList(16, 2))
        trans.setParamIn(OrderDCRetrieveResponseParams.DCReasonList, New ParamList(16, 2))
        trans.setParamIn(OrderDCRetrieveResponseParams.DCOrderList, New ParamList(1, 5))
        trans.setParamIn(OrderDCRetrieveResponseParams.DrugBarData, New ParamList(1, 7))
        trans.run(Me, New TransactionEvent(AddressOf OrderDCRetrieveResponse))
    End Sub

    ''' <summary>
    ''' Handles the OrderDCQuery response. On an error code or a session status of "3" it unlocks
    ''' and reports. Otherwise it fills the order and the controls in order: drug bar, back-order
    ''' entry, destinations, physicians, reasons, saved discontinue data and then the physician
    ''' selection.
    ''' </summary>
    Private Sub OrderDCRetrieveResponse(ByVal trans As Transaction)
        If Helper.ConvInt(trans.getErrorCode(), 0) <> ErrorCodes.Transaction_Successful Then
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Order D/C retrieve failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Order D/C retrieve failed - unknown error")
            End If

        ElseIf trans.getSessionInvalid() = "3" Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText())

        Else
            Dim oList As Table.List
            Dim oRow As Table.Row
            Dim Users_Physician As Long

            myOrder.PermissionLevel = Helper.ConvInt(trans.getParameter(OrderDCRetrieveResponseParams.PermissionLevel), 0)
            ' Only permission level 2 shows the phone checkbox. ShowChecks treats a hidden phone
            ' box as allowing the close-batch option.
            Dim bShow As Boolean = (myOrder.PermissionLevel = 2)
            lblPhone.Visible = bShow
            chkPhone.Visible = bShow

            oList = (trans.getParameter(OrderDCRetrieveResponseParams.OrderList))

            If oList.Count > 0 Then
                oRow = oList(0)
                myOrder.ClinicalOrder_Type = Helper.ConvInt(oRow(DCList.ClinicalOrder_Type), 0)

                Users_Physician = Helper.ConvLong(oRow(DCList.Users_Physician), 0)
                myOrder.Unit_BackOrderEntryMode = Helper.ConvBool(oRow(DCList.BackOrderEntryMode), False)

                'Added for OTOs, discontinued immmediatly so there is no reason allow phone to transcribe
                myOrder.ClinicalOrder_OneTimeOrder = Helper.ConvBool(oRow(DCList.OneTime), False)

                'Added to check for 'Not Documents'
                If CStr(oRow(DCList.NotDoc)) <> "0" Then
                    ShowNotDocWarning = True
                Else
                    ShowNotDocWarning = False
                End If


                Dim isDrug As Boolean = CBool(myOrder.ClinicalOrder_Type = 1)

                Dim oDrugList As Table.List = trans.getParameter(OrderDCRetrieveResponseParams.DrugBarData)

                ' The drug bar is reset to hidden and the panel moved to y 28 before the test, so
                ' a non-drug order never shows an earlier order's drug data. When the bar is
                ' shown, the panel moves down to y 52, 24 pixels lower.
                btnDUR.Enabled = False
                DrugBarCurrent.DrugData = Nothing
                DrugBarCurrent.Visible = False
                pnlMain.Location = New Point(pnlMain.Location.X, 28)

                ' The drug bar is filled only for order type 1 when at least one drug row came
                ' back.
                If (isDrug = True) AndAlso (oDrugList IsNot Nothing) AndAlso (oDrugList.Count > 0) Then
                    Dim drugRow As Table.Row = oDrugList(0)

                    myOrder.ClinicalOrderRx_MedID = Helper.ConvInt(drugRow(OrderDetailDrugDataFields.MedID), 0)
                    myOrder.DrugDesc = Helper.ConvString(drugRow(OrderDetailDrugDataFields.DrugDesc), "")
                    ' Missing or unreadable icon values default to 9. DUR is enabled only when the
                    ' icon is below DURIcons.CannotLoad.
                    myOrder.DURIcon = Helper.ConvInt(drugRow(OrderDetailDrugDataFields.DURIcon), 9)
                    myOrder.FormData = Helper.ConvString(drugRow(OrderDetailDrugDataFields.FormData), "")
                    myOrder.ClassID = Helper.ConvInt(drugRow(OrderDetailDrugDataFields.ClassID), 0)
                    myOrder.ClinicalOrder_OrderSelectType = Helper.ConvInt(drugRow(OrderDetailDrugDataFields.OrderSelectType), 0)

                    btnDUR.Enabled = (Helper.ConvInt(drugRow(OrderDetailDrugDataFields.DURIcon), 9) < DURIcons.CannotLoad)
                    DrugBarCurrent.DrugData = myOrder
                    DrugBarCurrent.Visible = True
                    DrugBarCurrent.BringToFront()
                    pnlMain.Location = New Point(pnlMain.Location.X, 52)
                End If
            End If

            ' Runs while bPrePopDone is still False, so the Checked change it makes is ignored by
            ' the back-order handler.
            FormatBackOrderEntry()

            txtFindings.Text = ""

            lblFindings.ForeColor = Color.Gray

            myOrder.VendorList = trans.getParameter(OrderDCRetrieveResponseParams.VendorList)
            ' Column 2 of each vendor row is the active flag that ValidateForm checks and
            ' ColumnVendorActive toggles. An empty list shows helper text instead.
            If myOrder.VendorList.Count > 0 Then
                lbxVendor.List = myOrder.VendorList
                lbxVendor.BringToFront()
            Else
                lbxVendor.DisplayHelperText("No Destinations were found.")
            End If


            PhysicianList = trans.getParameter(OrderDCRetrieveResponseParams.PhysicianList)

            ' An empty physician list disables the combo, so the only physician the user can end
            ' up with is one already set on the order.
            If PhysicianList.Count <= 0 Then
                cboPhysician.Enabled = False
            Else
                cboPhysician.Enabled = True
                'Fill Physician List
                cboPhysician.List = PhysicianList
                cboPhysician.TextColumnPointer = 1
            End If

            ' A physician user cannot change the physician. Their own ID is written first, so it
            ' takes precedence over the saved values used below.
            If UserIsPhysician Then
                cboPhysician.Enabled = False
                If Physician_ID > 0 Then myOrder.Users_Physician = Physician_ID
            End If


            DCReasonList = trans.getParameter(OrderDCRetrieveResponseParams.DCReasonList)
            cboDCReason.List = DCReasonList
            cboDCReason.Text = Nothing

            Dim oOrder As Table.List = trans.getParameter(OrderDCRetrieveResponseParams.DCOrderList)

            ' The discontinue fields are reset before the saved row is read, so a reused form does
            ' not carry values from a previous order.
            myOrder.DCReason = 0
            myOrder.ClinicalOrder_Phone = False
            myOrder.ClinicalOrder_ClinicalFindings = ""

            ' This runs while bPrePopDone is False, so the close-batch handler exits without
            ' calling ShowChecks.
            chkCloseBatch.Checked = False


            ' Saved discontinue data is applied only when exactly one row came back. Zero or
            ' several rows leave the reset defaults.
            If (oOrder.Count = 1) Then
                Dim dcOrderRow As Table.Row = oOrder(0)
                myOrder.DCReason = Helper.ConvInt(dcOrderRow(DCOrderList.DCReason), 0)
                myOrder.ClinicalOrder_ClinicalFindings = Helper.ConvString(dcOrderRow(DCOrderList.ClinicalOrder_ClinicalFindings), Nothing)
                txtFindings.Text = myOrder.ClinicalOrder_ClinicalFindings
                myOrder.ClinicalOrder_Phone = Helper.ConvBool(dcOrderRow(DCOrderList.Phone), False)

                ' Looks for the reason row whose column 0 matches the saved code. If none matches,
                ' the combo text stays empty but myOrder.DCReason keeps the code, so validation
                ' still passes.
                If myOrder.DCReason > 0 Then
                    Dim i As Integer = 0
                    Dim dcReasonRow As Table.Row

                    Do While i < DCReasonList.Count
                        dcReasonRow = DirectCast(DCReasonList(i), Table.Row)
                        If CInt(dcReasonRow(0)) = myOrder.DCReason Then
                            cboDCReason.SelectedRow = i
                            cboDCReason.Text = dcReasonRow(1)
                            Exit Do
                        End If

                        i += 1
                    Loop
                End If

                If myOrder.Users_Physician = 0 Then
                    myOrder.Users_Physician = Helper.ConvLong(dcOrderRow(DCOrderList.Physician_ID), 0)
                End If
            End If


            ' Physician precedence: the user's own ID if they are a physician, then the saved
            ' row's Physician_ID, then the OrderList Users_Physician. For example, a non-physician
            ' with a saved value of 0 and an order value of 57 ends up with 57.
            If myOrder.Users_Physician = 0 Then
                myOrder.Users_Physician = Users_Physician
            End If

            ' Selects the physician row whose column 0 matches the ID. If no row matches, nothing
            ' is selected and PhysicianName is unchanged, but the order keeps the ID.
            If myOrder.Users_Physician > 0 Then
                Dim i As Integer = 0
                Dim oRow2 As Table.Row

                Do While i < PhysicianList.Count
                    oRow2 = DirectCast(PhysicianList(i), Table.Row)

                    If Convert.ToInt64(oRow2.Item(0)) = myOrder.Users_Physician Then
                        cboPhysician.SelectedRow = i
                        cboPhysician.Text = oRow2(1)
                        myOrder.PhysicianName = oRow2(1)
                        Exit Do
                    End If

                    i += 1
                Loop
            Else
                'At this point in the code cboPhysician.Text
                'should be nothing (unless the code changes to pre-populate
                'the physician when displaying the form
                cboPhysician.Text = Nothing
            End If

            ' Setting chkPhone.Checked raises its handler only when the value changes, and that
            ' handler just copies the same value back. The explicit VerifyComplete that follows
            ' covers the case where no event fires.
            bPrePopDone = True
            chkPhone.Checked = myOrder.ClinicalOrder_Phone
            VerifyComplete()
            FinishedTrans()
        End If
    End Sub

#End Region

#Region " Form Display Display "

    ''' <summary>
    ''' Every close of this form asks for confirmation; btnBack_Click checks it through
    ''' ConfirmClose.
    ''' </summary>
    Public Function NeedsCloseConfirm() As Boolean Implements FormTypes.IFormNeedsCloseConfirm.NeedsCloseConfirm
        NeedsCloseConfirm = True
    End Function

#End Region

#Region " Events "

    ''' <summary>
    ''' This handler has no population guard, so setting the box during load also runs
    ''' VerifyComplete. That updates the Queue/Complete caption and the close-batch visibility.
    ''' </summary>
    Private Sub chkPhone_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPhone.CheckStateChanged
        myOrder.ClinicalOrder_Phone = chkPhone.Checked
        VerifyComplete()
    End Sub

    Private Sub chkCloseBatch_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCloseBatch.CheckStateChanged
        ' Ignored during population. After that, a change reruns ShowChecks, which only shows or
        ' hides the close-batch controls.
        If bPrePopDone = False Then Exit Sub
        ShowChecks()
    End Sub

    Private Sub chkBackOrderEntry_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBackOrderEntry.CheckStateChanged
        If bPrePopDone = False Then Exit Sub

        ' Stores 1 when checked and DOTMode.Normal when cleared. The value is sent as
        ' Unit_BackOrderEntry on save.
        If chkBackOrderEntry.Checked Then myOrder.Unit_BackOrderEntry = 1 Else myOrder.Unit_BackOrderEntry = DOTMode.Normal
    End Sub

#End Region

#Region " Form Events "

    Private Sub cboPhysician_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPhysician.ItemActivated
        ' Changes are taken only after population. A negative selected index leaves the previous
        ' physician on the order.
        If Not bPrePopDone Then Exit Sub

        Dim currentIndex As Integer = cboPhysician.SelectedRow

        If currentIndex >= 0 Then
            Dim physicianRow As Table.Row = PhysicianList(currentIndex)
            myOrder.Users_Physician = Convert.ToInt64(physicianRow(0))
            myOrder.PhysicianName = physicianRow(1)

        End If
    End Sub

    Private Sub cboDCReason_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDCReason.ItemActivated
        If bPrePopDone = False Then Exit Sub

        Dim currentIndex As Integer = cboDCReason.SelectedRow
        If currentIndex >= 0 Then
            Dim dcReasonRow As Table.Row = DCReasonList(currentIndex)
            myOrder.DCReason = CInt(dcReasonRow(0))

            ' A red label marks findings as required, which ValidateForm enforces for the Other
            ' reason. No selection resets the reason to 0, so validation then fails.
            If myOrder.DCReason = enumDCReasonCodes.Other Then
                lblFindings.ForeColor = Color.Red
            Else
                lblFindings.ForeColor = Color.Gray
            End If
        Else
            myOrder.DCReason = 0
        End If

        VerifyComplete()

    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click

        ' A D/C order with DenyRenewal gets an extra warning, and Cancel stops before the normal
        ' close confirmation.
        If myOrder.DenyRenewal = True Then
            Dim sMessage As String
            sMessage = "If you cancel this D/C order, the current order will remain standing" & ControlChars.CrLf & _
                        "with NO renewal issued." & ControlChars.CrLf & _
                        "Are you sure you want to cancel this D/C order?"

            If MsgBoxResult.Cancel = MsgBox(sMessage, MsgBoxStyle.OkCancel Or _
                MsgBoxStyle.Critical Or MsgBoxStyle.Question, "WARNING") Then Exit Sub
        End If

        If Not ConfirmClose() Then Exit Sub

        Me.NavigateToPreviousForm()

    End Sub

    ''' <summary>
    ''' Returns to the form named by the bookmark, locking this form before each redisplay. An
    ''' unknown bookmark only shows an error and leaves this form open. Used by both Back and a
    ''' successful save.
    ''' </summary>
    Private Sub NavigateToPreviousForm()
        Select Case sFormBookmark
            Case "frmOrderSelect"
                FormLock()
                frmOrderSelect.RedisplayForm("RefreshHxTab")
            Case "frmRequestDetails"
                FormLock()
                frmRequestDetails.RedisplayForm(True)
            Case "frmResidentOrderHistory"
                FormLock()
                FormRunner.DisplayForm(GetType(frmResidentOrderHistory))
            Case Else
                MsgBox("Error: Could not redirect to previous form.")
        End Select
    End Sub

    Private Sub btnComplete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        'Validate the form
        Dim sMessage As String
        sMessage = ValidateForm()

        ' ValidateForm returns "" when every check passes, and VB treats Nothing as an empty
        ' string in this comparison, so an empty result goes to the save branch.
        If sMessage <> Nothing Then
            sMessage = "Please enter all required information:" & ControlChars.CrLf & ControlChars.CrLf & sMessage
            MsgBox(sMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Discontinue Order")
        Else
            'This check warns the user of past non-documented administrations
            If ShowNotDocWarning Then
                sMessage = "There are past administrations that have not been documented. " & _
                            "Click OK to continue with the discontinue order and mark all outstanding administrations as " & _
                            "'Not Documented'.  Click 'Cancel' to return to the Discontinue Order page."
                ' OK saves, and the server is told nothing extra here; Cancel returns to the form
                ' without saving.
                If MsgBoxResult.Ok = MsgBox(sMessage, MsgBoxStyle.OkCancel, "Discontinue Order") Then
                    Me.PerformOrderDCSave()
                    Exit Sub
                Else
                    Exit Sub
                End If
            Else
                Me.PerformOrderDCSave()
            End If
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Shows the back-order checkbox only for units where the mode is enabled. Otherwise the order
    ''' value is forced to 0, so a hidden checkbox can never send back-order entry.
    ''' </summary>
    Private Sub FormatBackOrderEntry()

        If myOrder.Unit_BackOrderEntryMode Then
            lblBackOrderEntry.Visible = True
            chkBackOrderEntry.Visible = True
            If myOrder.Unit_BackOrderEntry = DOTMode.Normal Then
                chkBackOrderEntry.Checked = False
            Else
                chkBackOrderEntry.Checked = True
                ' Any value other than Normal is normalised to DOTMode.BackOrder when the form
                ' loads.
                myOrder.Unit_BackOrderEntry = DOTMode.BackOrder
            End If
        Else
            lblBackOrderEntry.Visible = False
            chkBackOrderEntry.Visible = False
            chkBackOrderEntry.Checked = False
            myOrder.Unit_BackOrderEntry = 0
        End If

    End Sub

    Private Sub ShowChecks()
        ' The close-batch option shows when the phone box is hidden or checked. For example, level
        ' 2 with phone unchecked hides it; level 1 or 3 shows it.
        Dim bShow As Boolean = Not chkPhone.Visible Or chkPhone.Checked
        If bShow Then
            ShowCloseBatch()
        Else
            HideCloseBatch()
        End If
    End Sub

    Private Sub ShowCloseBatch()
        chkCloseBatch.Visible = True
        lblCloseBatch.Visible = True
    End Sub

    Private Sub HideCloseBatch()
        chkCloseBatch.Visible = False
        lblCloseBatch.Visible = False
        ' Hiding also unchecks the box, so a hidden close-batch option is always sent as False.
        chkCloseBatch.Checked = False
    End Sub

    Private Sub VerifyComplete()
        Dim sText As String = "Complete"
        Dim bDCReasonIsOTO As Boolean = False
        ' Caption rule: reason code 20 on a one-time order always gives "Complete". Otherwise
        ' level 1, or level 2 without phone, gives "Queue". For example, level 2 with phone
        ' checked gives "Complete", and so does level 3.
        If myOrder.ClinicalOrder_OneTimeOrder And myOrder.DCReason = 20 Then bDCReasonIsOTO = True
        If bDCReasonIsOTO = False And (CBool(myOrder.PermissionLevel = 1 Or (myOrder.PermissionLevel = 2 And Not myOrder.ClinicalOrder_Phone))) Then
            sText = "Queue"
        End If

        ShowChecks()

        ' The caption is assigned only when it differs, so repeated calls leave the button
        ' untouched.
        If btnComplete.Text <> sText Then btnComplete.Text = sText

    End Sub

    ''' <summary>
    ''' Collects one CrLf-terminated line per failed rule: no active destination, no physician, no
    ''' reason, or reason Other with empty findings. Returns "" when every rule passes.
    ''' </summary>
    Private Function ValidateForm() As String
        Dim iIndex As Integer
        Dim sMessage As String = ""

        Dim bState As Boolean = False
        With myOrder
            For iIndex = 0 To .VendorList.Count - 1
                Dim VendorRow As Table.Row = .VendorList(iIndex)

                ' Column 2 is the active flag toggled by ColumnVendorActive. The first active row
                ' ends the scan.
                If Helper.ConvBool(VendorRow(2), False) Then
                    bState = True
                    Exit For
                End If
            Next iIndex
        End With

        If bState = False Then sMessage = "- You must specify at least one destination." & ControlChars.CrLf

        If myOrder.Users_Physician = 0 Then sMessage &= "- You must specify a physician before completing this order." & ControlChars.CrLf

        If myOrder.DCReason = 0 Then
            sMessage &= "- You must enter a reason for discontinuing this order." & ControlChars.CrLf
        ElseIf myOrder.DCReason = enumDCReasonCodes.Other And txtFindings.Text = "" Then
            sMessage &= "- If you select 'Other' as the reason for discontinuing this order, you must enter Clinical Findings." & ControlChars.CrLf
        End If

        Return sMessage
    End Function

    Private Sub btnDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetails.Click

        FormLock()
        ' This form's type name is passed as the bookmark so the details form can return here. The
        ' form is locked before the other form opens.
        frmOrderInfo.DisplayForm(Me.myOrder.ClinicalOrder_ID, Convert.ToInt64(clsResident.Current.Resident_ID), 0, Me.GetType.Name)

    End Sub

    Private Sub btnDUR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDUR.Click
        FormLock()
        frmDURAlert.DisplayForm(myOrder, Me.GetType.Name)
    End Sub

    ''' <summary>
    ''' Called from Complete, from the not-documented confirmation, from the ReturnAndApprove retry
    ''' and from FormReveal after a signature or DAW form.
    ''' </summary>
    Private Sub PerformOrderDCSave()
        ' Findings and destinations are read from the controls first, so the request carries the
        ' latest edits, including vendor toggles made in the list.
        myOrder.ClinicalOrder_ClinicalFindings = txtFindings.Text
        myOrder.VendorList = lbxVendor.List

        PrepareForTrans("Saving record...")

        Dim trans As Transaction
        trans = New Transaction("OrderDCSave", 16, 4)

        Dim bApproveAttempt As Boolean

        ' Approval is attempted for one-time orders, level 3, or level 2 with phone. Example:
        ' level 1 on an order that is not one-time gives False, so the order is sent to queue.
        bApproveAttempt = myOrder.ClinicalOrder_OneTimeOrder Or myOrder.PermissionLevel = 3 Or (myOrder.PermissionLevel = 2 And myOrder.ClinicalOrder_Phone)

        ' Slots 2 and 3 are ClinicalOrder_ID and ClinicalOrder_Original: the ID slot goes out
        ' empty and the order ID goes in the Original slot.
        trans.setParameter(2, "")
        trans.setParameter(3, myOrder.ClinicalOrder_ID)
        trans.setParameter(OrderDCSaveParams.Destinations, myOrder.CreateDestinations)
        trans.setParameter(OrderDCSaveParams.ClinicalOrderBatch_ChartCopy, False)
        trans.setParameter(OrderDCSaveParams.Printer_ID, myOrder.Printer_ID)
        trans.setParameter(OrderDCSaveParams.ApproveAttempt, bApproveAttempt)
        trans.setParameter(OrderDCSaveParams.Users_Physician, myOrder.Users_Physician)
        trans.setParameter(OrderDCSaveParams.Phone, myOrder.ClinicalOrder_Phone)
        trans.setParameter(OrderDCSaveParams.ClinicalOrder_ClinicalFindings, myOrder.ClinicalOrder_ClinicalFindings)
        trans.setParameter(OrderDCSaveParams.DCReason, myOrder.DCReason)
        trans.setParameter(OrderDCSaveParams.DeviceType, DeviceType.Handheld)
        trans.setParameter(OrderDCSaveParams.Unit_BackOrderEntry, myOrder.Unit_BackOrderEntry)
        trans.setParameter(OrderDCSaveParams.CloseBatch, chkCloseBatch.Checked)

        trans.run(Me, New TransactionEvent(AddressOf ParseOrderDCSaveResponse))
    End Sub

    Private Sub ParseOrderDCSaveResponse(ByVal trans As Transaction)
        ' Unlocks before any message box, navigation or resend, so every branch below starts after
        ' the transaction has ended.
        FinishedTrans()

        Dim errorNumber As Integer = Helper.ConvInt(trans.getErrorCode(), 0)
        Dim errorMessage As String = Helper.ConvString(trans.getErrorText, "")

        Select Case errorNumber
            Case ErrorCodes.Transaction_Successful
                If errorMessage <> "" Then MsgBox(errorMessage, MsgBoxStyle.Exclamation, "Order Confirmation Warning")
                'Ignore clinicalOrder_ID from response and set myOrder
                myOrder.ClinicalOrder_ID = Helper.ConvLong((trans.getParameter(OrderDCSaveParams.ClinicalOrder_Original)), 0)
                Dim printTrigger As String = Helper.ConvString(trans.getParameter(OrderDCSaveParams.Destinations), Nothing)
                If printTrigger <> Nothing Then
                    Helper.PrintMgrTrigger.ParseTrigger(printTrigger)
                End If
                Me.NavigateToPreviousForm()
            Case ErrorCodes.General_Failure
                If errorMessage = "" Then
                    MsgBox("Unknown error.", MsgBoxStyle.Critical, "Order Confirmation Error")
                Else
                    MsgBox(errorMessage, MsgBoxStyle.Critical, "Order Confirmation Error")
                End If
            Case ErrorCodes.ReturnAndApprove
                ' Only approval attempts by level 2 with phone or by level 3 are offered a retry.
                ' On OK, phone is cleared and the level dropped to 1, so the resend goes to queue
                ' unless the order is one-time.
                If (myOrder.PermissionLevel = 2 And myOrder.ClinicalOrder_Phone) Or myOrder.PermissionLevel = 3 Then
                    errorMessage += ControlChars.CrLf & "Do you want to queue the order?"
                    If MsgBoxResult.Ok = MsgBox(errorMessage, CType(MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, MsgBoxStyle), "Order Confirmation Warning") Then
                        chkPhone.Checked = False
                        myOrder.ClinicalOrder_Phone = False
                        myOrder.PermissionLevel = 1
                        VerifyComplete()
                        Me.PerformOrderDCSave()
                    End If
                Else
                    MsgBox(errorMessage, MsgBoxStyle.Critical, "Order Confirmation Error")
                End If
            Case ErrorCodes.SignatureRequired
                ' The flag is set before the signature form opens with HideAndShow, so FormReveal
                ' resends the save when this form comes back.
                bRetryComplete = True
                MsgBox(errorMessage, MsgBoxStyle.Exclamation, "Order Confirmation Warning")
                Dim callingFormRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmOrderSignature))
                callingFormRunner.SetLastHandler(FormRunner.LastHandler.HideAndShow)
                callingFormRunner.DisplayForm()
            Case ErrorCodes.InsufficientDAWPermission
                bRetryComplete = True
                MsgBox(errorMessage, MsgBoxStyle.Exclamation, "Order Confirmation Warning")
                ' The DAW form receives the server's message text through Session.DAW_Token. The
                ' retry then follows the same reveal-and-resend path as the signature case.
                Session.DAW_Token = errorMessage
                Dim callingFormRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmOrderDAW))
                callingFormRunner.SetLastHandler(FormRunner.LastHandler.HideAndShow)
                callingFormRunner.DisplayForm()
            Case Else
                If errorMessage = "" Then
                    MsgBox("Unknown error.", MsgBoxStyle.Critical, "Order Confirmation Error")
                Else
                    MsgBox(errorMessage, MsgBoxStyle.Critical, "Order Confirmation Error")
                End If
        End Select

    End Sub

#End Region

#Region " Subclasses "

    ''' <summary>
    ''' An image column that shows the active flag in column 2 of a vendor row and toggles it when
    ''' clicked.
    ''' </summary>
    Public Class ColumnVendorActive
        Inherits Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal vendorRow As Table.Row) As String
            If IsNothing(vendorRow) Then Return Nothing

            ' A null row shows no image; any other row shows the checked icon when column 2
            ' converts to True.
            If Helper.ConvBool(vendorRow(2), False) Then
                Return "IconCheck.gif"
            Else
                Return "IconUnchecked.gif"
            End If
        End Function

        Private Sub Active_ColumnMouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim vendorRow As Table.Row = e.List(e.RowPointer)
            If IsNothing(vendorRow) Then Exit Sub

            ' Cancels the list's default mouse handling. The flag is then flipped as the strings
            ' "1" and "0", and OnNewContents redraws the list so the icon follows the new value.
            e.Cancel = True
            If Helper.ConvBool(vendorRow(2), False) Then
                vendorRow(2) = "0"
            Else
                vendorRow(2) = "1"
            End If

            DirectCast(e.lbxControl, ListBoxExt).OnNewContents()
        End Sub
    End Class

#End Region

End Class
