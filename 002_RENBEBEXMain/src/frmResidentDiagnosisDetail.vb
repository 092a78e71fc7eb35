' Shows and edits one diagnosis for the current resident, loading the physician pick-list and
' saving the entry through server transactions. A caller opens it through the shared DisplayForm
' methods. Their FormOpener hands the form either an existing detail Row or Nothing, and
' PreDisplay then fills the controls from that Row or with defaults for a new entry. The search
' button packs the current entries into a fresh Row and hands it to the search form. Save
' validates the fields, sends them in one transaction, and on success sets the current resident
' from the reply and returns to the list form.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Valid
Imports Microsoft.WindowsCE.Forms

''' <summary>
''' The form is reusable, so fields such as PhysicianList and Resident_ID persist between displays
''' and are refreshed only when needed.
''' </summary>
Public Class frmResidentDiagnosisDetail
    Implements IFormPreDisplay, IFormReusable, IFormFullScreenEdit, IMenuStandard, IToolbarHome, IToolbarChangeResident

    ''' <summary>
    ''' Column layout used throughout: 0 diagnosis ID (above zero once saved), 1 description, 2 ICD9
    ''' code, 3 notes, 4 date identified, 5 inactive date, 6 physician ID, 7 physician name, 10
    ''' primary flag.
    ''' </summary>
    Private DetailRow As Row
    Private PhysicianList As List
    Private PhysicianID As String
    ''' <summary>
    ''' Placeholder shown in the description box for a new entry; ValidateCode treats it the same as
    ''' an empty box.
    ''' </summary>
    Private DxStr As String = "Tap Search to select a Diagnosis"
    Private Resident_ID As String
    Private strICD9 As String

    ''' <summary>
    ''' Sets up the physician combo with one text column, 22 pixels narrower than the combo, and a
    ''' 140-pixel drop list that opens above the box.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim x As Columns = New Columns
        x.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Physician", 0, Me.cbxPhysician.Width - 22))
        Me.cbxPhysician.Columns = x
        Me.cbxPhysician.TextColumnPointer = 0
        Me.cbxPhysician.ListBoxHeight = 140
        Me.cbxPhysician.ListBoxVPlacement = RENBEBEX.Classes.Controls.ComboBoxListVPlacement.Above

    End Sub

    ''' <summary>
    ''' Opens the form for an existing or partly filled Row; the opener's display callback stores it
    ''' in DetailRow.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal row As RENBEBEX.Classes.Table.Row)
        Dim opener As New FormOpener(row)
    End Sub

    ''' <summary>
    ''' Opens the form for a new diagnosis; the callback clears DetailRow so PreDisplay loads
    ''' defaults.
    ''' </summary>
    Public Shared Sub DisplayForm()
        Dim opener As New FormOpener
    End Sub

    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        ' Physicians are fetched again only when none are cached or the current resident differs
        ' from the one they were loaded for.
        If IsNothing(PhysicianList) Or Resident_ID <> clsResident.Current.Resident_ID Then
            Me.Resident_ID = clsResident.Current.Resident_ID
            PerformRetrievePhysicians()
        End If

        Me.cbxPhysician.SelectedRow = 0

        ' DetailRow decides between editing a supplied row and starting a blank entry.
        If Not DetailRow Is Nothing Then
            'Load Diagnosis text with DxCode
            Me.txtCodeDescription.Text = DetailRow(1)
            strICD9 = DetailRow(2)
            Me.txtDateActiveValue.Text = DetailRow(4)
            ' A missing or unreadable primary flag counts as False.
            Me.chkPrimary.Checked = ConvBool(DetailRow(10), False)
            Me.txtDateInactiveValue.Text = DetailRow(5)
            If Me.txtDateInactiveValue.Text = "" Then
                Me.chkInactivated.Checked = False
                Me.chkPrimary.Enabled = True
            Else
                ' Setting Checked raises chkInactivated_CheckStateChanged, which overwrites the
                ' inactive date with today, so the stored date is written back on the next line.
                Me.chkInactivated.Checked = True
                Me.txtDateInactiveValue.Text = DetailRow(5)
                Me.chkPrimary.Checked = False
                Me.chkPrimary.Enabled = False

            End If
            ' Reselects the physician saved in the row by its ID in column 6 and name in column 7.
            MainHelper.SelectIDFromCbx(Me.cbxPhysician, _
            DetailRow(6), _
            DetailRow(7), _
            RetrievePhysicianColumns.PhysicianID, PhysicianID)
            Me.txtNotes.Text = DetailRow(3)

            'if we have saved this code, then don't allow search
            If ConvLong(DetailRow(0), 0) > 0 Then
                ' A row with an ID above zero has already been saved, so its diagnosis can no
                ' longer be changed through search; a row from search carries "0" and stays
                ' searchable.
                Me.btnSearch.Enabled = False
            Else
                Me.btnSearch.Enabled = True
            End If
        Else
            'Load empty row
            Me.txtCodeDescription.Text = DxStr
            Me.btnSearch.Enabled = True
            PhysicianID = ""
            Me.txtDateActiveValue.Text = DateTime.Today.ToShortDateString
            Me.strICD9 = ""
            Me.txtDateInactiveValue.Text = Nothing
            Me.txtNotes.Text = Nothing
            Me.chkInactivated.Checked = False
            Me.chkPrimary.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Calls all three checks before combining the results, so every failing check shows its own
    ''' message in a single save attempt.
    ''' </summary>
    Public Function PageValid() As Boolean
        Dim isValid As Boolean = True
        Dim isInactiveValid As Boolean = True
        Dim isIdentifiedValid As Boolean = True

        isValid = ValidateCode()
        isIdentifiedValid = ValidateDateIdentified()
        isInactiveValid = ValidateInactive()

        Return isValid And isIdentifiedValid And isInactiveValid
    End Function

    Private Function ValidateCode() As Boolean
        ' An empty box and the placeholder both mean no diagnosis has been chosen yet.
        If Me.txtCodeDescription.Text = "" Or Me.txtCodeDescription.Text = DxStr Then
            MsgBox("Please select a diagnosis before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            Return False
        End If

        Return True
    End Function

    Private Function ValidateDateIdentified() As Boolean
        If Me.txtDateActiveValue.Text = "" Then
            MsgBox("Please enter the date identified before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' A blank inactive date passes; otherwise it is parsed by ValidDate and checked against the
    ''' present moment.
    ''' </summary>
    Private Function ValidateInactive() As Boolean
        If Me.txtDateInactiveValue.Text <> "" Then
            'only if something was entered...otherwise continue
            Dim dateValidator As ValidDate
            Dim inDateTime As DateTime
            dateValidator = New ValidDate
            inDateTime = dateValidator.IConv(Me.txtDateInactiveValue.Text)
            ' For example, today's date parses to midnight, which is not later than Now and
            ' passes, while tomorrow's date fails.
            If inDateTime > DateTime.Now Then
                MsgBox("The inactive date may not be in the future.", MsgBoxStyle.OkOnly, "Invalid Information")
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Maps the selected combo index to the ID column of the matching physician row; no selection
    ''' (index below zero) clears the ID.
    ''' </summary>
    Private Sub cbxPhysician_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxPhysician.ItemActivated
        If Me.cbxPhysician.SelectedRow >= 0 Then
            PhysicianID = PhysicianList(cbxPhysician.SelectedRow)(RetrievePhysicianColumns.PhysicianID)
        Else
            PhysicianID = ""
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.FormLock()
        ' Returns to the diagnosis list without saving anything.
        frmResidentDiagnosisList.DisplayForm()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Me.PageValid() Then
            PerformResidentDiagnosisSave()
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        'store current item and window
        DetailRow = New Row(12)
        ' ID "0" marks the row as unsaved, so search stays enabled when the form is shown again
        ' with this row; the description and code columns are left for the search form.
        DetailRow(0) = "0"
        DetailRow(6) = PhysicianID
        DetailRow(7) = Me.cbxPhysician.Text
        DetailRow(4) = Me.txtDateActiveValue.Text
        DetailRow(3) = Me.txtNotes.Text
        DetailRow(5) = Me.txtDateInactiveValue.Text
        DetailRow(10) = Me.chkPrimary.Checked.ToString

        Me.FormLock()
        frmResidentDiagnosisSearch.DisplayForm(DetailRow)

    End Sub

    Private Sub UpdateDetailRow()
        If DetailRow Is Nothing Then
            DetailRow = New Row(12)
            DetailRow(0) = "0"
        End If

        DetailRow(1) = Me.txtCodeDescription.Text
        DetailRow(6) = PhysicianID
        DetailRow(7) = Me.cbxPhysician.Text
        DetailRow(2) = strICD9
        DetailRow(3) = Me.txtNotes.Text
        DetailRow(4) = Me.txtDateActiveValue.Text
        DetailRow(5) = Me.txtDateInactiveValue.Text

    End Sub

    ''' <summary>
    ''' Keeps the rule that an inactive diagnosis is never primary: checking the box sets today's
    ''' date and turns off and locks Primary, while unchecking clears the date and unlocks Primary.
    ''' </summary>
    Private Sub chkInactivated_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactivated.CheckStateChanged
        'Click on Check Box
        If Me.chkInactivated.Checked = True Then
            'If now checked, set date to today
            Me.txtDateInactiveValue.Text = DateTime.Today.ToShortDateString
            Me.chkPrimary.Checked = False
            Me.chkPrimary.Enabled = False

        Else
            'If now unchecked, clear out date
            Me.txtDateInactiveValue.Text = ""
            Me.chkPrimary.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Sends the resident, diagnosis ID, physician, code, primary flag, notes and both dates as
    ''' parameters 2 to 9; the diagnosis ID is left unset when DetailRow is Nothing.
    ''' </summary>
    Private Sub PerformResidentDiagnosisSave()
        Me.PrepareForTrans()
        Dim trans As Transaction = New Transaction("ResidentDiagnosisSave", 10, 4)

        'Resident, Diagnosis ID, Physician ID, Dx Code, Primary.., Comment, Date, Inactive date
        trans.setParameter(2, clsResident.Current.Resident_ID)
        If Not DetailRow Is Nothing Then
            trans.setParameter(3, DetailRow(0))
        End If
        trans.setParameter(4, PhysicianID)
        trans.setParameter(5, strICD9)
        trans.setParameter(6, Me.chkPrimary.Checked)
        trans.setParameter(7, Me.txtNotes.Text)
        trans.setParameter(8, Me.txtDateActiveValue.Text)
        trans.setParameter(9, Me.txtDateInactiveValue.Text)

        'Set up IN parameters
        trans.setParamIn(3, New ParamList(1, 4))

        ' The reply arrives in ResidentDiagnosisSaveResponse.
        trans.run(Me, New TransactionEvent(AddressOf ResidentDiagnosisSaveResponse))
    End Sub

    Private Sub ResidentDiagnosisSaveResponse(ByVal trans As Transaction)
        FinishedTrans()

        ' An error code other than "0" is a failure and keeps the form open with the user's
        ' entries intact.
        If trans.getErrorCode <> "0" Then
            If trans.getErrorText <> "" Then
                MsgBox("Diagnosis Save failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Diagnosis Save failed - unknown error")
            End If
        Else
            If trans.getSessionInvalid = "3" Then
                MainHelper.PermissionDenied(trans.getErrorText)
            End If
            ' On success the current resident is reset from parameter 3 of the reply before the
            ' list form is shown.
            clsResident.SetCurrent(trans.getParameter(3))
            FormLock()
            frmResidentDiagnosisList.DisplayForm()
        End If
    End Sub

    ''' <summary>
    ''' Requests the physician list for the current resident; the rows come back in parameter 3 and
    ''' are handled by RetrievePhysiciansResponse.
    ''' </summary>
    Private Sub PerformRetrievePhysicians()

        PrepareForTrans()
        Dim trans As New Transaction("ResidentDiagnosisRetrievePhysicians", 3, 4)
        'ResidentID
        trans.setParameter(2, clsResident.Current.Resident_ID)
        ' set up IN parameters
        trans.setParamIn(3, New ParamList(50, 2))

        ' run
        trans.run(Me, New TransactionEvent(AddressOf RetrievePhysiciansResponse))
    End Sub

    Private Sub RetrievePhysiciansResponse(ByVal trans As Transaction)
        ' see if there are any communication errors
        If trans.getErrorCode <> "0" Then
            ' FinishedTrans runs on both paths, here before the message and on success only after
            ' the combo is filled.
            FinishedTrans()

            If trans.getErrorText <> "" Then
                MsgBox("Retrieve Physicians failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Retrieve Physicians failed - unknown error")
            End If
        Else
            PhysicianList = trans.getParameter(3)
            cbxPhysician.List = PhysicianList
            ' With no physicians the combo is disabled; otherwise the first one is selected by
            ' default.
            If PhysicianList.Count > 0 Then
                Me.cbxPhysician.Enabled = True
                Me.cbxPhysician.SelectedRow = 0
                MainHelper.SetDropDownHeight(cbxPhysician)
            Else
                Me.cbxPhysician.Enabled = False
            End If

            ' An existing row's physician takes priority over the default first entry.
            If Not DetailRow Is Nothing Then
                MainHelper.SelectIDFromCbx(Me.cbxPhysician, _
                        DetailRow(6), _
                        DetailRow(7), _
                        RetrievePhysicianColumns.PhysicianID, PhysicianID)
            Else
                ' With no row and a session user type of 10, the signed-in user is preselected by
                ' ID and name when that user is in the list.
                If CInt(RENBEBEX.Classes.Session.Users_Type) = 10 Then
                    MainHelper.SelectIDFromCbx(Me.cbxPhysician, RENBEBEX.Classes.Session.User_ID, _
                                    RENBEBEX.Classes.Session.Users_Name, RetrievePhysicianColumns.PhysicianID, PhysicianID)
                End If
            End If
            FinishedTrans()

        End If

    End Sub

    ''' <summary>
    ''' Column indexes into each physician row of PhysicianList; NumFields is the column count.
    ''' </summary>
    Public Enum RetrievePhysicianColumns
        PhysicianName = 0
        PhysicianID = 1
        NumFields = 2
    End Enum

    ''' <summary>
    ''' Each opener stores the row to hand over and registers a display callback with the shared
    ''' FormRunner for this form type before displaying it.
    ''' </summary>
    Private Class FormOpener

        Private row As Row

        Public Sub New(ByVal row As Row)
            Me.row = row
            Dim fr As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentDiagnosisDetail))
            fr.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnDetailFormDisplay))
            fr.DisplayForm()
        End Sub

        Private Sub OnDetailFormDisplay(ByVal runner As FormRunner)
            Dim newWindow As frmResidentDiagnosisDetail = runner.GetForm
            newWindow.DetailRow = row

        End Sub

        Public Sub New()
            Dim fr As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentDiagnosisDetail))
            fr.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            fr.DisplayForm()
        End Sub

        ''' <summary>
        ''' Clearing DetailRow matters because the reused form may still hold the row from an
        ''' earlier display.
        ''' </summary>
        Private Sub OnFormDisplay(ByVal runner As FormRunner)
            Dim newWindow As frmResidentDiagnosisDetail = runner.GetForm
            newWindow.DetailRow = Nothing

        End Sub

    End Class

#Region " SIP Handling "

    ''' <summary>
    ''' Notes box bounds saved before it is enlarged for the soft input panel, so they can be
    ''' restored afterwards.
    ''' </summary>
    Private oldBounds As System.Drawing.Rectangle

    Public Sub SIPEnabledChanged() Implements RENBEBEX.Classes.FormTypes.IFormFullScreenEdit.SIPEnabledChanged
        ' Acts only when this form is the one currently shown by FormRunner.
        If TypeOf FormRunner.CurrentFormRunner.form Is frmResidentDiagnosisDetail Then
            If inputPanel1.Enabled Then
                ' now visible
                oldBounds = Me.txtNotes.Bounds
                If Me.txtNotes.Focused Then
                    Me.txtNotes.Bounds = Me.inputPanel1.VisibleDesktop
                    Me.txtNotes.BringToFront()
                End If
            Else
                ' not visible
                ' this is a hack.....Breaks sip in Panasonic
                If Not IsPanasonic() AndAlso Not Me.cbxPhysician.Capture Then
                    ' Restoring is skipped when IsPanasonic is true, where txtNotes_LostFocus
                    ' restores instead, and while the physician combo holds the mouse capture.
                    Me.txtNotes.Bounds = Me.oldBounds
                    Me.txtNotes.SendToBack()
                    Me.Focus()
                    Me.Update()
                End If
            End If
        End If
    End Sub

    Private Sub txtNotes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.LostFocus
        ' this is another hack which gets around a prob with how the OS 
        ' handles the sip in embedded XScale platforms (Panasonic)
        If IsPanasonic() Then
            ' Same restore as in SIPEnabledChanged, but tied to the notes box losing focus, and
            ' only when IsPanasonic is true.
            Me.txtNotes.Bounds = Me.oldBounds
            Me.txtNotes.SendToBack()
            Me.Focus()
            Me.Update()
        End If
    End Sub

#End Region
End Class
