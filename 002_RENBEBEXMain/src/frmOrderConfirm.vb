' Shows a three-tab confirmation screen for one Order and sends it to the server as a queued or
' completed order. The shared DisplayForm and RedisplayForm go through FormOpener, which passes
' the order, a suppress-load flag and the calling form to the form instance FormRunner supplies.
' PreDisplay then fills the tabs unless that flag is set. Page 3 controls update the order and
' each other through DAWUpdate and MakeOrderCompletable, and bApproveAttempt holds the
' queue-versus-complete choice. The Queue/Complete button, enabled only on the third tab,
' validates input and then calls PerformOrderSave, whose response either reports an error or moves
' on to the resident summary.
Imports System.Text
Imports RENBEBEX.Classes

Public Class frmOrderConfirm
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.Menu.IMenuStandard, Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.Toolbar.IToolbarHome, RENBEBEX.Classes.FormTypes.IFormReusable, RENBEBEX.Classes.Toolbar.IToolbarChangeResident, RENBEBEX.Classes.FormTypes.IFormNeedsCloseConfirm

#Region "Page Loader Code"

    ''' <summary>
    ''' Opens the form for a fresh page load and records the calling form so Cancel can route back
    ''' to it. The FormOpener is not kept; all its work happens in its constructor and in the
    ''' OnFormDisplay callback.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal myOrder As Order, ByVal frmCallingForm As RENBEBEX.Classes.Controls.FormExt)
        Dim myOpener As New FormOpener(myOrder, False, frmCallingForm)
    End Sub

    ''' <summary>
    ''' Passes True for bSuppressPageLoad, so PreDisplay skips InitializePage and the controls keep
    ''' their values. It also passes Nothing for the caller, which OnFormDisplay ignores while
    ''' suppressing, so the form's existing frmCallingForm is left untouched.
    ''' </summary>
    Public Shared Sub RedisplayForm(ByVal myOrder As Order)
        Dim myOpener As New FormOpener(myOrder, True, Nothing)
    End Sub

    ''' <summary>
    ''' Carries the arguments until FormRunner hands over the form instance, because the form's
    ''' private fields can only be set once that instance exists.
    ''' </summary>
    Private Class FormOpener

#Region "Local Variables"
        Private myOrder As Order
        Private bSuppressPageLoad As Boolean
        Private frmCallingForm As RENBEBEX.Classes.Controls.FormExt
#End Region

        Public Sub New(ByVal myOrder As Order, ByVal bSuppressPageLoad As Boolean, ByVal frmCallingForm As RENBEBEX.Classes.Controls.FormExt)
            Me.myOrder = myOrder
            Me.bSuppressPageLoad = bSuppressPageLoad
            Me.frmCallingForm = frmCallingForm

            ' The callback is registered before DisplayForm is called so it is already in place
            ' when the runner shows the form.
            Dim [myClass] As Classes.FormRunner = Classes.FormRunner.GetFormRunner(GetType(frmOrderConfirm))
            [myClass].SetOnFormDisplay(New Classes.FormRunnerEvent(AddressOf OnFormDisplay))
            [myClass].DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal myFormRunner As Classes.FormRunner)
            With DirectCast(myFormRunner.GetForm, frmOrderConfirm)
                .myOrder = myOrder
                .bSuppressPageLoad = bSuppressPageLoad
                ' Only a fresh load replaces the caller; on a redisplay the form keeps whatever
                ' caller it already holds, so Cancel still follows the original entry route.
                If bSuppressPageLoad = False Then
                    .frmCallingForm = frmCallingForm
                End If
            End With
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' Column layout is built once per instance here rather than in InitializePage. The send-to
    ''' list gets a 125-wide vendor description column and a toggle icon column.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        lbxSendTo.Columns = New RENBEBEX.Classes.Table.Columns
        lbxSendTo.Columns.Add(New SendToDescriptionColumn(Me, 125))
        lbxSendTo.Columns.Add(New SendToToggleIconColumn(Me))
        ' Off-formulary rows store the code in field 0 and the description in field 1 (see
        ' LoadOffFormularyList), matching the field numbers given to these two columns;
        ' TextColumnPointer is set to 1, the description field.
        cbxOffFormulary.Columns = New RENBEBEX.Classes.Table.Columns
        cbxOffFormulary.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Desc", 1, 190))
        cbxOffFormulary.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 15))
        cbxOffFormulary.TextColumnPointer = 1
    End Sub

#Region "Form Threading"

    ''' <summary>
    ''' Left empty; what survives a redisplay is governed by bSuppressPageLoad in PreDisplay.
    ''' </summary>
    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

#End Region

#Region "Initialization Functions"

    ''' <summary>
    ''' Resets every tab only for a fresh open; with the flag set, the user's earlier entries stay
    ''' as they were.
    ''' </summary>
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        If Me.bSuppressPageLoad = False Then
            Me.InitializePage()
        End If
    End Sub

    ''' <summary>
    ''' DUR stays enabled only while DURIcon is below 9 (for example, 8 enables it and 9 disables
    ''' it), and Alt only for medications. bApproveAttempt and the "Queue" caption are reset before
    ''' InitializeTab3 because that method ends in MakeOrderCompletable, which may flip both to the
    ''' completable state.
    ''' </summary>
    Private Sub InitializePage()
        Me.btnDUR.Enabled = (myOrder.DURIcon < 9)
        Me.btnAlt.Enabled = myOrder.IsMedication
        ' Changing SelectedIndex can raise tabMain_SelectedIndexChanged, which sets the button's
        ' Enabled state from the tab.
        Me.tabMain.SelectedIndex = PageTabs.Page1
        bApproveAttempt = False
        Me.btnQueueComplete.Text = "Queue"
        Me.InitializeTab1()
        Me.InitializeTab2()
        Me.InitializeTab3()
        ' Disabled last so the button stays off until the user reaches page 3, whatever the
        ' handlers above did.
        Me.btnQueueComplete.Enabled = False
    End Sub

#Region "Tab Initialization"

    ''' <summary>
    ''' Medications show the drug bar and SIG text, and other orders show the order type and detail.
    ''' Rehab orders also show the precaution panel and replace the detail with a composed summary.
    ''' </summary>
    Private Sub InitializeTab1()
        Me.lblPhysicianValue.Text = myOrder.Physician
        Me.txtSched.Text = myOrder.Sched_Desc
        Me.txtStartDate.Text = sStartDateDefaultText
        Me.txtStartTime.Text = sStartTimeDefaultText
        Me.chkLockSched.Checked = False
        ' Locking the schedule only makes sense when a schedule description exists, so an empty
        ' Sched_Desc disables the checkbox.
        Me.chkLockSched.Enabled = IIf(myOrder.Sched_Desc = "", False, True)
        Me.pnlPrecaution.Visible = False

        If myOrder.IsMedication Then
            Me.DrugBarCurrent.DrugData = myOrder
            Me.DrugBarCurrent.Visible = True
            Me.DrugBarCurrent.BringToFront()
            Me.txtSIGDetail.Text = myOrder.ClinicalOrderRx_SIG
            Me.lblSIGDetail.Text = "SIG:"
        Else
            Me.DrugBarCurrent.DrugData = Nothing
            Me.DrugBarCurrent.Visible = False
            Me.lblOrderType.BringToFront()
            Me.lblOrderType.Text = myOrder.ClinicalOrder_Type_External
            Me.txtSIGDetail.Text = myOrder.ClinicalOrder_Detail
            Me.lblSIGDetail.Text = "Order:"
            If myOrder.IsRehab Then
                Me.pnlPrecaution.Visible = True
                Me.pnlPrecaution.BringToFront()
                Me.txtPrecaution.Text = myOrder.ClinicalOrderRehab_Precaution
                ' Builds "Discipline Service for Duration DurationType Detail". For example,
                ' duration "3" with type "Week" gives "... for 3 Weeks ...", while "1" gives
                ' "Week". The plural s is added only when ConvInt yields more than 1.
                Dim sb As New System.Text.StringBuilder
                sb.Append(myOrder.ClinicalOrderRehab_Discipline_External & " " & myOrder.ClinicalOrderRehab_Service_External)
                ' An empty duration drops the whole "for" clause. Trim then removes the stray
                ' spaces left when the leading or trailing parts are empty.
                If myOrder.ClinicalOrderRehab_Duration <> "" Then
                    sb.Append(" for " & myOrder.ClinicalOrderRehab_Duration & " " & myOrder.ClinicalOrderRehab_DurationType_External)
                    If Helper.ConvInt(myOrder.ClinicalOrderRehab_Duration, 0) > 1 Then
                        sb.Append("s")
                    End If
                End If
                sb.Append(" " & myOrder.ClinicalOrder_Detail)
                Me.txtSIGDetail.Text = sb.ToString().Trim()
            End If

        End If

    End Sub

    Private Sub InitializeTab2()
        Me.txtProtocol.Text = myOrder.ClinicalOrder_Protocol
        Me.txtMonitor.Text = myOrder.Monitor_Desc
        Me.txtDxFind.Text = myOrder.DxFind_Desc
        ' The helper text is set first, and the list is assigned only when the order has at least
        ' one vendor.
        Me.lbxSendTo.DisplayHelperText("No vendors exist.")
        If myOrder.VendorList Is Nothing = False AndAlso myOrder.VendorList.Count > 0 Then
            Me.lbxSendTo.List = myOrder.VendorList
        End If

        ' Rehab-activated orders hide the protocol/monitor panel and move the Dx/send-to panel up
        ' to y=50 into its space. Otherwise the panel goes back to y=124, and X is kept in both
        ' cases.
        Me.pnlProtMonitor.Visible = Not myOrder.RehabActivated

        If myOrder.RehabActivated Then
            Me.pnlDxSendTo.Location = New Point(Me.pnlDxSendTo.Location.X, 50)
        Else ' Default Location...
            Me.pnlDxSendTo.Location = New Point(Me.pnlDxSendTo.Location.X, 124)
        End If

    End Sub

    ''' <summary>
    ''' The stock, e-kit and night checkboxes follow a type code. With 0 the box shows the order's
    ''' value, with 1 it shows the box (stock forced checked), and with 2 it is hidden and disabled
    ''' (stock still forced checked).
    ''' </summary>
    Private Sub InitializeTab3()
        chkLOA.Visible = myOrder.IsMedication
        chkLOA.Checked = myOrder.ClinicalOrder_LOA
        chkPhone.Checked = False
        ' The phone checkbox appears only at permission level 2. Checking it is what lets a
        ' level-2 user complete rather than queue.
        chkPhone.Visible = (myOrder.PermissionLevel = 2)
        chkCloseBatch.Checked = False
        ' MakeOrderCompletable at the end of this method sets chkCloseBatch's visibility again,
        ' using its own rule.
        chkCloseBatch.Visible = ((Helper.ConvInt(myOrder.OrderBatchWaitPeriod, 0) <> 0) Or (myOrder.PermissionLevel = 3))
        ' Example: StockType 2 gives Checked=True, Visible=False and Enabled=False, so a hidden
        ' box is still sent as True. Any code above 2 falls back to the order's
        ' ClinicalOrder_Stock, hidden but enabled.
        chkStock.Checked = ((myOrder.ClinicalOrder_Stock = True) Or (myOrder.StockType = 1) Or (myOrder.StockType = 2))
        chkStock.Visible = ((myOrder.StockType = 0) Or (myOrder.StockType = 1))
        chkStock.Enabled = Not (myOrder.StockType = 2)

        ' The reason list is built once per form instance and reused on later initialisations.
        If cbxOffFormulary.List Is Nothing Then
            LoadOffFormularyList()
        End If
        ' Row 0 is the blank entry, which everywhere else in this form means that no reason has
        ' been chosen.
        cbxOffFormulary.SelectedRow = 0
        cbxOffFormulary.Text = sOffFormularyDefaultText

        Me.txtJustification.Enabled = False                     'Enabled only if a valid Off-Formulary reason has been selected.
        Me.txtJustification.Text = sJustificationDefaultText    'Default text

        chkDAW.Checked = myOrder.ClinicalOrderRx_DAW
        chkDAW.Visible = myOrder.IsMedication

        ' DAWUpdate decides whether the off-formulary controls are needed; non-medications always
        ' have them hidden and reset.
        If myOrder.IsMedication Then
            DAWUpdate(myOrder.ClinicalOrderRx_DAW)
        Else ' not a med
            ResetOffFormularyControls()
        End If

        chkEKit.Checked = myOrder.ClinicalOrderRx_EKitUsed
        ' Same pattern as stock, but Checked comes only from the order's e-kit flag and is not
        ' forced by the type.
        chkEKit.Visible = ((myOrder.EKitType = 0) Or (myOrder.EKitType = 1))
        chkEKit.Enabled = Not (myOrder.EKitType = 2)
        Me.txtEKitID.Visible = False
        Me.txtEKitID.Text = sEKitIDDefaultText
        chkNight.Checked = Helper.ConvBool(myOrder.ClinicalOrderRx_NightPharmacy, False)
        chkNight.Visible = ((myOrder.NightType = 0) Or (myOrder.NightType = 1))
        chkNight.Enabled = Not (myOrder.NightType = 2)
        Me.txtDosage.Visible = False
        Me.txtDosage.Text = sDosageDefaultText
        ' Shows the stored control number or the placeholder. The box is visible only when
        ' DEAClass is above 0.
        Me.txtControlNumber.Text = IIf(myOrder.ClinicalOrderRx_ControlNum = "", sControlNumberDefaultText, myOrder.ClinicalOrderRx_ControlNum).ToString
        Me.txtControlNumber.Visible = (myOrder.DEAClass > 0)
        chkBackOrder.Checked = False
        chkBackOrder.Visible = myOrder.Unit_BackOrderEntryMode
        ' VB gives And higher precedence than Or, so this reads level 3 Or (level 2 And
        ' ClinicalOrder_Phone). Example: level 2 without the phone flag passes False, and the
        ' button reads "Queue".
        MakeOrderCompletable(myOrder.PermissionLevel = 3 Or myOrder.PermissionLevel = 2 And myOrder.ClinicalOrder_Phone)
    End Sub    'INITIALIZETAB3

    ''' <summary>
    ''' Fills a fixed list whose first entry is blank, so SelectedRow 0 means no reason. The code
    ''' goes into field 0, which SetDropdownViaStringValue matches against and PerformOrderSave
    ''' sends; code "10" is "Other", which btnQueueComplete_Click requires a justification for.
    ''' </summary>
    Private Sub LoadOffFormularyList()
        Dim res As Integer
        Dim curRow As RENBEBEX.Classes.Table.Row

        cbxOffFormulary.List = New RENBEBEX.Classes.Table.List(GenericCBXItem.enumColumns.NumFields)

        Dim listCBXItems As New ArrayList

        ' Row order here is display order, and the blank row must stay first because row 0 is the
        ' "no reason" row.
        listCBXItems.Add(New GenericCBXItem("", ""))
        listCBXItems.Add(New GenericCBXItem("1", "Adverse interaction"))
        listCBXItems.Add(New GenericCBXItem("5", "Inappropriate"))
        listCBXItems.Add(New GenericCBXItem("4", "Not indicated"))
        listCBXItems.Add(New GenericCBXItem("10", "Other"))
        listCBXItems.Add(New GenericCBXItem("2", "Potential adverse effects"))
        listCBXItems.Add(New GenericCBXItem("3", "Unfamiliar medication"))
        listCBXItems.Add(New GenericCBXItem("6", "Unsuccessful in the past"))

        ' Adds the fields in the same order as GenericCBXItem.enumColumns: Code first, then Desc.
        For res = 0 To listCBXItems.Count - 1
            curRow = New RENBEBEX.Classes.Table.Row(GenericCBXItem.enumColumns.NumFields)
            curRow.Add(DirectCast(listCBXItems(res), GenericCBXItem).sCode)
            curRow.Add(DirectCast(listCBXItems(res), GenericCBXItem).sDesc)
            cbxOffFormulary.List.Add(curRow)
        Next

    End Sub

    ''' <summary>
    ''' Uses FormDAW or FormNoDAW, depending on the DAW choice, as the status. A status of 3, 5 or
    ''' 10 calls for a reason unless OffFormularyTrackingType is 2. Example: DAW off, FormNoDAW 5
    ''' and tracking type 1 show the dropdown and justification, and the page 3 checkboxes move down
    ''' to y=124.
    ''' </summary>
    Private Sub DAWUpdate(ByVal bDAWChecked As Boolean)
        Dim bRequireOffFormWhy As Boolean
        Dim iDAWDefault As Integer
        Me.DrugBarCurrent.Invalidate()
        ' GetPBMMessageText reads myOrder's DAW flag, not this parameter, which is why
        ' chkDAW_Click updates the order before calling here.
        Me.SetFormularyMessageState(GetPBMMessageText())
        'set default value based on DAW
        If bDAWChecked = True Then
            iDAWDefault = myOrder.FormDAW
        Else
            iDAWDefault = myOrder.FormNoDAW
        End If 'DEFAULT

        'show the dropdown list if result <= OFFFORMULARY stat
        If iDAWDefault = 10 Or iDAWDefault = 5 Or iDAWDefault = 3 Then
            bRequireOffFormWhy = True
        Else
            bRequireOffFormWhy = False
        End If

        'IF OFFFORM is required and IF (formulary reason needs to enter, tell it if the reason is needed entered)
        If bRequireOffFormWhy = True And myOrder.OffFormularyTrackingType <> 2 Then
            Me.cbxOffFormulary.Visible = True
            ' A stored reason of 0 leaves the current selection alone. Any other value selects the
            ' row whose code field equals that number written as text.
            If myOrder.ClinicalOrderRx_OffFormularyReason <> 0 Then
                SetDropdownViaStringValue(Me.cbxOffFormulary, 0, myOrder.ClinicalOrderRx_OffFormularyReason.ToString())  'should be an int
            End If
            Me.txtJustification.Visible = True  'set to true so user will see it even if it is not needed.
            Me.txtJustification.Text = myOrder.ClinicalOrderRx_MedicalJustification
            Me.pnlPage3Checkboxes.Location = New Point(Me.pnlPage3Checkboxes.Location.X, 124)
        Else
            ResetOffFormularyControls(True)
        End If

    End Sub    'DAWUPDATE

    'Off Formulary
    Private Sub ResetOffFormularyControls(Optional ByVal bReset As Boolean = True)
        ' Hides the reason and justification boxes, returns them to the blank row and
        ' placeholders, and moves the page 3 checkboxes up to y=52 into the space they leave.
        Me.cbxOffFormulary.Visible = False
        Me.cbxOffFormulary.SelectedRow = 0
        Me.cbxOffFormulary.Text = sOffFormularyDefaultText
        Me.txtJustification.Text = sJustificationDefaultText
        Me.txtJustification.Visible = False
        Me.pnlPage3Checkboxes.Location = New Point(Me.pnlPage3Checkboxes.Location.X, 52)
    End Sub

    'Button Control
    Private Sub MakeOrderCompletable(ByVal bCompletable)
        ' bCompletable is declared without a type, so ConvBool turns it into a Boolean with False
        ' as the fallback. The result becomes bApproveAttempt, which is sent as transaction
        ' parameter 4.
        bApproveAttempt = Helper.ConvBool(bCompletable, False)

        If bApproveAttempt Then
            btnQueueComplete.Text = "Complete"
            ' This test only checks for non-empty text, whereas InitializeTab3 uses ConvInt <> 0.
            ' A wait period of "0" therefore shows close-batch here once the order is completable.
            If myOrder.OrderBatchWaitPeriod <> "" Then
                chkCloseBatch.Visible = True
            Else
                chkCloseBatch.Checked = False
                chkCloseBatch.Visible = False
            End If
            ' Auto-DC follows the order only when completing, and it is forced off when the order
            ' does not allow it.
            chkAutoDC.Enabled = myOrder.AutoDCEnabled
            If Not myOrder.AutoDCEnabled Then
                chkAutoDC.Checked = False
            End If
        Else
            chkCloseBatch.Checked = False
            chkCloseBatch.Visible = False
            chkAutoDC.Enabled = False
            chkAutoDC.Checked = False
            btnQueueComplete.Text = "Queue"
        End If

    End Sub

#End Region

#End Region

#Region "Perform Order Save"


    ''' <summary>
    ''' Joins field 0 of every row whose field 4 is "1" with commas. Example: rows A=1, B=0 and C=1
    ''' give "A,C". An empty or missing list gives "".
    ''' </summary>
    Private Function GetVendorListDestinations() As String
        Dim res As Integer
        Dim sVendorList As New StringBuilder
        Dim sString As String
        If lbxSendTo.List Is Nothing = False Then
            For res = 0 To lbxSendTo.List.Count - 1
                ' Field 4 holds "1" or "0" as written by SendToToggleIconColumn's mouse handler.
                If lbxSendTo.List(res)(4) = "1" Then     'if WasClicked column of ListBox = 1
                    ' Length is used as a Boolean, so any non-zero length adds the comma before
                    ' the next entry.
                    If sVendorList.Length Then
                        sVendorList.Append(",")
                    End If
                    sVendorList.Append(lbxSendTo.List(res)(0))
                End If
            Next
        End If
        sString = sVendorList.ToString
        Return sString
    End Function

    ''' <summary>
    ''' Positions of the response fields read in PerformOrderSaveResponse. NumFields (4) sizes the
    ''' response.
    ''' </summary>
    Private Enum OrderSaveResponseParams
        ErrorCode
        ErrorText
        ErrorLogic
        SessionState
        NumFields
    End Enum

    ''' <summary>
    ''' Values match tabMain's tab order, so Page3 is index 2.
    ''' </summary>
    Private Enum PageTabs
        Page1
        Page2
        Page3
        NumFields
    End Enum

    ''' <summary>
    ''' Parameters are positional, so each index must line up with what the server's
    ''' "OrderSelectProductFinalSave" expects. The response is handled asynchronously by
    ''' PerformOrderSaveResponse.
    ''' </summary>
    Public Sub PerformOrderSave()
        Dim paramCount As Integer
        Dim respParamCount As Integer

        paramCount = 28     'mod for discretized order as of 3/17/09
        respParamCount = OrderSaveResponseParams.NumFields

        Dim trans As New RENBEBEX.Classes.Comm.Transaction("OrderSelectProductFinalSave", paramCount, respParamCount)

        ' PrepareForTrans is paired with the FinishedTrans calls in PerformOrderSaveResponse,
        ' which runs on every response path.
        Me.PrepareForTrans()

        ' Any text box still showing its placeholder is sent as "", so placeholder text never
        ' reaches the server.
        trans.setParameter(2, myOrder.ClinicalOrder_ID)
        trans.setParameter(3, myOrder.ClinicalOrder_Type)
        trans.setParameter(4, bApproveAttempt)
        trans.setParameter(5, GetVendorListDestinations())   'Just send the text of the vendor destinations to server
        trans.setParameter(6, IIf(txtStartDate.Text <> sStartDateDefaultText, txtStartDate.Text, ""))
        trans.setParameter(7, IIf(txtStartTime.Text <> sStartTimeDefaultText, txtStartTime.Text, ""))
        trans.setParameter(8, chkLockSched.Checked)
        trans.setParameter(9, chkPhone.Checked)
        trans.setParameter(10, chkStock.Checked)
        trans.setParameter(11, chkLOA.Checked)
        trans.setParameter(12, chkBackOrder.Checked)

        'careful with the hard coded order
        trans.setParameter(13, myOrder.ClinicalOrder_ClinicalFindings)
        ' Parameters 13 to 17 come from the order object, not from the read-only tab 2 boxes, so
        ' nothing typed into those boxes is sent.
        trans.setParameter(14, myOrder.ClinicalOrder_Protocol)
        trans.setParameter(15, myOrder.ClinicalMonitor_List)
        trans.setParameter(16, myOrder.DxList)
        trans.setParameter(17, myOrder.ClinicalOrder_Detail)

        ' The placeholder is mapped to "". Typing exactly the placeholder text therefore also
        ' sends "".
        trans.setParameter(18, IIf(txtControlNumber.Text <> sControlNumberDefaultText, txtControlNumber.Text, ""))

        trans.setParameter(19, chkEKit.Checked)
        trans.setParameter(20, IIf(txtEKitID.Text <> sEKitIDDefaultText, txtEKitID.Text, ""))
        trans.setParameter(21, chkNight.Checked)
        trans.setParameter(22, IIf(txtDosage.Text <> sDosageDefaultText, txtDosage.Text, ""))
        trans.setParameter(23, myOrder.ClinicalOrderRx_SIG)
        trans.setParameter(24, chkDAW.Checked)
        trans.setParameter(25, chkAutoDC.Checked)
        ' Sends the code field of the chosen reason; row 0, the blank row, sends "".
        trans.setParameter(26, IIf(cbxOffFormulary.SelectedRow <> 0, cbxOffFormulary.List(cbxOffFormulary.SelectedRow)(0), ""))
        trans.setParameter(27, IIf(txtJustification.Text <> sJustificationDefaultText, txtJustification.Text, ""))
        trans.setParameter(28, chkCloseBatch.Checked)
        'Discretized order billing
        trans.setParameter(29, myOrder.ClinicalOrderRehab_Discipline)
        trans.setParameter(30, myOrder.ClinicalOrderRehab_Service)
        trans.setParameter(31, myOrder.ClinicalOrderRehab_Duration)
        trans.setParameter(32, myOrder.ClinicalOrderRehab_DurationType)
        trans.setParameter(33, myOrder.ClinicalOrderRehab_Precaution)

        ' The callback receives the completed transaction object.
        trans.run(Me, AddressOf PerformOrderSaveResponse)
    End Sub

    ''' <summary>
    ''' An error code other than "0", or session state "3", ends the transaction and shows either
    ''' the error box or a permission-denied message. Otherwise the ErrorLogic field decides the
    ''' outcome.
    ''' </summary>
    Private Sub PerformOrderSaveResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
        Dim strResponseID As String

        ' Example: error code "0" with session state "3" goes to PermissionDenied using the
        ' server's error text.
        If trans.getErrorCode() <> "0" Or trans.getSessionInvalid() = "3" Then
            FinishedTrans()

            If trans.getErrorCode() <> "0" Then
                DisplayCustomErrorMsgBox("Order could not be saved", trans)
            Else
                MainHelper.PermissionDenied(trans.getErrorText())
            End If
            Exit Sub
        End If

        strResponseID = trans.getParameter(OrderSaveResponseParams.ErrorLogic)    'should be order id
        FinishedTrans()

        ' "0" in ErrorLogic means success, so the form is locked and the resident summary opens.
        ' Any other value is shown verbatim in an information box, and the form stays open for
        ' another try.
        If strResponseID <> "0" Then
            MsgBox(strResponseID, MsgBoxStyle.Information, "Order Complete Error")
        Else
            FormLock()
            frmResidentSummary.DisplayForm()
        End If

    End Sub


#Region "System Message Boxes"

    ''' <summary>
    ''' Builds blank-line-separated paragraphs: the PBM note, the formulary status text, the
    ''' prior-authorisation notice and the order's PBM message, each only when it applies.
    ''' </summary>
    Private Function GetPBMMessageText() As String
        Dim sMessage As String = ""     'concatenated string of formulary messages
        Dim iDefaultStatus As Integer

        If myOrder.ClinicalOrderRx_DAW = True Then
            iDefaultStatus = myOrder.FormDAW
        Else
            iDefaultStatus = myOrder.FormNoDAW
        End If

        'PBM Message
        If myOrder.AltType = AltTypes.PBM Then    'pbm info, show state only if Alt had been run.  DefaultStatus can't be 40 (pbm state) 'added no alt isn't run.
            If Len(sMessage) > 0 Then
                sMessage &= ControlChars.NewLine & ControlChars.NewLine
            End If
            sMessage = "There are preferred medications offered by the patient's PBM/PDP."
        End If

        ' Status text appears only for a chosen status from 1 to 29. Which text appears depends on
        ' FormDAW versus FormNoDAW, not on the DAW choice.
        If iDefaultStatus < 30 And iDefaultStatus > 0 Then
            If Len(sMessage) > 0 Then
                sMessage &= ControlChars.NewLine & ControlChars.NewLine
            End If
            ' Example: FormDAW 5 and FormNoDAW 10 take the else branch, giving the status text for
            ' 10 "if prescribed generically" and then the text for 5 "if prescribed 'DAW' (Brand
            ' Only)".
            If myOrder.FormDAW >= myOrder.FormNoDAW Then
                sMessage &= myOrder.FormStatusText(myOrder.FormDAW)
            Else
                sMessage &= myOrder.FormStatusText(myOrder.FormNoDAW)
                sMessage &= " if prescribed generically."
                sMessage &= ControlChars.NewLine & ControlChars.NewLine & myOrder.FormStatusText(myOrder.FormDAW) & " if prescribed 'DAW' (Brand Only)."
            End If
        End If

        If myOrder.PriorAuthNeeded = True Then
            If Len(sMessage) > 0 Then
                sMessage &= ControlChars.NewLine & ControlChars.NewLine
            End If
            sMessage &= "Prior authorization may be required."
        End If

        ' The order's own PBM message is always appended last when it is non-empty.
        If myOrder.PBMMessage <> vbNullString Then
            If Len(sMessage) > 0 Then
                sMessage &= ControlChars.NewLine & ControlChars.NewLine
            End If
            sMessage &= myOrder.PBMMessage
        End If

        Return sMessage
    End Function

    Private Sub SetFormularyMessageState(Optional ByVal sMessage As String = "")
    End Sub

    ''' <summary>
    ''' Error code "2" replaces the caller's message with the server's text alone. Other codes give
    ''' "message: server text", or "unknown error" when the server text is empty, for example "Order
    ''' could not be saved: unknown error".
    ''' </summary>
    Private Sub DisplayCustomErrorMsgBox(ByVal strMessage As String, ByVal trans As RENBEBEX.Classes.Comm.Transaction, Optional ByVal strMessageHeader As String = "Error")
        Dim sTransError As String = "unknown error"

        If trans.getErrorText <> "" Then
            sTransError = trans.getErrorText
        End If

        If trans.getErrorCode = "2" Then    'these errors are usually from a PBM server return on the order we just tried to save.. or an e-pedx error, or perhaps a script error
            strMessage = trans.getErrorText
        Else 'all other errors are usually from various windows errors, there may be other types of general errors that are not classified as code "2"
            strMessage = strMessage & ": " & sTransError
        End If
        MsgBox(strMessage, MsgBoxStyle.Exclamation, strMessageHeader)
    End Sub

#End Region

#End Region

#Region "IFormNeedsCloseConfirm Interface - Close and End Transition"

    ''' <summary>
    ''' Returns True for every order state.
    ''' </summary>
    Public Function NeedsCloseConfirm() As Boolean Implements RENBEBEX.Classes.FormTypes.IFormNeedsCloseConfirm.NeedsCloseConfirm
        Return True
    End Function

    'this function sets the Dropdown arrow to the value that matches what's in the Order Object (used for Closing/Reopening)
    Private Sub SetDropdownViaStringValue(ByRef cbx As RENBEBEX.Classes.Controls.ComboBoxExt, ByVal iMatchColumn As Integer, ByVal sMatchValue As String)
        ' Selects the first row whose given field equals the value, using string comparison. With
        ' no match or no list, the selection is left as it was.
        Dim index As Integer
        If cbx.List Is Nothing = False Then
            For index = 0 To cbx.List.Count - 1
                If cbx.List(index)(iMatchColumn) = sMatchValue Then
                    cbx.SelectedRow = index
                    Exit For
                End If
            Next index
        End If
    End Sub

#End Region

#Region "IToolbarHome Interface - Close Current Form And Do Not Perform Any Other Action"


#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' The Queue/Complete button is usable only on page 3 and is disabled again as soon as another
    ''' tab is chosen.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        Dim iCurTab As Integer
        Me.btnQueueComplete.Enabled = False
        iCurTab = tabMain.SelectedIndex
        If iCurTab = PageTabs.Page3 Then    'qr 10284
            Me.btnQueueComplete.Enabled = True
        End If
    End Sub

#Region "Page 1"

    ''' <summary>
    ''' Placeholder pattern used by every entry box: clear the placeholder on focus, and put it back
    ''' on leaving when the box is empty.
    ''' </summary>
    Private Sub txtStartDate_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartDate.GotFocus
        If txtStartDate.Text = sStartDateDefaultText Then
            txtStartDate.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Validation is cleared while the box holds the placeholder and is set to "Date" once text is
    ''' entered; the time box does the same with "Time".
    ''' </summary>
    Private Sub txtStartDate_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartDate.LostFocus
        If txtStartDate.Text = "" Then
            txtStartDate.Validation = ""
            txtStartDate.Text = sStartDateDefaultText
        Else
            txtStartDate.Validation = "Date"
        End If
    End Sub

    Private Sub txtStartTime_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartTime.GotFocus
        If txtStartTime.Text = sStartTimeDefaultText Then
            txtStartTime.Text = ""
        End If
    End Sub

    Private Sub txtStartTime_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartTime.LostFocus
        If txtStartTime.Text = "" Then
            txtStartTime.Validation = ""
            txtStartTime.Text = sStartTimeDefaultText
        Else
            txtStartTime.Validation = "Time"
        End If
    End Sub

#End Region

#Region "Page 2"

    ''' <summary>
    ''' Rows never stay highlighted. Toggling a vendor is done by clicking its icon column, handled
    ''' in SendToToggleIconColumn.
    ''' </summary>
    Private Sub lbxSendTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxSendTo.SelectedIndexChanged
        Me.lbxSendTo.UnselectAll()
    End Sub

#End Region

#Region "Page 3"

    ''' <summary>
    ''' Checking phone makes the order completable, and unchecking it returns the button to "Queue"
    ''' and clears the close-batch and auto-DC boxes.
    ''' </summary>
    Private Sub chkPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPhone.Click 'checking phone okay from pg.3 for phone blocking 9346
        MakeOrderCompletable(chkPhone.Checked)
    End Sub

    ''' <summary>
    ''' The order is updated first because DAWUpdate, through GetPBMMessageText, reads the order's
    ''' DAW flag.
    ''' </summary>
    Private Sub chkDAW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDAW.Click
        myOrder.ClinicalOrderRx_DAW = chkDAW.Checked
        DAWUpdate(chkDAW.Checked)
    End Sub

    Private Sub lblOffFormularyMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(sMessageText, MsgBoxStyle.Information, "Messages")
    End Sub


    ''' <summary>
    ''' Re-runs MakeOrderCompletable with the current state. While completable, it leaves this box
    ''' checked and reapplies the auto-DC rule from the order.
    ''' </summary>
    Private Sub chkCloseBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCloseBatch.Click 'close batch click
        MakeOrderCompletable(bApproveAttempt)
    End Sub

    ''' <summary>
    ''' The e-kit ID box is shown only while the box is checked. Unchecking restores the
    ''' placeholder, so parameter 20 is sent as "".
    ''' </summary>
    Private Sub chkEKit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEKit.Click 'e-kit radio button
        If Me.chkEKit.Checked = True Then
            Me.txtEKitID.Visible = True
        Else
            Me.txtEKitID.Visible = False
            Me.txtEKitID.Text = sEKitIDDefaultText
        End If
    End Sub

    Private Sub txtEKitID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEKitID.GotFocus
        If Me.txtEKitID.Text = sEKitIDDefaultText Then
            Me.txtEKitID.Text = ""
        End If
    End Sub

    Private Sub txtEKitID_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEKitID.LostFocus
        If Me.txtEKitID.Text = "" Then
            Me.txtEKitID.Text = sEKitIDDefaultText
        End If
    End Sub

    ''' <summary>
    ''' The dosage box follows the same rule as the e-kit ID, and unchecking makes parameter 22 send
    ''' "".
    ''' </summary>
    Private Sub chkNight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNight.Click 'only if night is checked, the dosage taken dropdown list shows
        If Me.chkNight.Checked = True Then
            Me.txtDosage.Visible = True
        Else
            Me.txtDosage.Visible = False
            Me.txtDosage.Text = sDosageDefaultText
        End If
    End Sub

    Private Sub txtDosage_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDosage.GotFocus       'When the user clicks on the DosageTaken and if I'm here so the user wants to do something.
        If Me.txtDosage.Text = sDosageDefaultText Then
            Me.txtDosage.Text = ""
        End If
    End Sub

    Private Sub txtDosage_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDosage.LostFocus
        If Me.txtDosage.Text = "" Then
            Me.txtDosage.Text = sDosageDefaultText
        End If
    End Sub

    'Off Formulary Message Boxes
    'Off Formulary
    Private Sub cbxOffFormulary_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxOffFormulary.ItemActivated
        ' The blank row resets and disables the justification box, and any real reason enables it.
        If cbxOffFormulary.SelectedRow = 0 Then
            cbxOffFormulary.Text = sOffFormularyDefaultText
            txtJustification.Text = sJustificationDefaultText
            txtJustification.Enabled = False
            Me.txtJustification.Text = sJustificationDefaultText
        Else
            txtJustification.Enabled = True
        End If
    End Sub

    'Justification
    Private Sub txtJustification_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJustification.GotFocus
        If Me.txtJustification.Text = sJustificationDefaultText Then
            Me.txtJustification.Text = ""
        End If
    End Sub

    Private Sub txtJustification_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJustification.LostFocus
        If Me.txtJustification.Text = "" Then
            Me.txtJustification.Text = sJustificationDefaultText
        End If
    End Sub

    'Control Number
    Private Sub txtControlNumber_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtControlNumber.GotFocus
        If Me.txtControlNumber.Text = sControlNumberDefaultText Then 'When the user clicks on the Control Number field so they can something.
            Me.txtControlNumber.Text = ""
        End If
    End Sub

    Private Sub txtControlNumber_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtControlNumber.LostFocus
        If Me.txtControlNumber.Text = "" Then
            Me.txtControlNumber.Text = sControlNumberDefaultText
        End If
    End Sub

#End Region

#Region "Page Focus Handlers"  'I have on purpose set this to put the keyboard down and make the text boxes not readonly. 3809

    ''' <summary>
    ''' Each read-only display box hands focus straight back to the form, so it never holds the
    ''' caret.
    ''' </summary>
    Private Sub txtSIGDetail_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSIGDetail.GotFocus
        Me.Focus()
    End Sub

    Private Sub txtSched_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSched.GotFocus
        Me.Focus()
    End Sub

    Private Sub txtProtocol_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProtocol.GotFocus
        Me.Focus()
    End Sub

    Private Sub txtMonitor_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonitor.GotFocus
        Me.Focus()
    End Sub

    Private Sub txtDxFind_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDxFind.GotFocus
        Me.Focus()
    End Sub


    Private Sub txtPrecaution_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrecaution.GotFocus
        Me.Focus()
    End Sub

#End Region

#Region "Toolbar Handlers"

    ''' <summary>
    ''' After confirmation, returns to the order detail with the same order object, which includes
    ''' any DAW change made on this screen.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If ConfirmClose() Then
            FormLock()
            frmOrderDetail.RedisplayForm(myOrder)
        End If
    End Sub

    ''' <summary>
    ''' Routes by the caller's type name. Two names are recognised, and any other caller only shows
    ''' an error while this form stays open. With no caller, it goes to resident search.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click   ' cancel all changes.
        Dim sCalledByFormName As String
        If ConfirmClose() Then   'provide warning if selections have been chosen (most questions escape and lose focus on lost focus
            ' frmCallingForm is set only on a fresh DisplayForm, so after a redisplay the routing
            ' still follows the original caller.
            If frmCallingForm Is Nothing = False Then
                sCalledByFormName = frmCallingForm.GetType().Name
                If sCalledByFormName = "frmResidentOrderHistory" Then
                    FormLock()
                    SuspendValidations()
                    FormRunner.DisplayForm(GetType(frmResidentOrderHistory))       'CLICK COMES FROM RESIDENTSUMMARY DRUGLIST SCREEN
                ElseIf sCalledByFormName = "frmRequestDetails" Then
                    FormLock()
                    SuspendValidations()
                    frmRequestDetails.RedisplayForm()       'CLICK COMES FROM RESIDENTSUMMARY MAIN SCREEN
                Else
                    MsgBox("Invalid frmCallingForm type.", MsgBoxStyle.Critical, "Error")
                End If
            Else        'click comes from Orders Entry, else it comes from LOAs
                FormLock()
                SuspendValidations()
                frmResidentSearch.DisplayResidentSearchForm("Next", "Order")    'QR 10081
            End If
        End If
    End Sub

    ''' <summary>
    ''' Locks this form and opens the DUR alert with the same order and this form's type name.
    ''' </summary>
    Private Sub btnDUR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDUR.Click '3359
        FormLock()
        frmDURAlert.DisplayForm(myOrder, Me.GetType().Name)
    End Sub

    Private Sub btnAlt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlt.Click
        FormLock()
        frmDrugAlt.DisplayForm(myOrder, Me.GetType().Name)
    End Sub


#End Region

#Region "Queue Handlers"

    ''' <summary>
    ''' Collects every problem into one message and saves only when there are none.
    ''' </summary>
    Private Sub btnQueueComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQueueComplete.Click
        Dim sb As New StringBuilder
        Dim sTempStartDate As String = ""
        Dim sTempStartTime As String = ""

        ' Placeholders count as empty, so an untouched date skips the future-time check entirely.
        sTempStartDate = IIf(txtStartDate.Text = sStartDateDefaultText, "", txtStartDate.Text).ToString
        sTempStartTime = IIf(txtStartTime.Text = sStartTimeDefaultText, "", txtStartTime.Text).ToString

        'validating if the start date entered is in the future or not
        If sTempStartDate <> "" Then
            ' The date is joined with the time, which may be empty, before being checked by
            ' DateTimeInFuture.
            If Not OrderSharedMembers.DateTimeInFuture(sTempStartDate & " " & sTempStartTime) Then
                sb.Append("- If you specify a start date/time it must be later than now" & ControlChars.NewLine)
            End If
        End If

        'checks if valid off-form reason must be chosen on page 2
        If Me.cbxOffFormulary.Visible Then
            ' Tracking type 1 requires a reason. Separately, code "10" ("Other") requires a
            ' justification whatever the tracking type; the blank row reads code "" and so passes
            ' this check.
            If myOrder.OffFormularyTrackingType = 1 And cbxOffFormulary.SelectedRow = 0 Then
                sb.Append("- Off Formulary choice needed" & ControlChars.NewLine)
            End If
            If cbxOffFormulary.List(cbxOffFormulary.SelectedRow)(0) = "10" And txtJustification.Text = sJustificationDefaultText Then 'every value in list column 1 that satisfies "other".
                sb.Append("- Off Formulary Justification needed" & ControlChars.NewLine)
            End If
        End If

        ' Any appended text makes Length non-zero, which blocks the save.
        If sb.Length Then
            sb.Insert(0, "The following fields must be filled out:" & ControlChars.NewLine)
            MsgBox(sb.ToString, MsgBoxStyle.OkOnly, "Missing Information")
        Else
            PerformOrderSave()
        End If

    End Sub

#End Region

#End Region

#Region "Gen Code"
    'code to link into form name of calling form
    Private frmCallingForm As RENBEBEX.Classes.Controls.FormExt  ' variable to hold form id of form calling up this form, used to return back to caller when done 

    ''' <summary>
    ''' A code/description pair used to fill the off-formulary list. enumColumns gives field
    ''' positions Code=0 and Desc=1, and NumFields (2) sizes the list and its rows.
    ''' </summary>
    Public Class GenericCBXItem
        Public Enum enumColumns
            Code
            Desc
            NumFields
        End Enum
        Public sCode As String
        Public sDesc As String

        Sub New(ByVal strCode As String, ByVal strDesc As String)
            sCode = strCode
            sDesc = strDesc
        End Sub

    End Class
#Region "Local Variables"
    ''' <summary>
    ''' Set by FormOpener.OnFormDisplay and read by every initialiser and handler. InitializePage
    ''' dereferences it, so it must be set before PreDisplay runs.
    ''' </summary>
    Dim myOrder As Order
    Dim bSuppressPageLoad As Boolean
    Dim sMessageText As String

#End Region

#Region "Initialization Functions"
    ''' <summary>
    ''' Placeholder texts. A control whose text equals one of these is treated as empty when
    ''' validating and when building the save parameters.
    ''' </summary>
    Private sStartDateDefaultText As String = "<Date>"
    Private sStartTimeDefaultText As String = "<Time>"
    Private sEKitIDDefaultText As String = "<E-Kit ID>"
    Private sDosageDefaultText As String = "<Dosage Taken>"
    Private sOffFormularyDefaultText As String = "<Off Formulary>"
    Private sJustificationDefaultText As String = "<Justification>"
    Private sControlNumberDefaultText As String = "<Control #>"
    ''' <summary>
    ''' True means Complete and False means Queue. It is reset in InitializePage and otherwise
    ''' changed only through MakeOrderCompletable.
    ''' </summary>
    Private bApproveAttempt As Boolean

    ''' <summary>
    ''' Renders the vendor description in the send-to list, using fields 1 to 3 of each vendor row.
    ''' </summary>
    Public Class SendToDescriptionColumn
        Inherits Classes.Table.ColumnTextRowBased

        Private frm As frmOrderConfirm
        ''' <summary>
        ''' Field 0 holds the destination value that GetVendorListDestinations sends.
        ''' </summary>
        Private iVendorDesc As Integer = 1  'defined in vendor list
        Private iVendorPhone As Integer = 2 'defined in vendor list
        Private iVendorFax As Integer = 3   'defined in vendor list

        Public Sub New(ByVal frm As frmOrderConfirm, ByVal iColWidth As Integer)
            MyBase.New("Vendor Information", iColWidth)
            Me.frm = frm
        End Sub

        'New Function 1252
        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            ' Example: description "D", empty phone and fax "F" give "D", a blank line, then "Fax:
            ' F". The separator newline plus each line's own leading newline leaves the gap.
            Dim sDescToDisplay As New StringBuilder
            sDescToDisplay.Append(row(iVendorDesc))
            If row(iVendorPhone) <> "" Or row(iVendorFax) <> "" Then
                sDescToDisplay.Append(ControlChars.NewLine)
            End If
            If row(iVendorPhone) <> "" Then
                sDescToDisplay.Append(ControlChars.NewLine & "Phone: " & row(iVendorPhone))
            End If
            If row(iVendorFax) <> "" Then
                sDescToDisplay.Append(ControlChars.NewLine & "Fax: " & row(iVendorFax))
            End If
            Return sDescToDisplay.ToString
        End Function

    End Class

#Region "Send To Toggle Class"
    Partial Public Class SendToToggleIconColumn
        Inherits Classes.Table.ColumnImageRowBased
        Private frm As frmOrderConfirm
        ''' <summary>
        ''' The same field that GetVendorListDestinations checks for "1".
        ''' </summary>
        Private iActiveColumn As Integer = 4   '4 because that column has the 1 or a 0 in the order confirm table

        Public Sub New(ByVal frm As frmOrderConfirm)
            Me.frm = frm
        End Sub

        ''' <summary>
        ''' Any value ConvBool cannot read as true shows the unchecked icon.
        ''' </summary>
        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            If Helper.ConvBool(row(iActiveColumn), False) Then
                Return "IconCheck.gif"
            Else
                Return "IconUnchecked.gif"
            End If
        End Function

        ''' <summary>
        ''' Each click flips field 4 between "1" and "0" as text and then refreshes the list box.
        ''' Values are stored as strings because GetVendorListDestinations compares against "1".
        ''' </summary>
        Private Sub SendToToggleIcon_ColumnMouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim row As RENBEBEX.Classes.Table.Row
            row = DirectCast(e.List(e.RowPointer), RENBEBEX.Classes.Table.Row)
            If Helper.ConvBool(row(iActiveColumn), False) Then
                row(iActiveColumn) = "0"
            Else
                row(iActiveColumn) = "1"
            End If
            frm.lbxSendTo.OnNewContents()
        End Sub
    End Class
#End Region
#End Region

#End Region

End Class
