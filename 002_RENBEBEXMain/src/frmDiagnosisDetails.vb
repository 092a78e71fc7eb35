' Lets the user add a diagnosis for the current resident or edit an existing one, including its
' physician, code, dates, primary flag and notes. The shared DisplayForm overloads build a
' FormOpener, whose display callback stores the chosen row in DetailRow, or Nothing for a new
' entry. PreDisplay starts the physician lookup and fills the fields from DetailRow or from
' defaults, and RetrievePhysiciansResponse then fills the combo and selects a physician. Save
' validates the fields, sends them to the server and, on success, replaces the current resident
' and shows the clinical monitor list.
Option Explicit On 
Option Strict On

Imports RENBEBEX.Classes

Public Class frmDiagnosisDetails
  Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.FormTypes.IFormReusable, RENBEBEX.Classes.FormTypes.IFormFullScreenEdit, RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.Toolbar.IToolbarHome, RENBEBEX.Classes.Toolbar.IToolbarChangeResident
  ' ----------------------------------------------------------------------------
  ' *** Class Data/Constants/Enums
  Public Enum RetrievePhysicianColumns
    ''' <summary>
    ''' The values are column positions in each physician row, so PhysicianID is 1, the index the
    ''' code uses literally when reading IDs. NumFields comes out as 2, the column count.
    ''' </summary>
    PhysicianName
    PhysicianID
    NumFields
  End Enum
  ' ----------------------------------------------------------------------------
  ' *** Form Data
#Region "Form Data"
  ''' <summary>
  ''' A value of Nothing means a new diagnosis. Fields used: 0 ID, 1 description, 2 ICD9, 3 notes, 4
  ''' date active, 5 date inactive, 6 physician ID, 7 physician name, 10 primary flag.
  ''' </summary>
  Private DetailRow As RENBEBEX.Classes.Table.Row
  Private PhysicianList As RENBEBEX.Classes.Table.List
  ''' <summary>
  ''' Set when a combo row is activated, and also passed to SelectIDFromCbx. It is sent as the
  ''' physician when saving.
  ''' </summary>
  Private PhysicianID As String
  ''' <summary>
  ''' Placeholder shown for a new diagnosis; ValidateCode treats it the same as an empty
  ''' description.
  ''' </summary>
  Private DxStr As String = "Tap Search to select a Diagnosis"
#End Region
  ' ----------------------------------------------------------------------------
  ' *** Form Methods
  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

    Dim columns As New RENBEBEX.Classes.Table.Columns
    ' A single column shows the physician name and is sized to the combo width less 22.
    columns.Add( _
        New RENBEBEX.Classes.Table.ColumnTextSimple( _
          "Physician", 0, Me.cbxPhysician.Width - 22))
    cbxPhysician.Columns = columns
    cbxPhysician.TextColumnPointer = 0
    cbxPhysician.ListBoxHeight = 140
    cbxPhysician.ListBoxVPlacement = RENBEBEX.Classes.Controls.ComboBoxListVPlacement.Above
  End Sub

  ''' <summary>
  ''' All the work happens in the constructors, which fetch this form's runner and register a
  ''' callback that sets DetailRow on the shown form.
  ''' </summary>
  Private Class FormOpener
    Private row As RENBEBEX.Classes.Table.Row
    Public Sub New(ByVal row As RENBEBEX.Classes.Table.Row)
      MyBase.New()
      Me.row = row
      Dim runner As RENBEBEX.Classes.FormRunner
      runner = RENBEBEX.Classes.FormRunner.GetFormRunner(GetType(frmDiagnosisDetails))
      runner.SetOnFormDisplay(New RENBEBEX.Classes.FormRunnerEvent(AddressOf OnDetailFormDisplay))
      runner.DisplayForm()
    End Sub
    Private Sub OnDetailFormDisplay(ByVal formRunner As RENBEBEX.Classes.FormRunner)
      Dim form As frmDiagnosisDetails
      form = CType(formRunner.GetForm, frmDiagnosisDetails)
      form.DetailRow = row
    End Sub
    ''' <summary>
    ''' Clearing DetailRow matters because the form is reusable, so a row from an earlier edit would
    ''' otherwise carry over into an add.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Dim runner As RENBEBEX.Classes.FormRunner
      runner = RENBEBEX.Classes.FormRunner.GetFormRunner(GetType(frmDiagnosisDetails))
      runner.SetOnFormDisplay(New RENBEBEX.Classes.FormRunnerEvent(AddressOf OnFormDisplay))
      runner.DisplayForm()
    End Sub
    Private Sub OnFormDisplay(ByVal formRunner As RENBEBEX.Classes.FormRunner)
      Dim form As frmDiagnosisDetails
      form = CType(formRunner.GetForm, frmDiagnosisDetails)
      form.DetailRow = Nothing
    End Sub
  End Class

  ''' <summary>
  ''' The opener is never used again once its constructor has asked the runner to display the form.
  ''' </summary>
  Public Shared Sub DisplayForm(ByVal row As RENBEBEX.Classes.Table.Row)
    Dim opener As New FormOpener(row)
  End Sub
  Public Shared Sub DisplayForm()
    Dim opener As New FormOpener()
  End Sub

  ''' <summary>
  ''' Method implements IFormReusable
  ''' </summary>
  ''' <remarks>
  ''' Some controls on this form should be cleared and reloaded
  ''' to ensure the current state of data is being used.
  ''' </remarks>
  Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
  End Sub

  ''' <summary>
  ''' Method to implement IFormPreDisplay
  ''' </summary>
  ''' <remarks>
  ''' This method is called before the form is given control.  This allows
  ''' the form display to be changed based on security or other factors
  ''' without having to display the form.
  ''' </remarks>
  Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
    ' The physician list is fetched each time the form is displayed, because the current resident
    ' may have changed since the form was last shown.
    PerformRetrievePhysicians()
    ' Edit mode: copies the row into the controls.
    If Not DetailRow Is Nothing Then
      ' Edit an existing Resident Diagnosis
      txtCodeDescription.Text = DetailRow(1)
      txtICD9.Text = DetailRow(2)
      txtDateActiveValue.Text = DetailRow(4)
      chkPrimary.Checked = RENBEBEX.Classes.Helper.ConvBool(DetailRow(10), False)
      txtDateInactiveValue.Text = DetailRow(5)
      ' An inactive diagnosis cannot be primary, which matches the rule in
      ' chkInactivated_CheckStateChanged.
      If txtDateInactiveValue.Text = "" Then
        chkInactivated.Checked = False
        chkPrimary.Enabled = True
      Else
        chkInactivated.Checked = True
        ' Setting chkInactivated may raise its change handler, which writes today's date, so the
        ' stored inactive date is written back afterwards.
        txtDateInactiveValue.Text = DetailRow(5)
        chkPrimary.Checked = False
        chkPrimary.Enabled = False
      End If
      txtNotes.Text = DetailRow(3)
      ' A saved diagnosis has an ID above 0 and keeps its code. A row created by UpdateDetailRow
      ' has ID "0", so Search stays enabled for it.
      If RENBEBEX.Classes.Helper.ConvLong(DetailRow(0), 0) > 0 Then
        btnSearch.Enabled = False
      Else
        btnSearch.Enabled = True
      End If
    Else
      ' Add a new Resident Diagnosis
      txtCodeDescription.Text = DxStr
      btnSearch.Enabled = True
      ' New diagnoses default to today as the date identified.
      txtDateActiveValue.Text = Date.Today.ToShortDateString
      txtICD9.Text = Nothing
      txtDateInactiveValue.Text = Nothing
      txtNotes.Text = Nothing
    End If
  End Sub
  ''' <summary>
  ''' The str argument only names the field in the message.
  ''' </summary>
  Private Function ValidateCode(ByVal str As String) As Boolean
    If txtCodeDescription.Text = "" Or txtCodeDescription.Text = DxStr Then
      MsgBox("Please enter the " & str & " field before saving.", MsgBoxStyle.OkOnly, "Missing Information")
      Return False
    End If
    Return True
  End Function

  Private Function ValidateDateIdentified() As Boolean
    If txtDateActiveValue.Text = "" Then
      MsgBox("Please enter the date identified before saving.", MsgBoxStyle.OkOnly, "Missing Information")
      Return False
    End If
    Return True
  End Function

  ''' <summary>
  ''' An empty inactive date means the diagnosis is still active, so it is not checked.
  ''' </summary>
  Private Function ValidateInactive() As Boolean
    If Not txtDateInactiveValue.Text = "" Then
      Dim quitDate As New Date
      Dim validDate As New Classes.Valid.ValidDate
      ' The text goes through the ValidDate converter before CDate turns it into a Date.
      quitDate = CDate(CType(validDate, Classes.Valid.ValidBase).IConv(txtDateInactiveValue.Text))
      ' The date is compared with Date.Now, so today's date passes. For example, today at midnight
      ' is earlier than the current time.
      If quitDate > Date.Now Then
        MsgBox("The inactive date may not be in the future.", MsgBoxStyle.OkOnly, "Invalid Information")
        Return False
      End If
    End If
    Return True
  End Function

  ' ----------------------------------------------------------------------------
#Region " Control Events "
  Private Sub cbxPhysician_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxPhysician.ItemActivated
    ' A negative SelectedRow means nothing is selected, so PhysicianID keeps its last value.
    If cbxPhysician.SelectedRow >= 0 Then
      PhysicianID = PhysicianList(cbxPhysician.SelectedRow)(1)
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    FormLock()
    frmResidentClinicalMonitorList.DisplayForm()
  End Sub

  Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
    PerformResidentDiagnosisSave()
  End Sub
  ''' <summary>
  ''' The values typed so far are copied into DetailRow before the form is locked, so the row holds
  ''' the user's edits.
  ''' </summary>
  Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
    UpdateDetailRow()
    FormLock()
  End Sub
  Private Sub UpdateDetailRow()
    If DetailRow Is Nothing Then
      ' The row has 12 fields, and ID "0" marks an unsaved diagnosis. The primary flag at index 10
      ' is not written here.
      DetailRow = New RENBEBEX.Classes.Table.Row(12)
      DetailRow(0) = "0"
    End If
    DetailRow(1) = txtCodeDescription.Text
    DetailRow(6) = PhysicianID
    DetailRow(7) = cbxPhysician.Text
    DetailRow(2) = txtICD9.Text
    DetailRow(3) = txtNotes.Text
    DetailRow(4) = txtDateActiveValue.Text
    DetailRow(5) = txtDateInactiveValue.Text
  End Sub

  ''' <summary>
  ''' Checking the box stamps today as the inactive date and removes primary status. Unchecking it
  ''' clears the date and lets primary be set again.
  ''' </summary>
  Private Sub chkInactivated_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactivated.CheckStateChanged
    If (chkInactivated.Checked = True) Then
      txtDateInactiveValue.Text = Date.Today.ToShortDateString
      chkPrimary.Checked = False
      chkPrimary.Enabled = False
    Else
      txtDateInactiveValue.Text = ""
      chkPrimary.Enabled = True
    End If
  End Sub
#End Region
  ' ----------------------------------------------------------------------------
#Region " Data Requests "
  Private Sub PerformResidentDiagnosisSave()
    Dim trans As RENBEBEX.Classes.Comm.Transaction

    ' OrElse stops at the first failed check, so the user sees only one message.
    If Not ValidateCode("Diagnosis") OrElse Not ValidateDateIdentified() OrElse Not ValidateInactive() Then
      Return
    End If

    PrepareForTrans()

    trans = New RENBEBEX.Classes.Comm.Transaction("ResidentDiagnosisSave", 10, 4)
    trans.setParameter(2, clsResident.Current.Resident_ID)
    ' When adding with no row, parameter 3 stays unset. A row created by Search sends its ID "0".
    If Not DetailRow Is Nothing Then
      trans.setParameter(3, DetailRow(0))
    End If
    trans.setParameter(4, PhysicianID)
    trans.setParameter(5, txtICD9.Text())
    trans.setParameter(6, chkPrimary.Checked)
    trans.setParameter(7, txtNotes.Text())
    trans.setParameter(8, txtDateActiveValue.Text())
    trans.setParameter(9, txtDateInactiveValue.Text())
    ' Parameter 3 also carries a list back, which the response reads as the new current resident.
    trans.setParamIn(3, New RENBEBEX.Classes.Comm.ParamList(1, 4))
    trans.run(Me, AddressOf ResidentDiagnosisSaveResponse)
  End Sub

  Private Sub ResidentDiagnosisSaveResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
    FinishedTrans()
    ' An error code of "0" means success. Any other code shows the server text, or a generic
    ' message when that text is empty.
    If trans.getErrorCode() <> "0" Then
      If trans.getErrorText() <> "" Then
        MsgBox("Diagnosis Save failed - error was: " & trans.getErrorText())
      Else
        MsgBox("Diagnosis Save failed - unknown error")
      End If
    Else
      ' A session state of "3" shows the permission message, after which the code still updates
      ' the resident and goes back to the list.
      If trans.getSessionInvalid() = "3" Then
        PermissionDenied(trans.getErrorText)
      End If

      clsResident.SetCurrent(CType(trans.getParameter(3), RENBEBEX.Classes.Table.List))
      FormLock()
      frmResidentClinicalMonitorList.DisplayForm()
    End If
  End Sub

  ''' <summary>
  ''' This runs on every PreDisplay, and its result arrives in RetrievePhysiciansResponse.
  ''' </summary>
  Private Sub PerformRetrievePhysicians()
    Dim trans As RENBEBEX.Classes.Comm.Transaction

    PrepareForTrans()

    trans = New RENBEBEX.Classes.Comm.Transaction("ResidentClinicalRetrievePhysicians", 3, 4)
    trans.setParameter(2, clsResident.Current.Resident_ID)
    trans.setParamIn(3, New RENBEBEX.Classes.Comm.ParamList(50, 2))
    trans.run(Me, AddressOf RetrievePhysiciansResponse)

  End Sub

  Private Sub RetrievePhysiciansResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
    ' FinishedTrans is called on both paths. On success it comes only after the combo and
    ' PhysicianID have been set.
    If trans.getErrorCode() <> "0" Then
      FinishedTrans()
      If trans.getErrorText() <> "" Then
        MsgBox("Retrieve Physicians failed - error was: " & trans.getErrorText())
      Else
        MsgBox("Retrieve Physicians failed - unknown error")
      End If
    Else
      PhysicianList = CType(trans.getParameter(3), RENBEBEX.Classes.Table.List)
      cbxPhysician.List = PhysicianList
      ' An empty list disables the combo. Otherwise the first physician is preselected, and the
      ' choice below may replace it.
      If PhysicianList.Count > 0 Then
        cbxPhysician.Enabled = True
        cbxPhysician.SelectedRow = 0
        SetDropDownHeight(cbxPhysician)
      Else
        cbxPhysician.Enabled = False
      End If
      ' When editing, the stored physician ID and name at row fields 6 and 7 are matched against
      ' list column 1.
      If Not DetailRow Is Nothing Then
        ' Editing an existing Diagnosis
        SelectIDFromCbx(cbxPhysician, DetailRow(6), DetailRow(7), 1, PhysicianID)
      Else
        ' A new diagnosis entered by this user type defaults to the logged-in user as physician.
        If CInt(RENBEBEX.Classes.Session.Users_Type) = 10 Then
          ' New Diagnosis and user is resident, default physician
          SelectIDFromCbx(cbxPhysician, RENBEBEX.Classes.Session.User_ID, RENBEBEX.Classes.Session.Users_Name, 1, PhysicianID)
        End If
      End If
      FinishedTrans()
    End If
  End Sub
#End Region
  ' ----------------------------------------------------------------------------
#Region " IFormFullScreenEdit Implementation "
  ''' <summary>
  ''' Acts only while this form is the current one. Showing the input panel saves the notes box
  ''' bounds and, if the box has focus, stretches it over the visible desktop. Hiding the panel
  ''' restores the box.
  ''' </summary>
  Public Sub SIPEnabledChanged() Implements RENBEBEX.Classes.FormTypes.IFormFullScreenEdit.SIPEnabledChanged
    If TypeOf RENBEBEX.Classes.FormRunner.CurrentFormRunner.form Is frmDiagnosisDetails Then
      If inputPanel1.Enabled Then
        oldBounds = Me.txtNotes.Bounds
        If Me.txtNotes.Focused Then
          txtNotes.Bounds = inputPanel1.VisibleDesktop
          txtNotes.BringToFront()
        End If
      ElseIf Not RENBEBEX.Classes.Helper.IsPanasonic() Then
        Dim cbx As Classes.Controls.ComboBoxExt

        cbx = Me.cbxPhysician
        If Not cbx.Capture Then
          ' Windows CE bug - setting text while combo has capture sets the text
          ' right, but not the insertion point
          Me.txtNotes.Bounds = Me.oldBounds
          Me.txtNotes.SendToBack()
          Me.Focus()
          Me.Update()
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Restores the notes box when it loses focus on devices where IsPanasonic is true, the case
  ''' SIPEnabledChanged skips.
  ''' </summary>
  Private Sub txtNotes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.LostFocus
    If RENBEBEX.Classes.Helper.IsPanasonic() Then
      Me.txtNotes.Bounds = Me.oldBounds
      Me.txtNotes.SendToBack()
      Me.Focus()
      Me.Update()
    End If
  End Sub
#End Region

  ''' <summary>
  ''' Set whenever the input panel is enabled, and read when the notes box is put back.
  ''' </summary>
  Private oldBounds As Rectangle

End Class
