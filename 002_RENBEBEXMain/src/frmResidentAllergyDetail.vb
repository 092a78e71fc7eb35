' Shows and edits one resident allergy record: it fills two coded combo boxes, loads or blanks the
' fields in PreDisplay from a detail row, checks the input and sends it to the server in a save
' transaction. The shared DisplayForm overloads hand that row to the form through a FormOpener
' callback, and PreDisplay reads it back from DetailRow. The Search button packs the typed fields
' into a new row with id "0" and passes it to the search form, so it can return with the chosen
' allergen. A successful save refreshes the current resident from the reply and goes back to the
' allergy list.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar

Partial Public Class frmResidentAllergyDetail
    Inherits Classes.Controls.FormExt
    Implements Classes.FormTypes.IFormPreDisplay
    Implements Classes.FormTypes.IFormReusable
    Implements Classes.FormTypes.IFormFullScreenEdit
    Implements Classes.Menu.IMenuStandard
    Implements Classes.Toolbar.IToolbarHome
    Implements Classes.Toolbar.IToolbarChangeResident

    ''' <summary>
    ''' Row being edited, read by column index: 0 record id, 2 type code, 5 CodeID, 6 allergic-to
    ''' text, 7 severity code, 8 notes, 9 reaction, 10 date identified, 11 inactive date, 13
    ''' new-form flag.
    ''' </summary>
    Private DetailRow As Table.Row = Nothing
    Private frmCallingForm As Classes.Controls.FormExt

    ''' <summary>
    ''' Each list row is [display text, code string]; column 0 is shown and column 1 is read back as
    ''' the code.
    ''' </summary>
    Private AllergyTypeList As Classes.Table.List
    Private SeverityList As Classes.Table.List

    ''' <summary>
    ''' These values are stored in column 1 of the type list, so selection logic works on codes, not
    ''' on row positions; for example, NKA is row 4 but code 9.
    ''' </summary>
    Enum AllergyTypeCodes
        None = 0
        Allergen = 1
        Drug = 2
        Other = 3
        NKA = 9
    End Enum

    ''' <summary>
    ''' The severity rows are listed Mild, Moderate, Severe, Unknown, so the row index differs from
    ''' the code (Mild is row 1, code 3).
    ''' </summary>
    Enum AllergySeverityCodes
        Mild = 3
        Moderate = 2
        Severe = 1
        Unknown = 4
    End Enum

    ''' <summary>
    ''' Searched code for Allergen and Drug entries; the save sends it instead of the displayed
    ''' text.
    ''' </summary>
    Dim CodeID As String
    ''' <summary>
    ''' True when the loaded row should be saved as a new entry rather than an update of its id;
    ''' only PreDisplay's DetailRow branch sets it True, and the other branch clears it.
    ''' </summary>
    Private newFormNeeded As Boolean
    ''' <summary>
    ''' Placeholder shown while no allergen or drug is chosen; ValidateCode treats it as empty.
    ''' </summary>
    Dim AllergyStr As String = "Tap Search to select an Allergy"

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim cols As Table.Columns

        cols = New Table.Columns
        ' A single text column, 22 narrower than the combo itself, that shows column 0 of each
        ' list row.
        cols.Add(New Table.ColumnTextSimple("Type", 0, cbxType.Width - 22))
        cbxType.Columns = cols
        cbxType.TextColumnPointer = 0
        cbxType.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.Above

        cols = New Table.Columns
        cols.Add(New Table.ColumnTextSimple("Severity", 0, cbxSeverity.Width - 22))
        cbxSeverity.Columns = cols
        cbxSeverity.TextColumnPointer = 0
        cbxSeverity.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.Above

    End Sub

    Public Overloads Shared Sub DisplayForm()
        Dim openerUsed As New FormOpener()
    End Sub

    Public Overloads Shared Sub DisplayForm(ByVal row As Table.Row)
        Dim openerUsed As New FormOpener(row)
    End Sub

    Private Class FormOpener
        Dim row As Table.Row

        Public Sub New()
            ' The callback sets DetailRow on the form instance, which PreDisplay then depends on
            ' to choose between edit and blank mode.
            With FormRunner.GetFormRunner(GetType(frmResidentAllergyDetail))
                .SetOnFormDisplay(AddressOf OnFormDisplay)
                .DisplayForm()
            End With
        End Sub

        Public Sub New(ByVal row As Table.Row)
            Me.row = row

            With FormRunner.GetFormRunner(GetType(frmResidentAllergyDetail))
                .SetOnFormDisplay(AddressOf OnDetailFormDisplay)
                .DisplayForm()
            End With
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim frm As frmResidentAllergyDetail = formRunner.GetForm
            frm.DetailRow = Nothing
        End Sub

        Private Sub OnDetailFormDisplay(ByVal formRunner As FormRunner)
            Dim frm As frmResidentAllergyDetail = formRunner.GetForm
            frm.DetailRow = row
        End Sub
    End Class

    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        SetAllergyTypeList()
        SetSeverityList()

        ' The type selection runs before the row's text fields are copied, because
        ' AllergyTypeSelection overwrites txtAllergicTo with a placeholder or blank.
        If DetailRow IsNot Nothing Then
            If IsNothing(DetailRow.Item(13)) Then
                newFormNeeded = False
            Else
                newFormNeeded = Helper.ConvBool(DetailRow.Item(13), False)
            End If

            Dim AllergyType As Integer = CInt(DetailRow.Item(2))
            Dim SeverityType As Integer = CInt(DetailRow.Item(7))
            MainHelper.SelectIDFromCbx(cbxType, AllergyType.ToString, "", 1, Nothing)
            MainHelper.SelectIDFromCbx(cbxSeverity, SeverityType.ToString, "", 1, Nothing)
            AllergyTypeSelection(AllergyType)

            CodeID = DetailRow.Item(5)
            txtAllergicTo.Text = DetailRow.Item(6)
            txtDateActiveValue.Text = DetailRow.Item(10)
            txtDateInactiveValue.Text = DetailRow.Item(11)

            ' Setting Checked fires chkInactivated_CheckStateChanged, which replaces the inactive
            ' date with today or blank, so the stored date is assigned again just below.
            If txtDateInactiveValue.Text = "" Then
                chkInactivated.Checked = False
            Else
                chkInactivated.Checked = True
            End If
            txtDateInactiveValue.Text = DetailRow.Item(11)

            txtReaction.Text = DetailRow.Item(9)
            txtNotes.Text = DetailRow.Item(8)

            ' A saved record (id above 0) that is being edited keeps its type and allergen locked.
            ' A row with id "0" returned from the search, or one flagged as new, stays editable.
            If (Helper.ConvLong(DetailRow.Item(0), 0) > 0 And Not newFormNeeded) Then
                btnSearch.Enabled = False
                cbxType.Enabled = False
                txtAllergicTo.Enabled = False
            Else
                btnSearch.Enabled = True
                cbxType.Enabled = True
                txtAllergicTo.Enabled = True
            End If

            ' A new entry copied from an existing row keeps its allergen, type, severity and
            ' reaction, but starts with a fresh date identified and no notes or inactive date.
            If newFormNeeded Then
                txtNotes.Text = Nothing
                txtDateActiveValue.Text = DateTime.Today.ToShortDateString
                txtDateInactiveValue.Text = Nothing
                chkInactivated.Checked = False
            End If
        Else
            ' Code 0 takes the Case Else branch: grey label, empty disabled text box and Search
            ' turned off, until a type is picked.
            AllergyTypeSelection(0)
            txtDateActiveValue.Text = DateTime.Today.ToShortDateString
            txtAllergicTo.Text = Nothing
            txtDateInactiveValue.Text = Nothing
            txtNotes.Text = Nothing
            CodeID = Nothing
            newFormNeeded = False
            cbxType.Enabled = True
            ' Row 0 of both lists is the blank entry, which ValidateType and ValidateSeverity
            ' reject.
            cbxType.SelectedRow = 0
            cbxType.Text = Nothing
            txtAllergicTo.Enabled = True
            cbxSeverity.SelectedRow = 0
            cbxSeverity.Text = Nothing
            txtReaction.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Every check runs, whatever the result of the earlier ones, so the user can get one message
    ''' box for each missing item before it returns False. Only Allergen, Drug and Other check the
    ''' allergic-to text; NKA and None skip it.
    ''' </summary>
    Public Function AllergyTypeValidation(ByVal type As Integer) As Boolean
        Dim codeValidation As Boolean = True
        Dim dateValidation As Boolean = True
        Dim typeValidation As Boolean = True
        Dim inactiveValidation As Boolean = True
        Dim severityValidation As Boolean = True

        Select Case type
            Case 1 'Allergen
                codeValidation = ValidateCode("Allergy")
            Case 2 'Drug
                codeValidation = ValidateCode("Drug")
            Case 3 'Other
                codeValidation = ValidateCode("Other")
        End Select

        dateValidation = ValidateDateIdentified()
        typeValidation = ValidateType()
        inactiveValidation = ValidateInactive()
        severityValidation = ValidateSeverity()

        Return codeValidation And dateValidation And typeValidation And inactiveValidation And severityValidation

    End Function

    Private Function ValidateCode(ByVal str As String) As Boolean
        ' After picking Allergen or Drug without searching, the disabled box still holds
        ' AllergyStr, so this fails.
        If txtAllergicTo.Text = "" Or txtAllergicTo.Text = AllergyStr Then
            MsgBox("Please enter the " & str & " field before saving.", , "Missing Information")
            Return False
        Else
            Return True
        End If
    End Function

    Private Function ValidateDateIdentified() As Boolean
        If txtDateActiveValue.Text = "" Then
            MsgBox("Please enter the date identified before saving.", , "Missing Information")
            Return False
        Else
            Return True
        End If
    End Function

    Private Function ValidateType() As Boolean
        If cbxType.Text = "" Or cbxType.SelectedRow = 0 Then
            MsgBox("Please select an allergy type before saving.", , "Missing Information")
            Return False
        Else
            Return True
        End If
    End Function

    Private Function ValidateSeverity() As Boolean
        If cbxSeverity.Text = "" Or cbxSeverity.SelectedRow = 0 Then
            MsgBox("Please select an allergy severity before saving.", , "Missing Information")
            Return False
        Else
            Return True
        End If
    End Function

    Private Function ValidateInactive() As Boolean
        If txtDateInactiveValue.Text <> "" Then
            Dim inactiveDate As Date
            Dim validation As New Valid.ValidDate

            ' The text goes through ValidDate.IConv before CDate. Today's date converts to
            ' midnight, which is earlier than DateTime.Now, so today passes and only later dates
            ' fail.
            inactiveDate = CDate(validation.IConv(txtDateInactiveValue.Text))

            If inactiveDate > DateTime.Now Then
                MsgBox("The inactive date may not be in the future.", , "Invalid Information")
                Return False
            End If
        End If

        Return True
    End Function

    Private Sub cbxType_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxType.ItemActivated
        ' Column 1 of the selected row gives the type code; choosing the NKA row (index 4) passes
        ' 9.
        Dim iAllergyType As Integer = CType(cbxType.List.Item(cbxType.SelectedRow)(1), Integer)
        AllergyTypeSelection(iAllergyType)
    End Sub

    Public Sub AllergyTypeSelection(ByVal idx As Integer)
        ' Re-enabled first so that switching away from NKA undoes the lock that its branch
        ' applies.
        cbxSeverity.Enabled = True
        txtReaction.Enabled = True

        Select Case idx

            ' Allergen and Drug values can come only from the search form, so the text box is
            ' disabled and Search is enabled.
            Case AllergyTypeCodes.Allergen

                lblAllergicTo.Text = "Allergy:"
                lblAllergicTo.ForeColor = Color.Red
                txtAllergicTo.Enabled = False
                txtAllergicTo.Text = AllergyStr
                btnSearch.Enabled = True

            Case AllergyTypeCodes.Drug

                lblAllergicTo.Text = "Drug:"
                lblAllergicTo.ForeColor = Color.Red
                txtAllergicTo.Enabled = False
                txtAllergicTo.Text = AllergyStr
                btnSearch.Enabled = True

            Case AllergyTypeCodes.Other

                lblAllergicTo.Text = "Other:"
                lblAllergicTo.ForeColor = Color.Red
                txtAllergicTo.Enabled = True
                txtAllergicTo.Text = ""
                btnSearch.Enabled = False

            Case AllergyTypeCodes.NKA

                lblAllergicTo.Text = "Desc:"
                lblAllergicTo.ForeColor = Color.Red
                txtAllergicTo.Enabled = False
                txtAllergicTo.Text = "NKA"
                ' Row 4 of the severity list is "Unknown-N/A", whose code is also 4.
                cbxSeverity.SelectedRow = 4
                cbxSeverity.Enabled = False
                txtReaction.Text = ""
                txtReaction.Enabled = False
                btnSearch.Enabled = False

            Case Else

                lblAllergicTo.Text = "Desc:"
                lblAllergicTo.ForeColor = Color.Gray
                txtAllergicTo.Enabled = False
                txtAllergicTo.Text = ""
                btnSearch.Enabled = False

        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormLock()
        frmResidentAllergyList.DisplayForm()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The type code, not the row index, decides which validation applies; for example, NKA
        ' (code 9) needs no allergic-to text.
        Dim intValue As Integer = CType(cbxType.List.Item(cbxType.SelectedRow)(1), Integer)
        If AllergyTypeValidation(intValue) Then
            PerformResidentAllergySave()
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim searchType As Integer = CType(cbxType.List.Item(cbxType.SelectedRow)(1), Integer)

        ' This replaces any loaded row with a fresh one with id "0" that carries the type and the
        ' fields typed so far, so they come back with the chosen allergen.
        DetailRow = New Table.Row(12)
        DetailRow.Item(0) = "0"
        DetailRow.Item(2) = searchType.ToString
        DetailRow.Item(10) = txtDateActiveValue.Text
        ' The severity is stored as its code from column 1, the same form PreDisplay reads back
        ' from item 7.
        DetailRow.Item(7) = cbxSeverity.List.Item(cbxSeverity.SelectedRow)(1)
        DetailRow.Item(8) = txtNotes.Text
        DetailRow.Item(9) = txtReaction.Text
        DetailRow.Item(11) = txtDateInactiveValue.Text

        FormLock()
        frmResidentAllergySearch.DisplayForm(searchType, DetailRow)
    End Sub

    Private Sub chkInactivated_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactivated.CheckStateChanged
        If chkInactivated.Checked Then
            ' Checking the box fills in today's date, and unchecking clears it; PreDisplay depends
            ' on this when it sets Checked.
            txtDateInactiveValue.Text = DateTime.Today.ToShortDateString
        Else
            txtDateInactiveValue.Text = ""
        End If
    End Sub

    Private Sub PerformResidentAllergySave()
        PrepareForTrans()

        ' Parameter 3 is sent only when updating an existing row; a new entry made from a row
        ' sends that row's id in parameter 11.
        Dim trans As New Comm.Transaction("ResidentAllergySave", 14, 4)
        trans.setParameter(2, clsResident.Current.Resident_ID)
        If DetailRow IsNot Nothing Then If newFormNeeded = False Then trans.setParameter(3, DetailRow.Item(0))
        trans.setParameter(4, cbxType.List.Item(cbxType.SelectedRow)(1))

        ' With no DetailRow, Allergen and Drug cannot reach this point because their box still
        ' holds the placeholder and fails validation, so only the typed text is relevant here.
        If DetailRow Is Nothing Then
            trans.setParameter(5, txtAllergicTo.Text)
        Else
            ' Uses the type selected in the combo. Allergen and Drug send the
            ' searched CodeID, and the other types send the typed text.
            Select Case CInt(cbxType.List.Item(cbxType.SelectedRow)(1))
                Case AllergyTypeCodes.Allergen, AllergyTypeCodes.Drug
                    trans.setParameter(5, CodeID.ToString)
                Case Else
                    trans.setParameter(5, txtAllergicTo.Text)
            End Select
        End If

        trans.setParameter(6, cbxSeverity.List.Item(cbxSeverity.SelectedRow)(1))
        trans.setParameter(7, txtReaction.Text)
        trans.setParameter(8, txtNotes.Text)
        trans.setParameter(9, txtDateActiveValue.Text)
        trans.setParameter(10, txtDateInactiveValue.Text)
        If newFormNeeded = True Then trans.setParameter(11, DetailRow.Item(0))

        ' Parameter 3 also carries the reply list that ResidentAllergySaveResponse loads into the
        ' current resident.
        trans.setParamIn(3, New Classes.Comm.ParamList(1, 4))

        trans.run(Me, AddressOf ResidentAllergySaveResponse)
    End Sub

    ''' <summary>
    ''' Called back by trans.run when the save finishes; an error code other than "0" leaves the
    ''' user on this form with their entries intact.
    ''' </summary>
    Private Sub ResidentAllergySaveResponse(ByVal trans As Comm.Transaction)
        'ends any data retrieval modes on the form.
        FinishedTrans()
        Dim retCode As String = trans.getErrorCode()

        If retCode <> "0" Then
            If trans.getErrorText <> "" Then
                MsgBox("Allergy Save failed - error was: " & trans.getErrorText())
            Else
                MsgBox("Allergy Save failed - unknown error")
            End If
        Else
            ' A session-invalid value of "3" shows the permission message, but the rest of the
            ' success path still runs.
            If trans.getSessionInvalid() = "3" Then MainHelper.PermissionDenied(trans.getErrorText)
            ' The current resident is replaced with the returned list before the allergy list form
            ' is shown again.
            clsResident.SetCurrent(CType(trans.getParameter(3), Table.List))
            FormLock()
            frmResidentAllergyList.DisplayForm()
        End If
    End Sub

    Public Sub SetAllergyTypeList()
        AllergyTypeList = New Table.List(2)

        Dim rowCount As Integer
        ' The array has spare slots; only rows 0–4 and columns 0–1 are filled and copied.
        Dim list(4, 2) As String, row As Table.Row
        list(0, 0) = ""
        list(0, 1) = CInt(AllergyTypeCodes.None).ToString
        list(1, 0) = "Allergen"
        list(1, 1) = CInt(AllergyTypeCodes.Allergen).ToString
        list(2, 0) = "Drug"
        list(2, 1) = CInt(AllergyTypeCodes.Drug).ToString
        list(3, 0) = "Other"
        list(3, 1) = CInt(AllergyTypeCodes.Other).ToString
        list(4, 0) = "NKA"
        list(4, 1) = CInt(AllergyTypeCodes.NKA).ToString

        ' Five rows: a blank entry with code 0, followed by the four types in display order.
        While rowCount < 5
            row = New Table.Row(1)
            row.Add(list(rowCount, 0))
            row.Add(list(rowCount, 1))
            AllergyTypeList.Add(row)
            rowCount = rowCount + 1
        End While

        cbxType.List = AllergyTypeList
    End Sub

    Public Sub SetSeverityList()
        SeverityList = New Table.List(2)
        ' As with the type list, row 0 is a blank entry with code "0", followed by the four
        ' severities.
        Dim rowCount As Integer, list(5, 2) As String, row As Table.Row
        list(0, 0) = ""
        list(0, 1) = "0"
        list(1, 0) = "Mild"
        list(1, 1) = CInt(AllergySeverityCodes.Mild).ToString
        list(2, 0) = "Moderate"
        list(2, 1) = CInt(AllergySeverityCodes.Moderate).ToString
        list(3, 0) = "Severe"
        list(3, 1) = CInt(AllergySeverityCodes.Severe).ToString
        list(4, 0) = "Unknown-N/A"
        list(4, 1) = CInt(AllergySeverityCodes.Unknown).ToString

        While rowCount < 5
            row = New Table.Row(1)
            row.Add(list(rowCount, 0))
            row.Add(list(rowCount, 1))
            SeverityList.Add(row)
            rowCount = rowCount + 1
        End While

        cbxSeverity.List = SeverityList
    End Sub

    ''' <summary>
    ''' Normal bounds of txtNotes, saved each time the on-screen keyboard appears and restored when
    ''' it closes.
    ''' </summary>
    Private oldBounds As Rectangle

    Public Sub SIPEnabledChanged() Implements Classes.FormTypes.IFormFullScreenEdit.SIPEnabledChanged
        ' The event can arrive while another form is current, so only this form's own layout
        ' reacts.
        If Not TypeOf (FormRunner.CurrentFormRunner().form) Is frmResidentAllergyDetail Then
            Return
        End If
        If inputPanel1.Enabled Then
            ' Keyboard up
            oldBounds = txtNotes.Bounds

            If txtNotes.Focused Then
                ' The notes box is enlarged to the area the keyboard leaves visible, but only if
                ' it has focus.
                txtNotes.Bounds = inputPanel1.VisibleDesktop
                txtNotes.BringToFront()
            End If
        Else
            ' On devices where Helper.IsPanasonic is true, restoring happens in txtNotes_LostFocus
            ' instead. Elsewhere it waits while either combo holds mouse capture.
            If Not Helper.IsPanasonic() Then
                If Not cbxType.Capture And Not cbxSeverity.Capture Then

                    txtNotes.Bounds = oldBounds
                    txtNotes.SendToBack()
                    Me.Focus()
                    Me.Update()
                End If
            End If
        End If
    End Sub

    Private Sub txtNotes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.LostFocus
        ' The same restore that SIPEnabledChanged performs on other devices, done here when the
        ' notes box loses focus.
        If Helper.IsPanasonic() Then
            txtNotes.Bounds = oldBounds
            txtNotes.SendToBack()
            Me.Focus()
            Me.Update()
        End If
    End Sub
End Class
