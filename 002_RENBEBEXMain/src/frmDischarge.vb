' Runs the resident discharge screen. PreDisplay fills the header date and time, builds a fixed
' list of assessment reasons, and sends a DischargeQuery transaction. Its response loads the
' physician, facility, printer and disposition lists, the bed-hold defaults and the user's
' permissions into fields. Picking a disposition then decides whether the facility combo and the
' bed-hold fields are shown, using those fields. Save checks every input, may ask about
' undocumented administrations, then sends DischargeSave; on success it goes back to the ADT form.
' PrepareForTrans and FinishedTrans wrap each transaction so the form stays locked while a request
' is open.
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Helper
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Toolbar

Partial Public Class frmDischarge
    Implements IFormPreDisplay, IFormFullScreenEdit, IMenuStandard, IToolbarHome, IToolbarChangeResident

#Region "Member Variables"

#Region "Enumerations"

    ''' <summary>
    ''' Column layout of two-column rows (description, then ID). Here Desc is 0 and ID is 1, which
    ''' match the first two DispositionColumns, so code that reads disposition rows with
    ''' DataColumns.ID gets the same column.
    ''' </summary>
    Private Enum DataColumns
        Desc
        ID
        NumFields
    End Enum

    ''' <summary>
    ''' Column layout of printer rows, with the ID in column 0 and the description in column 1.
    ''' </summary>
    Private Enum PrinterRow
        PrinterID
        PrinterDesc
        NumFields
    End Enum

    ''' <summary>
    ''' Disposition IDs as sent by the server. PerformDischargeSave tests the same values as
    ''' literals (100, 3 to 7 and 11) to choose the facility parameter.
    ''' </summary>
    Public Enum DispositionCodes
        Home = 1
        HomeWServices = 2
        BoardCare = 3
        Outside = 4
        Acute = 5
        Psychiatric = 6
        Rehabilitation = 7
        Deceased = 8
        Other = 9
        DeceasedOutside = 10
        MRDD = 11
        Account = 100
    End Enum

    ''' <summary>
    ''' IDs of the assessment reasons offered in cbxAssess. NumFields is the number of rows
    ''' SetupAssessCBX builds, the blank entry included, not an ID.
    ''' </summary>
    Public Enum AssessReasons
        None = -1
        DischargedNotAnticipated = 6
        DischargedAnticipated = 7
        DischargedPriorToInitial = 8
        NumFields = 4
    End Enum

    ''' <summary>
    ''' Positions of the DischargeQuery response values, 0 through 12. DischargeQueryResponse reads
    ''' them as literal indices that match these positions: 3 and 4 are permissions, 5 to 8 are
    ''' lists, 9 is bed hold, 10 is dispositions, 11 is the not-documented flag and 12 is the
    ''' assessment reason.
    ''' </summary>
    Private Enum DischargeQueryResponseColumns
        'Return Values
        ErrCode
        ErrText
        SessionStatus
        'Arg Order List
        ApprovePermission
        PhonePermission
        PhysicianData
        AccountFacilityData
        OutsideFacilityData
        PrinterData
        BedHold
        Dispositions
        AdminRecNotDoc
        AssessReason_Discharge_MDS_OBRA
        NumFields
    End Enum

    ''' <summary>
    ''' Columns of the single bed-hold row in response value 9.
    ''' </summary>
    Private Enum BedHoldColumns
        BedHoldID
        DefaultDays
        PreventChanges
        ResidentInsuranceID
        HoldReason
        NumFields
    End Enum

    ''' <summary>
    ''' Columns of disposition rows. Hold marks a disposition that allows a bed hold.
    ''' </summary>
    Private Enum DispositionColumns
        Desc
        ID
        Hold
        NumFields
    End Enum

#End Region

    Private PrinterList As List

    Private bCanPrint As Boolean
    Private bPhonePerm As Boolean
    Private bApprovePerm As Boolean

    Private OutsideList As List
    Private AccountList As List
    Private DispositionList As List
    Private PhysicianList As List

    ''' <summary>
    ''' Bed-hold values copied from the query response. DispositionActivated, ValidateBedHold and
    ''' PerformDischargeSave read them. They keep their defaults of 0 or Nothing when the response
    ''' lacks exactly one bed-hold row.
    ''' </summary>
    Private BedHoldID As Long
    Private DefaultDays As Integer
    Private PreventChanges As Boolean
    Private ResidentInsuranceID As Long
    Private HoldReason As String

    Private AssessReasonList As List
    ''' <summary>
    ''' Set from the Hold column of the chosen disposition. DispositionActivated resets it to False
    ''' each time it runs.
    ''' </summary>
    Private bCanHold As Boolean
    ''' <summary>
    ''' Set from response value 11. When it is True, Save asks for confirmation before the discharge
    ''' is sent.
    ''' </summary>
    Private ShowDischargeNotDocWarning As Boolean = False

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'setup dropdown columns
        Dim Dispositions As Columns
        Dim Facilities As Columns
        Dim Physicians As Columns
        Dim Printers As Columns
        Dim AssessReasons As Columns

        Dim AdjCBXListWidth As Integer = 15

        ' The disposition column is the combo width minus 6 for the margins and 15 for the list's
        ' scrollbar. A 200-pixel combo gives a 179-pixel column.
        Dispositions = New Columns
        ' cbxDisp.Width - margin on both sides - size of vertical scrollbar on listbox
        Dispositions.Add(New ColumnTextSimple("Disp", 0, cbxDisp.Width - 6 - AdjCBXListWidth))
        cbxDisp.Columns = Dispositions
        cbxDisp.TextColumnPointer = 0
        cbxDisp.ListBoxHeight = 155
        cbxDisp.ListBoxVPlacement = ComboBoxListVPlacement.Bottom

        Facilities = New Columns
        Facilities.Add(New ColumnTextSimple("Facility", 0, cbxFacility.Width - 22))
        cbxFacility.Columns = Facilities
        cbxFacility.TextColumnPointer = 0
        cbxFacility.ListBoxHeight = 140
        cbxFacility.ListBoxVPlacement = ComboBoxListVPlacement.Bottom

        Physicians = New Columns
        Physicians.Add(New ColumnTextSimple("Physician", 0, cbxPhys.Width - 22))
        cbxPhys.Columns = Physicians
        cbxPhys.TextColumnPointer = 0
        cbxPhys.ListBoxHeight = 190
        cbxPhys.ListBoxVPlacement = ComboBoxListVPlacement.Bottom

        Printers = New Columns
        ' The printer combo displays column 1 (the description), while PerformDischargeSave sends
        ' column 0 (the ID) of the selected row.
        Printers.Add(New ColumnTextSimple("Printer", PrinterRow.PrinterDesc, cboPrinter.Width - 22))
        cboPrinter.Columns = Printers
        cboPrinter.TextColumnPointer = PrinterRow.PrinterDesc
        cboPrinter.ListBoxHeight = 120
        cboPrinter.ListBoxVPlacement = ComboBoxListVPlacement.Top

        AssessReasons = New Columns
        AssessReasons.Add(New ColumnTextSimple("Assess", DataColumns.Desc, cbxAssess.Width - 22))
        cbxAssess.Columns = AssessReasons
        cbxAssess.TextColumnPointer = DataColumns.Desc
        cbxAssess.ListBoxVPlacement = ComboBoxListVPlacement.Bottom

    End Sub

#Region " Custom "

    ''' <summary>
    ''' The header date is formatted as MM/dd/yy and the time as h:mm tt. ValidateTime and
    ''' PerformDischargeSave later join the two texts with a space and parse them.
    ''' </summary>
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        'Header display
        txtDateValue.Text = Date.Now.ToString("MM/dd/yy")
        txtTimeValue.Text = Date.Now.ToString("h:mm tt")

        ' This must run before the query, because DischargeQueryResponse searches cbxAssess.List
        ' for the reason the server returns.
        SetupAssessCBX()
        PerformDischargeQuery()
    End Sub

    Public Sub SetupAssessCBX()
        'setup assessment reasons, filtered for discharge and MDS and OBRA
        Dim ReasonRow As Row
        Dim AssessReasonIDs As Integer

        ' Builds four rows: a blank row whose ID is -1, then the three discharge reasons with IDs
        ' 6, 7 and 8. Only the description column is displayed, so picking the blank row leaves
        ' the combo text empty.
        AssessReasonList = New List(DataColumns.NumFields)
        Dim AssessReasonData(AssessReasons.NumFields, DataColumns.NumFields) As String
        AssessReasonData(0, 0) = ""         '<empty entry>
        AssessReasonData(0, 1) = CInt(AssessReasons.None).ToString
        AssessReasonData(1, 0) = "Discharged - return not anticipated"
        AssessReasonData(1, 1) = CInt(AssessReasons.DischargedNotAnticipated).ToString
        AssessReasonData(2, 0) = "Discharged - return anticipated"
        AssessReasonData(2, 1) = CInt(AssessReasons.DischargedAnticipated).ToString
        AssessReasonData(3, 0) = "Discharged prior to completing initial assessment"
        AssessReasonData(3, 1) = CInt(AssessReasons.DischargedPriorToInitial).ToString

        For AssessReasonIDs = 0 To AssessReasons.NumFields - 1
            ReasonRow = New Row(DataColumns.NumFields - 1)
            ReasonRow.Add(AssessReasonData(AssessReasonIDs, 0))
            ReasonRow.Add(AssessReasonData(AssessReasonIDs, 1))
            AssessReasonList.Add(ReasonRow)

        Next

        cbxAssess.List = AssessReasonList


    End Sub

    Private Function DischargeValidation() As Boolean
        Dim bValid As Boolean = True
        Dim bValidDate As Boolean = True
        Dim bValidTime As Boolean = True
        Dim bValidPhys As Boolean = True
        Dim bValidFacility As Boolean = True
        Dim bValidBH As Boolean = True
        Dim bValidDisp As Boolean = True
        Dim bValidAssess As Boolean = True

        ' Every check runs before the results are combined, so one click on Save can show several
        ' message boxes in a row.
        bValidDate = ValidateDate()
        bValidTime = ValidateTime()
        bValidPhys = ValidatePhysician()
        ' The facility is required whenever the disposition gave the facility combo a list,
        ' matching what PerformDischargeSave sends.
        If cbxFacility.List IsNot Nothing Then bValidFacility = ValidateFacility()
        bValidBH = ValidateBedHold()
        bValidDisp = ValidateDisposition()
        bValidAssess = ValidateAssess()

        bValid = bValidDate And bValidTime And bValidPhys And bValidFacility And bValidBH And bValidDisp And bValidAssess

        Return bValid

    End Function

    ''' <summary>
    ''' Only the date text is compared with the current date and time here. The time of day is
    ''' checked by ValidateTime.
    ''' </summary>
    Private Function ValidateDate() As Boolean
        Dim bValid As Boolean

        If txtDateValue.Text = "" Then
            MsgBox("Please enter the date before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            bValid = False
        Else
            Dim DateParam As Date
            Dim DateNow As Date

            Dim dateValidator As New Valid.ValidDate
            ' The text is converted by the ValidDate helper, and the result is compared with
            ' Date.Now.
            DateParam = dateValidator.IConv(txtDateValue.Text)

            DateNow = Date.Now

            If DateParam > DateNow Then
                MsgBox("The date may not be in the future.", MsgBoxStyle.OkOnly, "Invalid Information")
                bValid = False
            Else
                bValid = True
            End If
        End If

        Return bValid

    End Function

    Private Function ValidateTime() As Boolean
        Dim bValid As Boolean

        If txtTimeValue.Text = "" Then
            MsgBox("Please enter the time before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            bValid = False
        ElseIf Not IsDate(txtDateValue.Text & " " & txtTimeValue.Text) Then
            MsgBox("Valid ADT date and time required.", MsgBoxStyle.OkOnly, "Invalid Information")
            bValid = False
        Else
            bValid = True
        End If

        Return bValid

    End Function

    Private Function ValidatePhysician() As Boolean
        Dim bValid As Boolean

        If cbxPhys.Text = "" Then
            MsgBox("Please enter the physician before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            bValid = False
        Else
            bValid = True
        End If

        Return bValid

    End Function

    Private Function ValidateDisposition() As Boolean
        Dim bValid As Boolean

        If cbxDisp.Text = "" Then
            MsgBox("Please enter a disposition before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            bValid = False
        Else
            bValid = True
        End If

        Return bValid

    End Function

    Private Function ValidateFacility() As Boolean
        Dim bValid As Boolean

        If cbxFacility.Text = "" Then
            MsgBox("Please enter the facility before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            bValid = False
        Else
            bValid = True
        End If

        Return bValid

    End Function

    Private Function ValidateBedHold() As Boolean
        Dim bValid As Boolean

        ' And binds tighter than Or, so this fails in two cases. The first is a hold that applies
        ' (bCanHold, a positive BedHoldID and DefaultDays of 0 or more) while the days box is
        ' empty. The second is a positive day count with an empty reason; this case does not look
        ' at bCanHold. DispositionActivated empties both boxes whenever it hides them. Example: a
        ' hold applies, days is "3" and the reason is empty, so the second case fails.
        If bCanHold And _
           BedHoldID > 0 And _
           DefaultDays >= 0 And _
           txtBedHoldDays.Text = Nothing Or _
           ConvInt(txtBedHoldDays.Text, 0) > 0 And _
           txtBedHoldReason.Text = Nothing Then

            MsgBox("Please enter required bed hold information before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            bValid = False
        Else
            bValid = True
        End If

        Return bValid

    End Function

    Private Function ValidateAssess() As Boolean
        Dim bValid As Boolean

        If cbxAssess.Text = "" Then
            MsgBox("Please select an assessment reason before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            bValid = False
        Else
            bValid = True
        End If

        Return bValid

    End Function

    ''' <summary>
    ''' Reads the selected rows of the physician, disposition and assessment combos.
    ''' DischargeValidation must pass before this runs so that each of them has a selection.
    ''' </summary>
    Private Sub PerformDischargeSave()

        Dim trans As Transaction
        Dim Facility As Long
        Dim DispositionID As Integer
        Dim InDateTime As Date

        ' lock the form, disable the current network operation
        PrepareForTrans()

        'set up and run the network transaction
        trans = New Transaction("DischargeSave", 17, 4)

        'setup args
        trans.setParameter(2, clsResident.Current.Resident_ID)
        trans.setParameter(3, cbxPhys.List(cbxPhys.SelectedRow)(DataColumns.ID))
        trans.setParameter(4, cbxDisp.List(cbxDisp.SelectedRow)(DataColumns.ID))   '<disposition>
        ' The facility is sent only when the combo has a list. Account (100) goes in parameter 5,
        ' and the outside-type dispositions (3 to 7 and 11) go in parameter 6.
        If cbxFacility.List IsNot Nothing Then
            ' DispositionActivated gives the facility combo a list only for a disposition that
            ' shows the facility, whichever tab page is showing now.
            Facility = Convert.ToInt64(cbxFacility.List(cbxFacility.SelectedRow)(DataColumns.ID))
            DispositionID = cbxDisp.List(cbxDisp.SelectedRow)(DataColumns.ID)
            If DispositionID = 100 Then
                trans.setParameter(5, Facility)
            ElseIf DispositionID = 4 Or _
                   DispositionID = 3 Or _
                   DispositionID = 5 Or _
                   DispositionID = 6 Or _
                   DispositionID = 7 Or _
                   DispositionID = 11 Then

                trans.setParameter(6, Facility)
            End If
        End If
        'apply discharge time
        InDateTime = DateTime.Parse(txtDateValue.Text & " " & txtTimeValue.Text)
        ' The date and time typed in are read as local time and sent as UTC.
        trans.setParameter(7, InDateTime.ToUniversalTime)
        trans.setParameter(8, txtNotes.Text)  '<comments>
        trans.setParameter(9, BedHoldID) '<bedhold ID>
        trans.setParameter(10, txtBedHoldDays.Text) '<bedhold days>
        trans.setParameter(11, txtBedHoldReason.Text)  '<bedhold reason>
        trans.setParameter(12, ResidentInsuranceID)  'ResidentInsuranceID
        trans.setParameter(13, chkPhone.Checked)  '<phone checkbox status>
        trans.setParameter(14, chkPrint.Checked)  '<physician print checkbox status>
        ' ShowPrinter empties the printer text whenever the printer combo is hidden, so a hidden
        ' printer is never sent.
        If cboPrinter.SelectedRow >= 0 And cboPrinter.Text.Length > 0 Then
            trans.setParameter(15, cboPrinter.List(cboPrinter.SelectedRow)(PrinterRow.PrinterID))
        End If
        trans.setParameter(16, cbxAssess.List(cbxAssess.SelectedRow)(DataColumns.ID))    '<Assessment Reason>

        trans.run(Me, AddressOf ResidentDischargeSaveResponse)

    End Sub

    ''' <summary>
    ''' FinishedTrans runs first, so the form is unlocked before any message box. After a failure
    ''' the form keeps its inputs, and the user can press Save again.
    ''' </summary>
    Private Sub ResidentDischargeSaveResponse(ByVal trans As Transaction)
        Const PrintTrigger As Integer = 3

        Dim NewData As String
        ' unlock form, enable the current network operation
        FinishedTrans()

        ' Grab the error code
        Select Case trans.getErrorCode()
            Case "0"
                'discharge save succeeded
                '  Display Trigger if it exists in data
                NewData = ConvString(trans.getParameter(PrintTrigger), Nothing)
                If NewData <> Nothing Then
                    PrintMgrTrigger.ParseTrigger(NewData)
                End If

                FormLock()
                FormRunner.DisplayForm(GetType(frmADT))
            Case Else
                If trans.getErrorText() <> "" Then
                    MsgBox("Discharge Save failed - error was: " & trans.getErrorText())
                Else
                    MsgBox("Discharge Save failed - unknown error")
                End If
        End Select
        Exit Sub

    End Sub

    ''' <summary>
    ''' Clicking the label toggles the checkbox. That raises CheckStateChanged, which shows or hides
    ''' the printer combo through PrintCheckChanged.
    ''' </summary>
    Private Sub lblPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrint.Click
        If chkPrint.Checked Then
            chkPrint.Checked = False
        Else
            chkPrint.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Checking the box goes through ShowPrinter, which shows the printer combo only when the
    ''' permission and printer checks allow it.
    ''' </summary>
    Private Sub PrintCheckChanged()
        If chkPrint.Checked Then
            ShowPrinter()
        Else
            cboPrinter.Hide()
        End If
    End Sub

    Private Sub chkPrint_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrint.CheckStateChanged
        PrintCheckChanged()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim msg As String = "There are past administrations that have not been documented. Click OK to continue with the discharge and mark all outstanding administrations as 'Not Documented'.  Click 'Cancel' to return to the Discharge Resident page."
        If DischargeValidation() Then

            ' The confirmation appears only when the query reported undocumented administrations.
            ' Choosing Cancel leaves the form as it is, with nothing sent.
            If True = ShowDischargeNotDocWarning Then
                If MsgBoxResult.Ok = MsgBox(msg, MsgBoxStyle.OkCancel, "Discontinue Order") Then
                    PerformDischargeSave()
                End If
            Else
                PerformDischargeSave()
            End If

        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'go back
        FormLock()
        FormRunner.DisplayForm(GetType(frmADT))

    End Sub

    Private Sub chkPhone_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPhone.CheckStateChanged
        PhoneCheckChanged()
    End Sub

    Private Sub lblPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPhone.Click
        If chkPhone.Checked Then
            chkPhone.Checked = False
        Else
            chkPhone.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The Save button is visible only while the phone box is checked. In the phone-only permission
    ''' case, DischargeQueryResponse hides Save until then. ShowPrinter runs again because the print
    ''' option also depends on this box.
    ''' </summary>
    Private Sub PhoneCheckChanged()
        btnSave.Visible = chkPhone.Checked
        ShowPrinter()

    End Sub

    Private Sub ShowPrinter()
        Dim bShowPrinter As Boolean
        ' And binds before Or, so this means approve permission, or phone permission with the
        ' phone box checked, and printers must be available in both cases. Example: without
        ' approve permission, with phone permission and the phone box unchecked, the print
        ' controls are hidden and reset.
        bShowPrinter = cboPrinter.Enabled And (bApprovePerm Or bPhonePerm And chkPhone.Checked)

        chkPrint.Visible = bShowPrinter
        lblPrint.Visible = bShowPrinter

        If bShowPrinter = False Then
            ' Unchecking here raises CheckStateChanged, which hides the printer combo.
            chkPrint.Checked = False
            cboPrinter.Text = Nothing
        End If

        cboPrinter.Visible = bShowPrinter And chkPrint.Checked
        If cboPrinter.Visible = False Then cboPrinter.Text = Nothing

    End Sub

    Private Sub cbxDisp_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxDisp.ItemActivated
        DispositionActivated()

    End Sub

    ''' <summary>
    ''' When DefaultDays is above zero, both labels stay red as set by DispositionActivated.
    ''' Otherwise the reason label turns red only while a positive number of days is entered,
    ''' marking the reason as required.
    ''' </summary>
    Private Sub txtBedHoldDays_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBedHoldDays.ValueChanged
        If DefaultDays > 0 Then
            Return
        End If

        If txtBedHoldDays.Text = Nothing Then
            Return
        End If

        If ConvInt(txtBedHoldDays.Text, 0) > 0 Then
            lblBedHoldReason.ForeColor = Color.Red
        Else
            lblBedHoldReason.ForeColor = Color.Black
        End If
    End Sub


    ''' <summary>
    ''' bCanHold is cleared first, so with no disposition selected the bed hold does not apply. The
    ''' facility list is set to Nothing so that validation and save skip the facility unless a
    ''' facility disposition gives it a list again.
    ''' </summary>
    Private Sub DispositionActivated()
        Dim DisposCode As Integer
        Dim FacilityList As List
        bCanHold = False

        If cbxDisp.SelectedRow < 0 Then Exit Sub

        cbxFacility.List = Nothing
        cbxFacility.Enabled = False
        cbxFacility.SelectedRow = 0
        ' disposition combo box
        DisposCode = cbxDisp.List(cbxDisp.SelectedRow)(DataColumns.ID)
        bCanHold = ConvBool(cbxDisp.List(cbxDisp.SelectedRow)(DispositionColumns.Hold), False)
        Select Case DisposCode
            ' The outside-type dispositions use the outside facility list. The combo is shown in
            ' every case but enabled only when that list has rows.
            Case DispositionCodes.Outside, DispositionCodes.BoardCare, DispositionCodes.Acute, DispositionCodes.Psychiatric, DispositionCodes.MRDD, DispositionCodes.Rehabilitation
                'setup outside facility list
                cbxFacility.List = OutsideList

                cbxFacility.Show()
                lblFacility.Show()
                ' enable the facility name re-entry
                ' validate the list before enabling the re-entry
                If OutsideList IsNot Nothing AndAlso CType(OutsideList, List).Count > 0 Then
                    cbxFacility.Enabled = True
                    SetDropDownHeight(cbxFacility)
                End If

            Case DispositionCodes.Account

                'setup account facility list
                FacilityList = AccountList

                cbxFacility.List = FacilityList

                cbxFacility.Show()
                lblFacility.Show()

                If AccountList IsNot Nothing AndAlso CType(AccountList, List).Count > 0 Then
                    cbxFacility.Enabled = True
                    SetDropDownHeight(cbxFacility)
                End If

            Case Else

                cbxFacility.Hide()
                lblFacility.Hide()

        End Select


        ' The bed-hold fields appear only when the chosen disposition allows a hold and the query
        ' returned a bed hold with DefaultDays of 0 or more. When they are filled in, the days box
        ' starts at DefaultDays and the reason box at HoldReason.
        If bCanHold And _
           BedHoldID > 0 And _
           DefaultDays >= 0 Then

            lblBedHoldDays.Show()
            txtBedHoldDays.Show()
            lblBedHoldReason.Show()
            txtBedHoldReason.Show()


            txtBedHoldDays.Text = DefaultDays.ToString
            '<text color>
            If DefaultDays > 0 Then
                lblBedHoldDays.ForeColor = Color.Red
                lblBedHoldReason.ForeColor = Color.Red
            Else
                lblBedHoldDays.ForeColor = Color.Black
                lblBedHoldReason.ForeColor = Color.Black
            End If
            '</text color>
            txtBedHoldReason.Text = HoldReason

            '<can user change default days>
            txtBedHoldDays.Enabled = Not PreventChanges
        Else
            lblBedHoldDays.Hide()
            txtBedHoldDays.Hide()
            lblBedHoldReason.Hide()
            txtBedHoldReason.Hide()

            ' The hidden boxes are emptied so that ValidateBedHold does not trip on leftover text
            ' and no hold values are sent with the save.
            txtBedHoldDays.Text = Nothing
            txtBedHoldReason.Text = Nothing

            lblBedHoldDays.ForeColor = Color.Black
            lblBedHoldReason.ForeColor = Color.Black
        End If
    End Sub


    Private Sub PerformDischargeQuery()
        Dim trans As Transaction
        ' lock the form, disable the current network operation
        PrepareForTrans()

        'set up and run the network transaction
        trans = New Transaction("DischargeQuery", 3, DischargeQueryResponseColumns.NumFields)

        'setup args
        trans.setParameter(2, clsResident.Current.Resident_ID)

        ' define the arg order array
        trans.setParamIn(5, New ParamList(50, DataColumns.NumFields))
        trans.setParamIn(6, New ParamList(50, DataColumns.NumFields))
        trans.setParamIn(7, New ParamList(50, DataColumns.NumFields))
        trans.setParamIn(8, New ParamList(50, DataColumns.NumFields))
        trans.setParamIn(9, New ParamList(1, BedHoldColumns.NumFields))
        trans.setParamIn(10, New ParamList(50, DispositionColumns.NumFields))

        trans.run(Me, AddressOf DischargeQueryResponse)

    End Sub


    Private Sub DischargeQueryResponse(ByVal trans As Transaction)

        Const PrinterValues As Integer = 8

        Const ArgBedHold As Integer = 9
        Const ArgDispositions As Integer = 10


        'set the status flags
        If trans.getErrorCode() <> "0" Then
            FinishedTrans()
            ' error predefined
            If trans.getErrorText() <> "" Then
                MsgBox("Discharge Load failed - error was: " & trans.getErrorText())
            Else
                ' error unknown
                MsgBox("Discharge Load failed - unknown error")
            End If

            Exit Sub
        End If

        'check for invalid session
        If trans.getSessionInvalid() = "3" Then
            FinishedTrans()
            PermissionDenied(trans.getErrorText)
            FormLock()
            FormRunner.DisplayForm(GetType(frmADT))
            Exit Sub
        Else
            'session valid

            OutsideList = trans.getParameter(7)
            AccountList = trans.getParameter(6)

            'load up global physician list
            PhysicianList = trans.getParameter(5)
            cbxPhys.List = PhysicianList
            ' The first physician is preselected. The combo is enabled for changes only when
            ' Session.Users_Type is not 10.
            If CType(PhysicianList, List).Count > 0 Then
                cbxPhys.SelectedRow = 0

                If Session.Users_Type <> 10 Then

                    ' enable the re-entry button
                    cbxPhys.Enabled = True

                End If
                SetDropDownHeight(cbxPhys)
            End If

            ' get the printer list
            PrinterList = trans.getParameter(PrinterValues)
            'after everything is loaded, check for printers
            If CType(PrinterList, List).Count > 0 Then
                cboPrinter.List = PrinterList
                cboPrinter.Enabled = True
                SetDropDownHeight(cboPrinter)
            Else
                ' With no printers the combo stays disabled, which makes ShowPrinter hide every
                ' print control.
                cboPrinter.Enabled = False
            End If

            bApprovePerm = trans.getBoolParameter(3, False)
            bPhonePerm = trans.getBoolParameter(4, False)

            ' set the UI for Phone Checkbox Case
            If bApprovePerm = False And bPhonePerm = True Then
                lblPhone.Show()
                chkPhone.Show()
                btnSave.Hide()
                lblPrint.Hide()
                chkPrint.Hide()
                cboPrinter.Hide()
            End If


            Dim BedHoldList As List
            BedHoldList = trans.getParameter(ArgBedHold)
            ' The bed-hold values are taken only when exactly one row comes back. A DefaultDays
            ' below zero, such as the -1 passed to ConvInt, makes DispositionActivated keep the
            ' hold fields hidden.
            If BedHoldList.Count = 1 Then
                BedHoldID = ConvLong(BedHoldList(0)(BedHoldColumns.BedHoldID), 0)
                DefaultDays = ConvInt(BedHoldList(0)(BedHoldColumns.DefaultDays), -1)
                PreventChanges = ConvBool(BedHoldList(0)(BedHoldColumns.PreventChanges), False)
                ResidentInsuranceID = ConvLong(BedHoldList(0)(BedHoldColumns.ResidentInsuranceID), 0)
                HoldReason = BedHoldList(0)(BedHoldColumns.HoldReason)
            End If

            DispositionList = trans.getParameter(ArgDispositions)
            ' setup disposition combo box
            If CType(DispositionList, List).Count > 0 Then
                cbxDisp.List = DispositionList
                cbxDisp.Enabled = True
                SetDropDownHeight(cbxDisp)
            Else
                cbxDisp.Enabled = False
            End If

            ' Any value other than "0" switches on the confirmation that btnSave_Click shows.
            If CStr(trans.getParameter(11)) <> "0" Then
                ShowDischargeNotDocWarning = True
            Else
                ShowDischargeNotDocWarning = False
            End If

            Dim reasonIndex As Integer
            Dim AssessReason As String
            ' The index starts at 0, so an empty reason selects the blank first row. A returned
            ' reason is looked up in the ID column, and a negative search result leaves the
            ' selection unchanged.
            reasonIndex = 0
            AssessReason = CStr(trans.getParameter(12))
            If AssessReason <> "" Then
                reasonIndex = clsCNAHelper.SearchList(CType(cbxAssess.List, List), AssessReason, DataColumns.ID)

            End If
            If reasonIndex >= 0 Then
                cbxAssess.SelectedRow = reasonIndex
            End If

            ' unlock form, remove the  current network operation
            FinishedTrans()
            ' Runs last because it needs the permissions and the printer Enabled state that were
            ' just set.
            ShowPrinter()

            Return

        End If

    End Sub

    ''' <summary>
    ''' Acts only while this form is the one being shown. When the input panel turns on, the notes
    ''' box bounds are saved, and the box grows to the visible desktop area if it has focus. When
    ''' the panel turns off, the bounds are restored, except when Helper.IsPanasonic is true, where
    ''' txtNotes_LostFocus restores them instead.
    ''' </summary>
    Public Sub SIPEnabledChanged() Implements IFormFullScreenEdit.SIPEnabledChanged
        If TypeOf FormRunner.CurrentFormRunner.Form Is frmDischarge Then
            If inputPanel1.Enabled Then
                oldBounds = txtNotes.Bounds
                If txtNotes.Focused Then
                    ' Resize the text box to the biggest visible area
                    txtNotes.Bounds = inputPanel1.VisibleDesktop
                    txtNotes.BringToFront()
                End If
            ElseIf Not Helper.IsPanasonic Then
                txtNotes.Bounds = oldBounds
                txtNotes.SendToBack()
                Focus()
                Update()
            End If
        End If
    End Sub

    Private Sub txtNotes_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNotes.LostFocus
        If Helper.IsPanasonic Then
            txtNotes.Bounds = oldBounds
            txtNotes.SendToBack()
            Focus()
            Update()
        End If

    End Sub
    ''' <summary>
    ''' Bounds of the notes box, saved each time the input panel is enabled and put back when the
    ''' box shrinks again.
    ''' </summary>
    Private oldBounds As Rectangle
#End Region

End Class
