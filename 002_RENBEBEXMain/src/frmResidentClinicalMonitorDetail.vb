' Edits one clinical monitor reading for the current resident: a type, method, one or two values,
' unit, pain site, status, notes, identified date and time, and an inactivation date. The shared
' DisplayForm overloads create a FormOpener that copies the row, calling form and flags onto the
' form, and PreDisplay then builds the type and status lists and either loads that row into the
' controls or fills defaults. Picking a type resets every control and turns on only what that type
' needs, and picking a method then refines the value and unit controls, so type layout must always
' run before method handling. Saving validates, sends one transaction, and the response handler
' returns to whichever form opened this one. Every list row holds display text in column 0 and a
' code in column 1; the save sends codes for type, status, pain level and site, but text for
' method and unit.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Toolbar

Public Class frmResidentClinicalMonitorDetail
    Inherits FormExt
    Implements IFormPreDisplay, IFormReusable, IMenuStandard, IToolbarHome, IToolbarChangeResident

    ''' <summary>
    ''' Gives each of the six combo boxes a single text column 22 narrower than the box itself, and
    ''' shows column 0 of the selected row as the box text.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Dim cbxTypeColumns As Columns
        cbxTypeColumns = New Columns
        cbxTypeColumns.Add(New ColumnTextSimple("Type", 0, cbxType.Width - 22))
        cbxType.Columns = cbxTypeColumns
        cbxType.TextColumnPointer = 0

        Dim cbxMethodColumns As Columns
        cbxMethodColumns = New Columns
        cbxMethodColumns.Add(New ColumnTextSimple("Method", 0, cbxMethod.Width - 22))
        cbxMethod.Columns = cbxMethodColumns
        cbxMethod.TextColumnPointer = 0

        Dim cbxValue1Columns As Columns
        cbxValue1Columns = New Columns
        cbxValue1Columns.Add(New ColumnTextSimple("Value1", 0, cbxValue1.Width - 22))
        cbxValue1.Columns = cbxValue1Columns
        cbxValue1.TextColumnPointer = 0

        Dim cbxUnitColumns As Columns
        cbxUnitColumns = New Columns
        cbxUnitColumns.Add(New ColumnTextSimple("Unit", 0, cbxUnit.Width - 22))
        cbxUnit.Columns = cbxUnitColumns
        cbxUnit.TextColumnPointer = 0

        Dim cbxStatusColumns As Columns
        cbxStatusColumns = New Columns
        cbxStatusColumns.Add(New ColumnTextSimple("Status", 0, cbxStatus.Width - 22))
        cbxStatus.Columns = cbxStatusColumns
        cbxStatus.TextColumnPointer = 0

        Dim cbxPainSiteColumns As Columns
        cbxPainSiteColumns = New Columns
        cbxPainSiteColumns.Add(New ColumnTextSimple("PainSite", 0, cbxPainSite.Width - 22))
        cbxPainSite.Columns = cbxPainSiteColumns
        cbxPainSite.TextColumnPointer = 0

    End Sub

    ''' <summary>
    ''' The record being edited, or Nothing for a new entry. Its columns are read by position: 0 id,
    ''' 1 status, 2 type, 4 method text, 5 and 6 values, 8 unit text, 9 notes, 10 date, 11 time, 12
    ''' inactivated date, 13 a value passed back on save, 14 lock flag, 15 pain site, 16
    ''' pain-site-required flag.
    ''' </summary>
    Private DetailRow As Row
    ''' <summary>
    ''' When set from the row, PreDisplay disables the measurement, unit, pain site and date inputs;
    ''' status, notes and the inactivation date stay editable.
    ''' </summary>
    Private LockData As Boolean

    ''' <summary>
    ''' Each list field keeps the last list its Set method built; that same list is assigned to the
    ''' matching combo box, which is what the rest of the code reads.
    ''' </summary>
    Private ClinicalMonitorTypeList As List
    Private BloodPressureMethodList As List
    Private PulseMethodList As List
    Private TemperatureMethodList As List
    Private PainMethodList As List
    Private IntakeMethodList As List
    Private OutputMethodList As List
    Private StatusList As List
    Private NumericValueList As List
    Private WongBakerValueList As List
    Private VerbalPainValueList As List
    Private HeightValueList As List
    Private TemperatureValueList As List
    Private WeightValueList As List
    Private BloodSugarValueList As List
    Private OutputValueList As List
    Private PainSiteList As List

    ''' <summary>
    ''' With a row, keeps the row's values but forces the status to Current and leaves the row id
    ''' out of the save parameters.
    ''' </summary>
    Private NewFormNeeded As Boolean = False

    ''' <summary>
    ''' Codes held in column 1 of the type list and in column 2 of a row. PreDisplay and
    ''' ClinicalMonitorMethodSelection also compare raw numbers 3, 5, 8, 9, 10 and 11, which are
    ''' Height, Pain, Temperature, Weight, Intake and Output here, so renumbering breaks those
    ''' checks.
    ''' </summary>
    Public Enum ClinicalMonitorTypeCodes
        None = 0
        BloodPressure = 1
        BloodSugar = 2
        Height = 3
        OxygenSaturation = 4
        Pain = 5
        Pulse = 6
        Respiration = 7
        Temperature = 8
        Weight = 9
        Intake = 10
        Output = 11
    End Enum

    ''' <summary>
    ''' Only Inactive (10) enables and requires the inactivation date; the codes are not contiguous,
    ''' so the Inactive list row has index 2 but code 10.
    ''' </summary>
    Public Enum ClinicalMonitorStatus
        Current = 0
        NotCurrent = 1
        Inactive = 10
    End Enum

    ''' <summary>
    ''' These codes fill column 1 of the method lists, but the save and PreDisplay use the method
    ''' text in column 0, so the stored method is the label, not this number.
    ''' </summary>
    Public Enum PainMethods
        None = 0
        Numeric = 1
        WongBaker = 2
        PAINAD = 3
        Verbal = 4
    End Enum

    Public Enum BloodPressureMethods
        None = 0
        Lying = 1
        Sitting = 2
        Standing = 3
    End Enum

    Public Enum PulseMethods
        None = 0
        Radial = 1
        Carotid = 2
        Apical = 3
    End Enum

    Public Enum TemperatureMethods
        None = 0
        Oral = 1
        Rectal = 2
        Tympanic = 3
        Axillary = 4
    End Enum

    Public Enum IntakeMethods
        None = 0
        IV = 1
        Oral = 2
        Other = 3
        TubeFeeding = 4
    End Enum

    Public Enum OutputMethods
        None = 0
        Catheter = 1
        Diarrhea = 2
        Drainage = 3
        Emesis = 4
        Other = 5
        Urine = 6
        UrineIncontinent = 7
    End Enum


    ''' <summary>
    ''' Slots of the transaction response; NumFields is the count passed when the transaction is
    ''' built, and CreatedRow is where the admin-document path reads the saved row.
    ''' </summary>
    Public Enum ResponseParams
        ErrorCode = 0
        ErrorText
        SessionValid
        CreatedRow
        NumFields
    End Enum

    ''' <summary>
    ''' Comes from the opener string or, for a stored pain row, from column 16; a pain site is
    ''' demanded only when this is true and the pain level is above 0.
    ''' </summary>
    Private PainSiteRequired As Boolean = False

    ''' <summary>
    ''' Picks where Cancel and a successful save navigate, and, when it is frmAdminRecordDocument,
    ''' supplies the default type and method for a new entry.
    ''' </summary>
    Private frmCallingForm As FormExt

    ''' <summary>
    ''' Opens a blank entry from a calling form, with the pain-site requirement given as a string
    ''' that FormOpener converts.
    ''' </summary>
    Public Shared Overloads Sub DisplayForm(ByVal frmCallingForm As FormExt, ByVal painSiteRequired As String)
        Dim formOpener As FormOpener
        formOpener = New FormOpener(Nothing, frmCallingForm, False, painSiteRequired)
    End Sub

    ''' <summary>
    ''' Edits an existing row and returns to the given calling form afterwards.
    ''' </summary>
    Public Shared Overloads Sub DisplayForm(ByVal row As Row, ByVal frmCallingForm As FormExt)
        Dim formOpender As FormOpener
        formOpender = New FormOpener(row, frmCallingForm, False)
    End Sub

    ''' <summary>
    ''' Edits an existing row with no calling form, so Cancel and save go back to the monitor list.
    ''' </summary>
    Public Shared Overloads Sub DisplayForm(ByVal row As Row)
        Dim formOpender As FormOpener
        formOpender = New FormOpener(row, Nothing, False)
    End Sub

    ''' <summary>
    ''' Lets the caller load a row but have it saved as a fresh entry with status Current.
    ''' </summary>
    Public Shared Overloads Sub DisplayForm(ByVal row As Row, ByVal newFormNeeded As Boolean)
        Dim formOpender As FormOpener
        formOpender = New FormOpener(row, Nothing, newFormNeeded)
    End Sub

    ''' <summary>
    ''' Opens a blank entry with no calling form, setting only the pain-site requirement.
    ''' </summary>
    Public Shared Overloads Sub DisplayForm(ByVal painSiteRequired As String)
        Dim formOpener As FormOpener
        formOpener = New FormOpener(Nothing, Nothing, False, painSiteRequired)
    End Sub

    ''' <summary>
    ''' Runs when the form instance is shown again; it puts the type and status back to their first
    ''' rows so a reused form does not carry the previous entry.
    ''' </summary>
    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed

        'set values back to defaults
        cbxType.SelectedRow = 0
        cbxType.Enabled = True
        cbxStatus.SelectedRow = 0
        ' Called after the status reset so the inactivation controls match Current, which disables
        ' and clears them.
        ClinicalMonitorStatusSelection()
        cbxMethod.Enabled = True
        cbxValue1.SelectedRow = 0
        cbxPainSite.SelectedRow = 0
        ' Clears the internal values the date validators read; the text cleared by
        ' ClinicalMonitorStatusSelection alone would leave these set.
        txtInactivated.objInternal = Nothing
        txtNotes.objInternal = Nothing
        txtIdentifiedDate.objInternal = Nothing
        txtIdentifiedTime.objInternal = Nothing

    End Sub

    ''' <summary>
    ''' Holds the DisplayForm arguments until the form instance exists, then copies them onto it;
    ''' PreDisplay reads those fields, so they must be set on the instance before it runs.
    ''' </summary>
    Private Class FormOpener

        Private row As Row
        Private frmCallingForm As FormExt
        Private newFormNeeded As Boolean
        Private painSiteRequired As String

        ''' <summary>
        ''' Gets the form runner for this form type, registers OnFormDisplay as its callback and
        ''' shows the form; overloads without a pain-site argument pass "0".
        ''' </summary>
        Public Sub New(ByVal row As Row, ByVal frmCallingForm As FormExt, ByVal newFormNeeded As Boolean, Optional ByVal painSiteRequired As String = "0")
            Me.row = row
            Me.frmCallingForm = frmCallingForm
            Me.newFormNeeded = newFormNeeded
            Me.painSiteRequired = painSiteRequired

            Dim formRunner As FormRunner
            formRunner = FormRunner.GetFormRunner(GetType(frmResidentClinicalMonitorDetail))
            formRunner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            formRunner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim form As frmResidentClinicalMonitorDetail
            form = formRunner.GetForm()

            form.DetailRow = row
            form.frmCallingForm = frmCallingForm
            form.NewFormNeeded = newFormNeeded
            ' The string becomes a Boolean through ConvBool with True as its fallback value.
            form.PainSiteRequired = ConvBool(painSiteRequired, True)
        End Sub

    End Class


    ''' <summary>
    ''' Builds the type and status lists first because every later selection searches them; then
    ''' either loads the row or applies defaults, and applies the lock last so it overrides anything
    ''' the type layout enabled.
    ''' </summary>
    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay

        SetClinicalMonitorTypeList()
        SetClinicalMonitorStatusList()

        LockData = False
        cbxType.Enabled = True
        cbxMethod.Enabled = True

        If Not DetailRow Is Nothing Then
            ' Column 14 of the row decides the lock, falling back to False.
            LockData = ConvBool(DetailRow(14), False)

            Dim inactivateVal As String
            Dim assessedStatus As Integer, typeVal As String, unitVal As String, painSiteVal As String

            Dim typeIndex As Integer
            ' Type code from column 2 is matched against column 1 of the type list, then the type
            ' layout is applied; that layout builds the method and unit lists the following
            ' selections search, so it must come before them.
            typeIndex = DetailRow(2)
            SelectIDFromCbx(cbxType, typeIndex.ToString, "", 1, Nothing)
            ClinicalMonitorTypeSelection(typeIndex)


            ' Method text from column 4 is matched against column 0, the label, of the method list
            ' just built.
            typeVal = DetailRow(4)
            If Not typeVal Is Nothing Then
                SelectIDFromCbx(cbxMethod, typeVal, "", 0, Nothing)
            End If


            ' For pain, method handling builds the value list that fits the stored method before
            ' the level in column 5 is matched by code, e.g. method "Wong-Baker" with level 3
            ' selects "Hurts Even More".
            If typeIndex = ClinicalMonitorTypeCodes.Pain Then
                ClinicalMonitorMethodSelection()

                Dim painLevelVal As Integer
                painLevelVal = DetailRow(5)
                SelectIDFromCbx(cbxValue1, painLevelVal.ToString, "", 1, Nothing)

            Else
                ' Output rebuilds its unit list and reruns method handling so the fixed mL or
                ' Times text, or the unit combo for Emesis and Other, matches the stored method;
                ' Intake reruns it to colour the notes label.
                If typeIndex = ClinicalMonitorTypeCodes.Output Then
                    SetOutputUnitList()
                    ClinicalMonitorMethodSelection()
                End If
                If typeIndex = ClinicalMonitorTypeCodes.Intake Then
                    ClinicalMonitorMethodSelection()
                End If

                ' Non-pain types keep their readings as free text in columns 5 and 6; the second
                ' is only shown for blood pressure.
                txtValue1.objInternal = DetailRow(5)
                txtValue2.objInternal = DetailRow(6)
            End If



            ' Height, Temperature, Weight and Output are the types with a unit list; the stored
            ' unit text from column 8 is matched against the list label.
            If typeIndex = 3 Or typeIndex = 8 Or typeIndex = 9 Or typeIndex = 11 Then
                unitVal = DetailRow(8)
                If Not typeVal Is Nothing Then
                    SelectIDFromCbx(cbxUnit, unitVal, "", 0, Nothing)
                End If
            End If
            ' Pain rows also carry the site code in column 15 and their own pain-site requirement
            ' in column 16, which replaces the value FormOpener set.
            If typeIndex = 5 Then
                painSiteVal = DetailRow(15)
                If Not painSiteVal Is Nothing Then
                    SelectIDFromCbx(cbxPainSite, painSiteVal, "", 1, Nothing)
                End If
                PainSiteRequired = ConvBool(DetailRow(16), True)
            End If

            ' Notes, identified date and identified time come from columns 9, 10 and 11.
            txtNotes.objInternal = DetailRow(9)
            txtIdentifiedDate.objInternal = DetailRow(10)
            txtIdentifiedTime.objInternal = DetailRow(11)

            ' The stored inactivation date is placed now and again after the status is applied,
            ' because ClinicalMonitorStatusSelection clears that box and, for Inactive, fills
            ' today's date.
            inactivateVal = DetailRow(12)
            If inactivateVal <> "" Then
                txtInactivated.objInternal = inactivateVal
            End If

            ' With NewFormNeeded the status is forced to Current ("0") instead of the stored
            ' status from column 1.
            assessedStatus = DetailRow(1)
            If NewFormNeeded Then
                SelectIDFromCbx(cbxStatus, "0", "", 1, Nothing)
            Else
                SelectIDFromCbx(cbxStatus, assessedStatus.ToString, "", 1, Nothing)
            End If

            ' Applies the inactivation rules for the status just selected.
            ClinicalMonitorStatusSelection()

            ' Restores the stored inactivation date that ClinicalMonitorStatusSelection just
            ' overwrote.
            If inactivateVal <> "" Then
                txtInactivated.objInternal = inactivateVal

            End If

            'if the row is available then you typically want to lock the type.  There are some states where he
            'type can be changed, so it is determined by if the type was populated or not.
            If ConvLong(DetailRow(0), 0L) > 0 Then
                cbxType.Enabled = False
            Else
                cbxType.Enabled = True
            End If
        Else
            'If it is called from Admin Record Detail, you want to default the type to what was selected
            'there in Admin Record Document
            If frmCallingForm Is Nothing Then
                ' With no calling form a new entry starts with the blank type and no inputs
                ' enabled.
                ClinicalMonitorTypeSelection(0)
            ElseIf frmCallingForm.GetType.Name = "frmAdminRecordDocument" Then
                Dim typeIndex As String, methodIndex As String
                ' The calling document supplies the type and method codes as strings; the type is
                ' locked, and the method is locked only when one was given.
                typeIndex = CType(frmCallingForm, frmAdminRecordDocument).GetSelectedRequiredMonitorType()
                methodIndex = CType(frmCallingForm, frmAdminRecordDocument).GetSelectedRequiredMonitorMethod()

                SelectIDFromCbx(cbxType, typeIndex, "", 1, Nothing)
                ' The string type code is converted to Integer implicitly for the type layout.
                ClinicalMonitorTypeSelection(typeIndex)
                cbxType.Enabled = False
                If methodIndex <> "" Then
                    ' The method is matched by label, then method handling sets the value and unit
                    ' controls that depend on it.
                    SelectIDFromCbx(cbxMethod, methodIndex, "", 0, Nothing)
                    cbxMethod.Enabled = False
                    ClinicalMonitorMethodSelection()
                End If

            Else
                ' Any other calling form gets the same blank layout as having no calling form.
                ClinicalMonitorTypeSelection(0)
            End If

            ' New entries default to today, the current time of day as a TimeSpan string such as
            ' "14:05:09.1234567", and status Current.
            txtIdentifiedDate.objInternal = Date.Today.ToShortDateString
            txtIdentifiedTime.objInternal = Date.Now.TimeOfDay.ToString
            SelectIDFromCbx(cbxStatus, "0", "", 1, Nothing)

        End If

        ' Runs after all layout work so these controls stay off even if the type layout enabled
        ' them; the pain-site label is hidden as well.
        If LockData Then
            cbxType.Enabled = False
            cbxMethod.Enabled = False
            cbxValue1.Enabled = False
            txtValue1.Enabled = False
            txtValue2.Enabled = False
            cbxUnit.Enabled = False
            cbxPainSite.Enabled = False
            lblPainSite.Visible = False
            txtIdentifiedDate.Enabled = False
            txtIdentifiedTime.Enabled = False
        Else
            txtIdentifiedDate.Enabled = True
            txtIdentifiedTime.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Runs each check that applies to the selected type; every failing check shows its own
    ''' message, so one save can raise several. Flags for checks that do not apply stay True, and
    ''' the result is their conjunction.
    ''' </summary>
    Public Function ClinicalMonitorPageValidation() As Boolean
        Dim typeIndex As ClinicalMonitorTypeCodes

        ' The type code is read from column 1 of the selected row; the blank first row yields 0,
        ' which ValidateType rejects through the empty text.
        typeIndex = CInt(cbxType.List(cbxType.SelectedRow)(1))

        Dim validType As Boolean = True
        Dim validMethod As Boolean = True
        Dim validValue1 As Boolean = True
        Dim validDate As Boolean = True
        Dim validTime As Boolean = True
        Dim validInactive As Boolean = True
        Dim validUnit As Boolean = True
        Dim validNotes As Boolean = True

        validType = ValidateType()

        ' Blood pressure and pulse need a method, height and weight a unit, temperature both;
        ' blood sugar, oxygen saturation and respiration need neither. Pain is handled separately
        ' below.
        Select Case typeIndex
            Case ClinicalMonitorTypeCodes.BloodPressure, ClinicalMonitorTypeCodes.Pulse
                validMethod = ValidateMethod()
            Case ClinicalMonitorTypeCodes.Height, ClinicalMonitorTypeCodes.Weight
                validUnit = ValidateUnit()
            Case ClinicalMonitorTypeCodes.Temperature
                validMethod = ValidateMethod()
                validUnit = ValidateUnit()
            Case ClinicalMonitorTypeCodes.Intake
                validMethod = ValidateMethod()
                If validMethod Then
                    Dim selectedMethod As String
                    ' Only the method labelled "Other" makes notes mandatory for intake.
                    selectedMethod = cbxMethod.List(cbxMethod.SelectedRow)(0)
                    If selectedMethod = "Other" Then
                        validNotes = ValidateNotes()
                    End If
                End If
            Case ClinicalMonitorTypeCodes.Output
                validMethod = ValidateMethod()
                If validMethod Then
                    Dim methodValue As String
                    methodValue = cbxMethod.List(cbxMethod.SelectedRow)(0)
                    ' Emesis and Other are the output methods that show the unit combo, so only
                    ' they require a unit, and Other also requires notes.
                    If methodValue = "Emesis" Or methodValue = "Other" Then
                        validUnit = ValidateUnit()
                        If methodValue = "Other" Then
                            validNotes = ValidateNotes()
                        End If
                    End If
                End If
        End Select


        ' Pain needs a method and a level; a site is then required only for a level above 0 when
        ' PainSiteRequired is set, e.g. Numeric level 0 passes without a site, level 4 does not.
        ' The site result reuses the unit flag.
        If typeIndex = ClinicalMonitorTypeCodes.Pain Then
            validMethod = ValidateMethod()
            validValue1 = ValidateValueDropdown()
            If validValue1 Then
                'check to see that a required painSite has been selected
                Dim val As Integer
                val = CInt(cbxValue1.List(cbxValue1.SelectedRow)(1))
                If val > 0 And PainSiteRequired Then
                    validUnit = ValidatePainSite()
                End If
            End If
        Else
            ' Every other type needs a typed value, and blood pressure a second one.
            validValue1 = ValidateTextValues()
        End If


        validDate = ValidateDateIdentified()

        validTime = ValidateTimeIdentified()
        validInactive = ValidateInactive()

        ' All checks have already run and shown their messages, so And here only combines the
        ' flags.
        ClinicalMonitorPageValidation = validType And validMethod And validValue1 And validDate And validTime And validInactive And validUnit And validNotes
    End Function

    ''' <summary>
    ''' The type, method, unit, value and pain-site checks all test the combo box text, so the blank
    ''' first row of a list counts as missing.
    ''' </summary>
    Private Function ValidateType() As Boolean
        If cbxType.Text = "" Then
            MsgBox("Please select a clinical type before saving.", , "Missing Information")
            ValidateType = False
        Else
            ValidateType = True
        End If
    End Function

    Private Function ValidateMethod() As Boolean
        If cbxMethod.Text = "" Then
            MsgBox("Please select a method before saving.", , "Missing Information")
            ValidateMethod = False
        Else
            ValidateMethod = True
        End If
    End Function

    Private Function ValidateUnit() As Boolean
        If cbxUnit.Text = "" Then
            MsgBox("Please select a unit before saving.", , "Missing Information")
            ValidateUnit = False
        Else
            ValidateUnit = True
        End If
    End Function

    Private Function ValidateValueDropdown() As Boolean
        If cbxValue1.Text = "" Then
            MsgBox("Please select a value before saving.", , "Missing Information")
            ValidateValueDropdown = False
        Else
            ValidateValueDropdown = True
        End If
    End Function

    Private Function ValidateTextValues() As Boolean
        ' Or evaluates both tests; either an unset internal value or empty text counts as missing.
        If txtValue1.objInternal Is Nothing Or txtValue1.Text = "" Then
            MsgBox("Please enter a value before saving.", , "Missing Information")
            ValidateTextValues = False
        ElseIf CType(cbxType.List(cbxType.SelectedRow)(1), Integer) = ClinicalMonitorTypeCodes.BloodPressure And txtValue2.objInternal Is Nothing Then
            MsgBox("Please enter a Diastolic value before saving.", , "Missing Information")
            ValidateTextValues = False
        Else
            ValidateTextValues = True
        End If
    End Function

    Private Function ValidateDateIdentified() As Boolean
        If txtIdentifiedDate.objInternal Is Nothing Then
            MsgBox("Please enter the date identified before saving.", , "Missing Information")
            ValidateDateIdentified = False
        ElseIf CType(txtIdentifiedDate.objInternal, Date) > Date.Now Then
            MsgBox("The Identified date may not be in the future.", , "Invalid Information")
            ValidateDateIdentified = False
        Else
            ValidateDateIdentified = True
        End If
    End Function

    Private Function ValidateTimeIdentified() As Boolean
        If txtIdentifiedTime.objInternal Is Nothing Then
            MsgBox("Please enter the time identified before saving.", , "Missing Information")
            ValidateTimeIdentified = False
        Else
            ValidateTimeIdentified = True
        End If
    End Function


    ''' <summary>
    ''' No inactivation date always passes; a given one must be no later than now and no earlier
    ''' than the identified date, e.g. a date two days before the identified date is rejected.
    ''' </summary>
    Private Function ValidateInactive() As Boolean
        If Not txtInactivated.objInternal Is Nothing Then
            If CType(txtInactivated.objInternal, Date) > Date.Now Then
                MsgBox("The inactive date may not be in the future.", , "Invalid Information")
                ValidateInactive = False
            ElseIf CType(txtInactivated.objInternal, Date) < CType(txtIdentifiedDate.objInternal, Date) Then
                MsgBox("The inactive date may not be older than Identified Date.", , "Invalid Information")
                ValidateInactive = False
            Else
                ValidateInactive = True
            End If
        Else
            ValidateInactive = True
        End If
    End Function

    Private Function ValidatePainSite() As Boolean
        If cbxPainSite.Text = "" Then
            MsgBox("Please select a pain Site before saving.", , "Missing Information")
            ValidatePainSite = False
        Else
            ValidatePainSite = True
        End If
    End Function


    ''' <summary>
    ''' Notes are checked by text only; the callers ask for this just when an "Other" method was
    ''' chosen.
    ''' </summary>
    Private Function ValidateNotes() As Boolean
        If txtNotes.Text = "" Then
            MsgBox("Please enter Notes before saving.", , "Missing Information")
            ValidateNotes = False
        Else
            ValidateNotes = True
        End If
    End Function

    ''' <summary>
    ''' On focus the value box goes behind the method combo, which is raised in front of it with a
    ''' shorter list height of 52; the type layout sets the height back to 62.
    ''' </summary>
    Private Sub txtValue1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValue1.GotFocus
        txtValue1.SendToBack()
        cbxMethod.ListBoxHeight = 52
        cbxMethod.BringToFront()
    End Sub


    ''' <summary>
    ''' Re-runs the full type layout with the code from column 1, which discards any method, value
    ''' and unit already chosen.
    ''' </summary>
    Private Sub cbxType_ItemActivated(ByVal sender As Object, ByVal e As EventArgs) Handles cbxType.ItemActivated
        Dim typeIndex As Integer
        typeIndex = cbxType.List(cbxType.SelectedRow)(1)

        ClinicalMonitorTypeSelection(typeIndex)
    End Sub

    Private Sub cbxMethod_ItemActivated(ByVal sender As Object, ByVal e As EventArgs) Handles cbxMethod.ItemActivated


        ClinicalMonitorMethodSelection()
    End Sub

    ''' <summary>
    ''' Red labels mark the inputs the validation demands and gray ones optional inputs; the reset
    ''' block sets the defaults and each type case turns on only its own inputs.
    ''' </summary>
    Public Sub ClinicalMonitorTypeSelection(ByVal typeIndex As Integer)

        'resets all the controls to a default state, otherwise you run into the problem where you select one type
        'and then pick another type (i.e. from height to bp) and you have properties that were set in one that aren't
        'set in another.  This resets every propety back to the default (as if the form had just been loaded)
        cbxMethod.Visible = False
        lblMethod.Visible = False
        ' A Nothing method list is how the save knows this type has no method, sending "" in its
        ' place.
        cbxMethod.List = Nothing
        cbxMethod.Text = Nothing
        cbxMethod.SelectedRow = 0
        cbxValue1.Visible = False
        cbxValue1.Text = Nothing
        cbxValue1.SelectedRow = 0
        ' A Nothing value list makes the save send the typed text of txtValue1; only the pain
        ' methods give cbxValue1 a list.
        cbxValue1.List = Nothing
        cbxValue1.Enabled = False
        lblValue1.Text = "Value:"
        lblValue1.ForeColor = Color.Red
        txtValue1.Visible = True
        txtValue1.Enabled = False
        txtValue1.Text = Nothing
        txtValue1.Validation = Nothing
        txtValue1.ValidationOptions = Nothing
        lblValueSlash.Visible = False
        txtValue2.Visible = False
        txtValue2.Enabled = False
        txtValue2.Text = Nothing
        txtValue2.Validation = Nothing
        txtValue2.ValidationOptions = Nothing
        lblUnit.Visible = True
        lblUnit.ForeColor = Color.Gray
        ' The unit combo is emptied here; each type case decides whether it is shown, and the save
        ' reads it only when visible.
        cbxUnit.List = Nothing
        cbxUnit.Enabled = False
        cbxUnit.Text = Nothing
        cbxUnit.SelectedRow = 0
        txtUnit.Visible = False
        txtUnit.Enabled = False
        txtUnit.Text = Nothing
        ' The inactivation date stays disabled until ClinicalMonitorStatusSelection sees Inactive.
        txtInactivated.Enabled = False
        cbxMethod.ListBoxHeight = 62
        cbxPainSite.Enabled = False
        cbxPainSite.Visible = False
        cbxPainSite.Text = Nothing
        cbxPainSite.SelectedRow = 0
        lblPainSite.Visible = False
        lblNotes.ForeColor = Color.Gray

        ' Code 0, the blank type, leaves everything in the reset state with no value input
        ' enabled.
        If typeIndex > 0 Then
            Select Case typeIndex
                Case ClinicalMonitorTypeCodes.BloodPressure
                    lblMethod.Visible = True
                    txtValue1.Visible = True
                    txtValue1.Enabled = True
                    ' Each value box gets its validation kind and option string, which the text
                    ' box control applies while typing.
                    txtValue1.Validation = "Int"
                    txtValue1.ValidationOptions = "0*999"
                    lblValueSlash.Visible = True
                    txtValue2.Visible = True
                    txtValue2.Enabled = True
                    txtValue2.Validation = "Int"
                    txtValue2.ValidationOptions = "0*999"
                    txtUnit.Visible = True
                    ' Fixed units go in txtUnit with the combo hidden, so the save sends this
                    ' text, here "mmHg".
                    txtUnit.Text = "mmHg"
                    cbxUnit.Visible = False
                    ClinicalMonitorMethodListSetup(typeIndex)

                    '"Blood Sugar"
                Case ClinicalMonitorTypeCodes.BloodSugar
                    ' Blood sugar takes any integer, with no option string, and a fixed "mg/dL"
                    ' unit.
                    txtValue1.Visible = True
                    txtValue1.Enabled = True
                    txtValue1.Validation = "Int"
                    txtUnit.Visible = True
                    txtUnit.Text = "mg/dL"
                    cbxUnit.Visible = False

                    '"Height"
                Case ClinicalMonitorTypeCodes.Height
                    txtValue1.Visible = True
                    txtValue1.Enabled = True
                    txtValue1.Validation = "Int"
                    ' A red unit label pairs with ValidateUnit for height, temperature and weight.
                    lblUnit.ForeColor = Color.Red
                    ClinicalMonitorUnitListSetup(typeIndex)

                    '"Oxygen Saturation"
                Case ClinicalMonitorTypeCodes.OxygenSaturation
                    txtValue1.Visible = True
                    txtValue1.Enabled = True
                    txtValue1.Validation = "Int"
                    txtValue1.ValidationOptions = "0*100"
                    txtUnit.Visible = True
                    txtUnit.Text = "%"
                    cbxUnit.Visible = False

                ' Pain uses no text value: the method list is built, method handling then runs
                ' with the blank first method and leaves the level combo hidden until a method is
                ' picked, and the unit setup hides the unit and shows the site list.
                Case ClinicalMonitorTypeCodes.Pain
                    lblMethod.Visible = True
                    cbxPainSite.Visible = True
                    cbxPainSite.Enabled = True
                    lblPainSite.Visible = True
                    ClinicalMonitorMethodListSetup(typeIndex)
                    ClinicalMonitorMethodSelection()
                    ClinicalMonitorUnitListSetup(typeIndex)

                    '"Pulse"
                Case ClinicalMonitorTypeCodes.Pulse
                    txtValue1.Visible = True
                    txtValue1.Enabled = True
                    txtValue1.Validation = "Int"
                    txtValue1.ValidationOptions = "0*999"
                    txtUnit.Visible = True
                    txtUnit.Text = "bpm"
                    cbxUnit.Visible = False
                    ClinicalMonitorMethodListSetup(typeIndex)

                ' Respiration has no method or unit list, only a bounded integer and a fixed "rpm"
                ' unit.
                Case ClinicalMonitorTypeCodes.Respiration
                    txtValue1.Visible = True
                    txtValue1.Enabled = True
                    txtValue1.Validation = "Int"
                    txtValue1.ValidationOptions = "0*99"
                    txtUnit.Visible = True
                    txtUnit.Text = "rpm"
                    cbxUnit.Visible = False

                    '"Temperature"
                Case ClinicalMonitorTypeCodes.Temperature
                    txtValue1.Visible = True
                    txtValue1.Enabled = True
                    txtValue1.Validation = "Float"
                    txtValue1.ValidationOptions = "0*999"
                    lblUnit.ForeColor = Color.Red
                    ClinicalMonitorMethodListSetup(typeIndex)
                    ClinicalMonitorUnitListSetup(typeIndex)

                    '"Weight"
                Case ClinicalMonitorTypeCodes.Weight
                    txtValue1.Visible = True
                    txtValue1.Enabled = True
                    txtValue1.Validation = "Float"
                    ' Weight is the one type whose option string carries a third part.
                    txtValue1.ValidationOptions = "0*999*0.00"
                    lblUnit.ForeColor = Color.Red
                    ClinicalMonitorUnitListSetup(typeIndex)


                    '"Intake"
                Case ClinicalMonitorTypeCodes.Intake
                    txtValue1.Visible = True
                    txtValue1.Enabled = True
                    txtValue1.Validation = "Int"
                    txtValue1.ValidationOptions = "0*3000"
                    txtUnit.Visible = True
                    txtUnit.Text = "mL"
                    cbxUnit.Visible = False
                    ClinicalMonitorMethodListSetup(typeIndex)
                    ClinicalMonitorMethodSelection()

                ' Output ends with the unit combo shown by the unit setup, then method handling
                ' with the blank method hides it again and shows the fixed "mL" text; method
                ' handling must run last for that result.
                Case ClinicalMonitorTypeCodes.Output
                    txtValue1.Visible = True
                    txtValue1.Enabled = True
                    txtValue1.Validation = "Int"
                    txtValue1.ValidationOptions = "0*3000"
                    txtUnit.Visible = True
                    txtUnit.Text = "mL"
                    cbxUnit.Visible = False
                    SetOutputUnitList()
                    ClinicalMonitorMethodListSetup(typeIndex)
                    ClinicalMonitorUnitListSetup(typeIndex)
                    ClinicalMonitorMethodSelection()

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Builds the method list for the six types that have methods and shows the method combo; any
    ''' other type keeps the Nothing list and hidden combo from the reset.
    ''' </summary>
    Public Sub ClinicalMonitorMethodListSetup(ByVal typeIndex As Integer)
        If typeIndex > 0 Then
            Select Case typeIndex
                Case ClinicalMonitorTypeCodes.BloodPressure
                    lblMethod.Visible = True
                    cbxMethod.Visible = True
                    SetBloodPressureMethodList()

                Case ClinicalMonitorTypeCodes.Pain
                    cbxMethod.Visible = True
                    lblMethod.Visible = True
                    SetPainMethodList()

                Case ClinicalMonitorTypeCodes.Pulse
                    cbxMethod.Visible = True
                    lblMethod.Visible = True
                    SetPulseMethodList()

                Case ClinicalMonitorTypeCodes.Temperature
                    cbxMethod.Visible = True
                    lblMethod.Visible = True
                    SetTemperatureMethodList()

                Case ClinicalMonitorTypeCodes.Intake
                    cbxMethod.Visible = True
                    lblMethod.Visible = True
                    SetIntakeMethodList()

                Case ClinicalMonitorTypeCodes.Output
                    cbxMethod.Visible = True
                    lblMethod.Visible = True
                    SetOutputMethodList()

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Builds the unit list for the types that pick a unit; for pain it hides the unit entirely and
    ''' shows the pain-site list instead.
    ''' </summary>
    Public Sub ClinicalMonitorUnitListSetup(ByVal typeIndex As Integer)

        If typeIndex > 0 Then
            Select Case typeIndex
                Case ClinicalMonitorTypeCodes.Height
                    cbxUnit.Visible = True
                    cbxUnit.Enabled = True
                    SetHeightUnitList()

                Case ClinicalMonitorTypeCodes.Temperature
                    cbxUnit.Visible = True
                    cbxUnit.Enabled = True
                    SetTemperatureUnitList()


                Case ClinicalMonitorTypeCodes.Weight
                    cbxUnit.Visible = True
                    cbxUnit.Enabled = True
                    SetWeightUnitList()

                Case ClinicalMonitorTypeCodes.Output
                    cbxUnit.Visible = True
                    cbxUnit.Enabled = True
                    SetOutputUnitList()

                ' The pain-site list starts with a blank entry whose code is "", so an unchosen
                ' site fails ValidatePainSite and is saved as "".
                Case ClinicalMonitorTypeCodes.Pain
                    cbxUnit.Visible = False
                    cbxUnit.Enabled = False
                    lblUnit.Visible = False
                    cbxPainSite.Visible = True
                    cbxPainSite.Enabled = True
                    lblPainSite.Visible = True
                    SetPainSiteList()
                Case Else
                    cbxPainSite.Visible = False
                    cbxPainSite.Enabled = False
                    lblPainSite.Visible = False
                    lblUnit.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reads the selected type code and method label, resets the level combo to its narrow size,
    ''' then configures by label: the four pain methods pick a level list, Intake colours notes for
    ''' "Other", and Output chooses between the unit combo and a fixed unit. It reads both lists at
    ''' their selected rows, so both must already be set.
    ''' </summary>
    Public Sub ClinicalMonitorMethodSelection()
        Dim selectedType As Integer
        Dim selectedMethod As String

        selectedType = CInt(cbxType.List(cbxType.SelectedRow)(1))
        selectedMethod = cbxMethod.List(cbxMethod.SelectedRow)(0)

        cbxValue1.Width = 76
        cbxValue1.Columns(0).ColumnWidth = 50
        ' Clears the level text but not its list; pain methods below replace the list, other
        ' methods leave it as it was.
        cbxValue1.Text = ""
        cbxValue1.Enabled = False

        ' Numeric and PAINAD share the 0 to 10 list and the narrow box; Wong-Baker and Verbal need
        ' the wide box for their text labels.
        If selectedMethod = "Numeric" Then
            txtValue1.Visible = False
            lblValue1.Text = "Level:"
            cbxValue1.Visible = True
            cbxValue1.Enabled = True
            SetClinicalMonitorNumericValueList()

        Else
            If selectedMethod = "Wong-Baker" Then
                txtValue1.Visible = False
                lblValue1.Text = "Level:"
                cbxValue1.Visible = True
                cbxValue1.Enabled = True
                cbxValue1.Width = 180
                cbxValue1.Columns(0).ColumnWidth = 173
                SetClinicalMonitorWongBakerValueList()
            Else
                If selectedMethod = "PAINAD" Then
                    txtValue1.Visible = False
                    lblValue1.Text = "Level:"
                    cbxValue1.Visible = True
                    cbxValue1.Enabled = True
                    SetClinicalMonitorNumericValueList()

                Else
                    If selectedMethod = "Verbal" Then
                        txtValue1.Visible = False
                        lblValue1.Text = "Level:"
                        cbxValue1.Visible = True
                        cbxValue1.Enabled = True
                        cbxValue1.Width = 180
                        cbxValue1.Columns(0).ColumnWidth = 173
                        SetClinicalMonitorVerbalPainValueList()

                        ' Intake
                    ElseIf selectedType = 10 Then
                        If selectedMethod = "Other" Then
                            lblNotes.ForeColor = Color.Red
                        Else
                            lblNotes.ForeColor = Color.Gray
                        End If
                        ' Output
                    ElseIf selectedType = 11 Then
                        ' Emesis and Other let the user pick mL or Times and make the unit
                        ' required; e.g. Output with "Diarrhea" shows the fixed text "Times",
                        ' which the save then sends as the unit.
                        If selectedMethod = "Emesis" Or selectedMethod = "Other" Then
                            txtUnit.Visible = False
                            cbxUnit.Visible = True
                            cbxUnit.Enabled = True
                            lblUnit.ForeColor = Color.Red
                            If selectedMethod = "Other" Then
                                lblNotes.ForeColor = Color.Red
                            Else
                                lblNotes.ForeColor = Color.Gray
                            End If
                        Else
                            If selectedMethod = "Diarrhea" Or selectedMethod = "Urine-Incontinent" Then
                                txtUnit.Text = "Times"
                            Else
                                txtUnit.Text = "mL"
                            End If
                            txtUnit.Visible = True
                            cbxUnit.Visible = False
                            cbxUnit.Enabled = False
                            lblUnit.ForeColor = Color.Gray
                            lblNotes.ForeColor = Color.Gray
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns to the form that opened this one: the list when there was none, the resident list,
    ''' or for the admin document either the document itself for a new entry or the monitor list for
    ''' an existing row.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        If frmCallingForm Is Nothing Then
            frmResidentClinicalMonitorList.DisplayForm()
        ElseIf frmCallingForm.GetType.Name = "frmAdminRecordResidentList" Then
            frmAdminRecordResidentList.RedisplayForm()
        ElseIf frmCallingForm.GetType.Name = "frmAdminRecordDocument" Then
            If DetailRow Is Nothing Then
                frmAdminRecordDocument.RedisplayForm()
            Else
                frmResidentClinicalMonitorList.DisplayForm(frmCallingForm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saving starts only when every check passes; each failure has already shown its message.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ClinicalMonitorPageValidation() Then
            PerformResidentClinicalMonitorSave()
        End If
    End Sub

    Private Sub cbxStatus_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxStatus.ItemActivated
        ClinicalMonitorStatusSelection()
    End Sub

    ''' <summary>
    ''' Resets the inactivation controls, then for Inactive enables the box, fills today's date and
    ''' applies date validation. Because this overwrites the box, PreDisplay restores a stored date
    ''' after calling it.
    ''' </summary>
    Public Sub ClinicalMonitorStatusSelection()
        Dim assessedStatus As Integer
        assessedStatus = CInt(cbxStatus.List(cbxStatus.SelectedRow)(1))

        lblInactivated.ForeColor = Color.Gray
        txtInactivated.Enabled = False
        txtInactivated.Text = ""
        txtInactivated.Validation = Nothing
        If assessedStatus = ClinicalMonitorStatus.Inactive Then
            lblInactivated.ForeColor = Color.Red
            txtInactivated.Enabled = True
            txtInactivated.Text = Date.Today.ToShortDateString
            txtInactivated.Validation = "Date"

        End If

    End Sub

    ''' <summary>
    ''' Marks a transaction in progress, then sends the reading as numbered parameters: 2 resident,
    ''' 3 row id on update, 4 type code, 5 status code, 6 method label, 7 value, 8 second value, 9
    ''' unit, 10 notes, 11 date, 12 time, 13 inactivated date, 14 row column 13, 15 pain site code.
    ''' </summary>
    Private Sub PerformResidentClinicalMonitorSave()

        PrepareForTrans()

        Dim Transaction As RENBEBEX.Classes.Comm.Transaction


        'TransactionCode is 15
        Transaction = New Transaction("ResidentClinicalMonitorSave", 15, ResponseParams.NumFields)

        ' Resident ID - this is passed in on its own because the module passing this
        ' to the server does not have it in its thread
        Transaction.setParameter(2, clsResident.Current.Resident_ID)

        ' Set primary key (row ID) if available
        If Not DetailRow Is Nothing Then
            ' Update record
            If Not NewFormNeeded Then
                ' Leaving out the row id when NewFormNeeded is set is what separates saving a copy
                ' from updating the loaded row.
                Transaction.setParameter(3, DetailRow(0))
            End If

        End If

        ' Build the parameter list
        Transaction.setParameter(4, cbxType.List(cbxType.SelectedRow)(1))
        Transaction.setParameter(5, cbxStatus.List(cbxStatus.SelectedRow)(1))

        ' Types without methods have a Nothing list from the type layout, so "" is sent.
        If Not IsNothing(cbxMethod.List) Then
            Transaction.setParameter(6, cbxMethod.List(cbxMethod.SelectedRow)(0))
        Else
            Transaction.setParameter(6, "")
        End If
        ' Pain sends the level code from column 1, e.g. "Hurts Even More" sends "3"; all other
        ' types send the typed text.
        If Not IsNothing(cbxValue1.List) Then
            Transaction.setParameter(7, cbxValue1.List(cbxValue1.SelectedRow)(1))
        Else
            Transaction.setParameter(7, txtValue1.Text)
        End If

        Transaction.setParameter(8, txtValue2.Text)

        ' Visibility picks the source: the chosen unit label when the combo is shown, otherwise
        ' the fixed unit text such as "mmHg" or "Times".
        If cbxUnit.Visible Then
            Transaction.setParameter(9, cbxUnit.List(cbxUnit.SelectedRow)(0))
        Else
            Transaction.setParameter(9, txtUnit.Text)
        End If
        Transaction.setParameter(10, txtNotes.Text)
        Transaction.setParameter(11, txtIdentifiedDate.Text)
        Transaction.setParameter(12, txtIdentifiedTime.Text)
        Transaction.setParameter(13, txtInactivated.Text)

        If Not DetailRow Is Nothing Then
            ' Column 13 of the row is sent back only when it is non-empty.
            If DetailRow(13) <> "" Then
                Transaction.setParameter(14, DetailRow(13))
            End If
        End If

        ' Only pain builds a site list; other types send "".
        If Not IsNothing(cbxPainSite.List) Then
            Transaction.setParameter(15, cbxPainSite.List(cbxPainSite.SelectedRow)(1))
        Else
            Transaction.setParameter(15, "")
        End If


        ' When updating a row, the row is returned via this lists output.  When adding
        ' we don't need that row info, so just define a small dummy list

        Transaction.setParamIn(ResponseParams.CreatedRow, New RENBEBEX.Classes.Comm.ParamList(50, 17))

        ' Run the transaction
        Transaction.run(Me, AddressOf ResidentClinicalMonitorSaveResponse)
    End Sub

    ''' <summary>
    ''' Error code "0" means success. On failure the transaction state is ended first and the
    ''' server's text shown when there is any. On success, navigation depends on the calling form
    ''' and, for the admin document, on whether the entry was saved as Inactive.
    ''' </summary>
    Private Sub ResidentClinicalMonitorSaveResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
        If trans.getErrorCode <> "0" Then
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Clinical Save failed - error was: " & trans.getErrorText, _
                MsgBoxStyle.OkOnly)
            Else
                MsgBox("Clinical Save failed - unknown error", _
                    MsgBoxStyle.OkOnly)
            End If
        Else
            ' A session flag of "3" calls PermissionDenied with the error text; the navigation
            ' below still runs afterwards.
            If trans.getSessionInvalid = "3" Then
                RENBEBEX.Main.MainHelper.PermissionDenied(trans.getErrorText)
            End If

            ' Return to the appropriate form
            If frmCallingForm Is Nothing Then
                frmResidentClinicalMonitorList.DisplayForm()
            ElseIf frmCallingForm.GetType.Name = "frmAdminRecordResidentList" Then
                ' The Inactive test must precede the plain admin-document case, otherwise an
                ' inactivated entry would be pushed back into the document instead of opening the
                ' list.
                frmAdminRecordResidentList.RedisplayForm(False)
            ElseIf (frmCallingForm.GetType.Name = "frmAdminRecordDocument") And (CInt(cbxStatus.List(cbxStatus.SelectedRow)(1)) = ClinicalMonitorStatus.Inactive) Then
                frmResidentClinicalMonitorList.DisplayForm(frmCallingForm)
            ElseIf frmCallingForm.GetType.Name = "frmAdminRecordDocument" Then
                ' The saved row comes back in the CreatedRow slot; its first element is handed to
                ' the document with -1 before the document is shown again.
                Dim CreatedRowList As List = trans.getParameter(ResponseParams.CreatedRow)
                CType(frmCallingForm, frmAdminRecordDocument).UpdateMonitorRowData(-1, CreatedRowList(0))
                frmAdminRecordDocument.RedisplayForm()
            End If

            FinishedTrans()
        End If
    End Sub


    ''' <summary>
    ''' Builds 12 rows of [label, code] with a blank first row; the rows follow the enum order, so
    ''' each row index equals its type code.
    ''' </summary>
    Public Sub SetClinicalMonitorTypeList()
        Dim arrayItems As Integer
        Dim typeArr(,) As String


        ClinicalMonitorTypeList = New List(2)

        ' The array is sized larger than needed; only the first 12 rows and two columns are copied
        ' by the loop.
        ReDim typeArr(12, 2)

        'A blank top item is always created so the user can be unassigned an option
        typeArr(0, 0) = ""
        typeArr(0, 1) = CInt(ClinicalMonitorTypeCodes.None).ToString

        typeArr(1, 0) = "Blood Pressure"
        typeArr(1, 1) = CInt(ClinicalMonitorTypeCodes.BloodPressure).ToString


        typeArr(2, 0) = "Blood Sugar"
        typeArr(2, 1) = CInt(ClinicalMonitorTypeCodes.BloodSugar).ToString

        typeArr(3, 0) = "Height"
        typeArr(3, 1) = CInt(ClinicalMonitorTypeCodes.Height).ToString

        typeArr(4, 0) = "Oxygen Saturation"
        typeArr(4, 1) = CInt(ClinicalMonitorTypeCodes.OxygenSaturation).ToString

        typeArr(5, 0) = "Pain"
        typeArr(5, 1) = CInt(ClinicalMonitorTypeCodes.Pain).ToString

        typeArr(6, 0) = "Pulse"
        typeArr(6, 1) = CInt(ClinicalMonitorTypeCodes.Pulse).ToString

        typeArr(7, 0) = "Respiration"
        typeArr(7, 1) = CInt(ClinicalMonitorTypeCodes.Respiration).ToString

        typeArr(8, 0) = "Temperature"
        typeArr(8, 1) = CInt(ClinicalMonitorTypeCodes.Temperature).ToString

        typeArr(9, 0) = "Weight"
        typeArr(9, 1) = CInt(ClinicalMonitorTypeCodes.Weight).ToString

        typeArr(10, 0) = "Intake"
        typeArr(10, 1) = CInt(ClinicalMonitorTypeCodes.Intake).ToString

        typeArr(11, 0) = "Output"
        typeArr(11, 1) = CInt(ClinicalMonitorTypeCodes.Output).ToString

        For arrayItems = 0 To 11
            Dim typeEntry As Row

            typeEntry = New Row(1)
            typeEntry.Add(typeArr(arrayItems, 0))
            typeEntry.Add(typeArr(arrayItems, 1))
            ClinicalMonitorTypeList.Add(typeEntry)
        Next

        cbxType.List = ClinicalMonitorTypeList
    End Sub


    ''' <summary>
    ''' Each method list builder fills NumMethodEntries rows of [label, code], blank first so no
    ''' method is chosen by default, and replaces cbxMethod.List. The labels are what gets stored
    ''' and compared, so renaming one breaks loading of stored rows and the label tests in
    ''' validation and method handling.
    ''' </summary>
    Public Sub SetBloodPressureMethodList()

        Dim arrayItems As Integer
        Dim NumMethodEntries As Integer

        Dim MethodArr(,) As String

        BloodPressureMethodList = New List(2)

        NumMethodEntries = 4
        ' The array has one spare row and column; the loop copies exactly NumMethodEntries rows,
        ' here blank, Lying, Sitting and Standing.
        ReDim MethodArr(NumMethodEntries, 2)

        'A blank top item is always created so the user can be unassigned an option
        MethodArr(0, 0) = ""
        MethodArr(0, 1) = CInt(BloodPressureMethods.None).ToString

        MethodArr(1, 0) = "Lying"
        MethodArr(1, 1) = CInt(BloodPressureMethods.Lying).ToString

        MethodArr(2, 0) = "Sitting"
        MethodArr(2, 1) = CInt(BloodPressureMethods.Sitting).ToString

        MethodArr(3, 0) = "Standing"
        MethodArr(3, 1) = CInt(BloodPressureMethods.Standing).ToString


        For arrayItems = 0 To NumMethodEntries - 1


            Dim typeEntry As Row


            typeEntry = New Row(1)
            typeEntry.Add(MethodArr(arrayItems, 0))
            typeEntry.Add(MethodArr(arrayItems, 1))

            BloodPressureMethodList.Add(typeEntry)
        Next

        cbxMethod.List = BloodPressureMethodList
    End Sub

    Public Sub SetPulseMethodList()
        Dim arrayItems As Integer
        Dim NumMethodEntries As Integer
        Dim MethodArr(,) As String

        PulseMethodList = New List(2)

        NumMethodEntries = 4
        ReDim MethodArr(NumMethodEntries, 2)

        'A blank top item is always created so the user can be unassigned an option
        MethodArr(0, 0) = ""
        MethodArr(0, 1) = CInt(PulseMethods.None).ToString


        MethodArr(1, 0) = "Radial"
        MethodArr(1, 1) = CInt(PulseMethods.Radial).ToString

        MethodArr(2, 0) = "Carotid"
        MethodArr(2, 1) = CInt(PulseMethods.Carotid).ToString

        MethodArr(3, 0) = "Apical"
        MethodArr(3, 1) = CInt(PulseMethods.Apical).ToString

        For arrayItems = 0 To NumMethodEntries - 1
            Dim typeEntry As Row


            typeEntry = New Row(1)
            typeEntry.Add(MethodArr(arrayItems, 0))
            typeEntry.Add(MethodArr(arrayItems, 1))

            PulseMethodList.Add(typeEntry)
        Next

        cbxMethod.List = PulseMethodList
    End Sub

    Public Sub SetTemperatureMethodList()
        Dim arrayItems As Integer
        Dim NumMethodEntries As Integer

        Dim MethodArr(,) As String


        TemperatureMethodList = New List(2)

        NumMethodEntries = 5
        ReDim MethodArr(NumMethodEntries, 2)

        'A blank top item is always created so the user can be unassigned an option
        MethodArr(0, 0) = ""
        MethodArr(0, 1) = CInt(TemperatureMethods.None).ToString

        MethodArr(1, 0) = "Oral"
        MethodArr(1, 1) = CInt(TemperatureMethods.Oral).ToString

        MethodArr(2, 0) = "Rectal"
        MethodArr(2, 1) = CInt(TemperatureMethods.Rectal).ToString

        MethodArr(3, 0) = "Tympanic"
        MethodArr(3, 1) = CInt(TemperatureMethods.Tympanic).ToString

        MethodArr(4, 0) = "Axillary"
        MethodArr(4, 1) = CInt(TemperatureMethods.Axillary).ToString


        For arrayItems = 0 To NumMethodEntries - 1
            Dim typeEntry As Row

            typeEntry = New Row(1)
            typeEntry.Add(MethodArr(arrayItems, 0))
            typeEntry.Add(MethodArr(arrayItems, 1))
            TemperatureMethodList.Add(typeEntry)
        Next

        cbxMethod.List = TemperatureMethodList
    End Sub

    Public Sub SetPainMethodList()
        Dim arrayItems As Integer
        Dim NumMethodEntries As Integer

        Dim MethodArr(,) As String

        PainMethodList = New List(2)

        NumMethodEntries = 5
        ReDim MethodArr(NumMethodEntries, 2)

        'A blank top item is always created so the user can be unassigned an option
        MethodArr(0, 0) = ""
        MethodArr(0, 1) = CInt(PainMethods.None).ToString

        MethodArr(1, 0) = "Numeric"
        MethodArr(1, 1) = CInt(PainMethods.Numeric).ToString

        MethodArr(2, 0) = "Wong-Baker"
        MethodArr(2, 1) = CInt(PainMethods.WongBaker).ToString

        MethodArr(3, 0) = "PAINAD"
        MethodArr(3, 1) = CInt(PainMethods.PAINAD).ToString

        MethodArr(4, 0) = "Verbal"
        MethodArr(4, 1) = CInt(PainMethods.Verbal).ToString


        For arrayItems = 0 To NumMethodEntries - 1
            Dim typeEntry As Row


            typeEntry = New Row(1)
            typeEntry.Add(MethodArr(arrayItems, 0))
            typeEntry.Add(MethodArr(arrayItems, 1))
            PainMethodList.Add(typeEntry)
        Next

        cbxMethod.List = PainMethodList
    End Sub

    Public Sub SetIntakeMethodList()

        Dim arrayItems As Integer
        Dim NumMethodEntries As Integer
        Dim MethodArr(,) As String

        IntakeMethodList = New List(2)
        NumMethodEntries = 5
        ReDim MethodArr(NumMethodEntries, 2)

        'A blank top item is always created so the user can be unassigned an option
        MethodArr(0, 0) = ""
        MethodArr(0, 1) = CInt(IntakeMethods.None).ToString

        MethodArr(1, 0) = "IV"
        MethodArr(1, 1) = CInt(IntakeMethods.IV).ToString

        MethodArr(2, 0) = "Oral"
        MethodArr(2, 1) = CInt(IntakeMethods.Oral).ToString

        MethodArr(3, 0) = "Other"
        MethodArr(3, 1) = CInt(IntakeMethods.Other).ToString

        ' The stored label is "TubeFeeding", without a space, and must stay that way for stored
        ' rows to match.
        MethodArr(4, 0) = "TubeFeeding"
        MethodArr(4, 1) = CInt(IntakeMethods.TubeFeeding).ToString


        For arrayItems = 0 To NumMethodEntries - 1
            Dim typeEntry As Row


            typeEntry = New Row(1)
            typeEntry.Add(MethodArr(arrayItems, 0))
            typeEntry.Add(MethodArr(arrayItems, 1))

            IntakeMethodList.Add(typeEntry)
        Next

        cbxMethod.List = IntakeMethodList
    End Sub

    Public Sub SetOutputMethodList()
        Dim arrayItems As Integer
        Dim NumMethodEntries As Integer
        Dim MethodArr(,) As String

        OutputMethodList = New List(2)

        NumMethodEntries = 8
        ReDim MethodArr(NumMethodEntries, 2)

        'A blank top item is always created so the user can be unassigned an option
        MethodArr(0, 0) = ""
        MethodArr(0, 1) = CInt(OutputMethods.None).ToString

        MethodArr(1, 0) = "Catheter"
        MethodArr(1, 1) = CInt(OutputMethods.Catheter).ToString

        MethodArr(2, 0) = "Diarrhea"
        MethodArr(2, 1) = CInt(OutputMethods.Diarrhea).ToString

        MethodArr(3, 0) = "Drainage"
        MethodArr(3, 1) = CInt(OutputMethods.Drainage).ToString

        MethodArr(4, 0) = "Emesis"
        MethodArr(4, 1) = CInt(OutputMethods.Emesis).ToString

        MethodArr(5, 0) = "Other"
        MethodArr(5, 1) = CInt(OutputMethods.Other).ToString

        MethodArr(6, 0) = "Urine"
        MethodArr(6, 1) = CInt(OutputMethods.Urine).ToString

        ' This hyphenated label is compared literally in ClinicalMonitorMethodSelection to choose
        ' the "Times" unit.
        MethodArr(7, 0) = "Urine-Incontinent"
        MethodArr(7, 1) = CInt(OutputMethods.UrineIncontinent).ToString


        For arrayItems = 0 To NumMethodEntries - 1
            Dim typeEntry As Row


            typeEntry = New Row(1)
            typeEntry.Add(MethodArr(arrayItems, 0))
            typeEntry.Add(MethodArr(arrayItems, 1))

            OutputMethodList.Add(typeEntry)
        Next

        cbxMethod.List = OutputMethodList
    End Sub

    ''' <summary>
    ''' Three statuses with no blank row, so row 0 is Current; FormRedisplayed relies on that when
    ''' it selects row 0.
    ''' </summary>
    Public Sub SetClinicalMonitorStatusList()
        Dim arrayItems As Integer
        Dim NumStatusEntries As Integer
        Dim statusArr(,) As String


        StatusList = New List(2)

        NumStatusEntries = 3
        ReDim statusArr(NumStatusEntries, 2)


        'Important to preserve these item orders 
        statusArr(0, 0) = "Current"
        statusArr(0, 1) = CInt(ClinicalMonitorStatus.Current).ToString
        statusArr(1, 0) = "Not Current"
        statusArr(1, 1) = CInt(ClinicalMonitorStatus.NotCurrent).ToString
        statusArr(2, 0) = "Inactive"
        statusArr(2, 1) = CInt(ClinicalMonitorStatus.Inactive).ToString


        For arrayItems = 0 To NumStatusEntries - 1
            Dim statusEntry As Row


            statusEntry = New Row(1)
            statusEntry.Add(statusArr(arrayItems, 0))
            statusEntry.Add(statusArr(arrayItems, 1))
            StatusList.Add(statusEntry)
        Next

        cbxStatus.List = StatusList
    End Sub

    ''' <summary>
    ''' Eleven levels 0 to 10 whose label equals their code, shared by the Numeric and PAINAD
    ''' methods.
    ''' </summary>
    Public Sub SetClinicalMonitorNumericValueList()
        Dim arrayItems As Integer
        Dim NumValueEntries As Integer
        Dim ValueArr(,) As String

        NumericValueList = New List(2)

        NumValueEntries = 11
        ReDim ValueArr(NumValueEntries, 2)

        ValueArr(0, 0) = "0"
        ValueArr(0, 1) = "0"

        ValueArr(1, 0) = "1"
        ValueArr(1, 1) = "1"

        ValueArr(2, 0) = "2"
        ValueArr(2, 1) = "2"

        ValueArr(3, 0) = "3"
        ValueArr(3, 1) = "3"

        ValueArr(4, 0) = "4"
        ValueArr(4, 1) = "4"

        ValueArr(5, 0) = "5"
        ValueArr(5, 1) = "5"

        ValueArr(6, 0) = "6"
        ValueArr(6, 1) = "6"

        ValueArr(7, 0) = "7"
        ValueArr(7, 1) = "7"

        ValueArr(8, 0) = "8"
        ValueArr(8, 1) = "8"

        ValueArr(9, 0) = "9"
        ValueArr(9, 1) = "9"

        ValueArr(10, 0) = "10"
        ValueArr(10, 1) = "10"


        For arrayItems = 0 To NumValueEntries - 1
            Dim valueEntry As Row
            valueEntry = New Row(1)
            valueEntry.Add(ValueArr(arrayItems, 0))
            valueEntry.Add(ValueArr(arrayItems, 1))
            NumericValueList.Add(valueEntry)
        Next

        cbxValue1.List = NumericValueList
    End Sub

    ''' <summary>
    ''' Six labelled levels with codes 0 to 5; the code, not the label, is saved and later matched
    ''' when a row is loaded.
    ''' </summary>
    Public Sub SetClinicalMonitorWongBakerValueList()
        Dim arrayItems As Integer
        Dim NumValueEntries As Integer
        Dim ValueArr(,) As String

        WongBakerValueList = New List(2)

        NumValueEntries = 6
        ReDim ValueArr(NumValueEntries, 2)

        ValueArr(0, 0) = "No Hurt"
        ValueArr(0, 1) = "0"
        ValueArr(1, 0) = "Hurts Little Bit"
        ValueArr(1, 1) = "1"
        ValueArr(2, 0) = "Hurts Little More"
        ValueArr(2, 1) = "2"
        ValueArr(3, 0) = "Hurts Even More"
        ValueArr(3, 1) = "3"
        ValueArr(4, 0) = "Hurts a Whole Lot"
        ValueArr(4, 1) = "4"
        ValueArr(5, 0) = "Hurts Worst"
        ValueArr(5, 1) = "5"


        For arrayItems = 0 To NumValueEntries - 1
            Dim valueEntry As Row
            valueEntry = New Row(1)
            valueEntry.Add(ValueArr(arrayItems, 0))
            valueEntry.Add(ValueArr(arrayItems, 1))
            WongBakerValueList.Add(valueEntry)
        Next

        cbxValue1.List = WongBakerValueList
    End Sub

    ''' <summary>
    ''' Same code range as the Wong-Baker list, so a stored level of 0 to 5 is read the same way
    ''' whichever of the two methods it belongs to.
    ''' </summary>
    Public Sub SetClinicalMonitorVerbalPainValueList()
        Dim arrayItems As Integer
        Dim NumValueEntries As Integer
        Dim ValueArr(,) As String

        VerbalPainValueList = New List(2)

        NumValueEntries = 6
        ReDim ValueArr(NumValueEntries, 2)

        ValueArr(0, 0) = "No pain"
        ValueArr(0, 1) = "0"
        ValueArr(1, 0) = "Mild pain"
        ValueArr(1, 1) = "1"
        ValueArr(2, 0) = "Moderate pain"
        ValueArr(2, 1) = "2"
        ValueArr(3, 0) = "Severe pain"
        ValueArr(3, 1) = "3"
        ValueArr(4, 0) = "Very severe pain"
        ValueArr(4, 1) = "4"
        ValueArr(5, 0) = "Worst possible pain"
        ValueArr(5, 1) = "5"


        For arrayItems = 0 To NumValueEntries - 1
            Dim valueEntry As Row
            valueEntry = New Row(1)
            valueEntry.Add(ValueArr(arrayItems, 0))
            valueEntry.Add(ValueArr(arrayItems, 1))
            VerbalPainValueList.Add(valueEntry)
        Next

        cbxValue1.List = VerbalPainValueList
    End Sub

    ''' <summary>
    ''' Height has a blank first unit so ValidateUnit fails until "in" or "cm" is picked.
    ''' </summary>
    Public Sub SetHeightUnitList()
        Dim arrayItems As Integer
        Dim NumValueEntries As Integer
        Dim ValueArr(,) As String

        HeightValueList = New List(2)

        NumValueEntries = 3
        ReDim ValueArr(NumValueEntries, 2)

        ValueArr(0, 0) = ""
        ValueArr(0, 1) = "0"
        ValueArr(1, 0) = "in"
        ValueArr(1, 1) = "1"
        ValueArr(2, 0) = "cm"
        ValueArr(2, 1) = "2"


        For arrayItems = 0 To NumValueEntries - 1
            Dim valueEntry As Row
            valueEntry = New Row(1)
            valueEntry.Add(ValueArr(arrayItems, 0))
            valueEntry.Add(ValueArr(arrayItems, 1))
            HeightValueList.Add(valueEntry)
        Next

        cbxUnit.List = HeightValueList
    End Sub

    ''' <summary>
    ''' Temperature and weight have no blank unit row; their labels, not the codes, are what the
    ''' save sends.
    ''' </summary>
    Public Sub SetTemperatureUnitList()
        Dim arrayItems As Integer
        Dim NumValueEntries As Integer
        Dim ValueArr(,) As String

        TemperatureValueList = New List(2)

        NumValueEntries = 2
        ReDim ValueArr(NumValueEntries, 2)


        ValueArr(0, 0) = "C"
        ValueArr(0, 1) = "0"
        ValueArr(1, 0) = "F"
        ValueArr(1, 1) = "1"


        For arrayItems = 0 To NumValueEntries - 1
            Dim valueEntry As Row
            valueEntry = New Row(1)
            valueEntry.Add(ValueArr(arrayItems, 0))
            valueEntry.Add(ValueArr(arrayItems, 1))
            TemperatureValueList.Add(valueEntry)
        Next

        cbxUnit.List = TemperatureValueList
    End Sub

    Public Sub SetWeightUnitList()
        Dim arrayItems As Integer
        Dim NumValueEntries As Integer
        Dim ValueArr(,) As String

        WeightValueList = New List(2)

        NumValueEntries = 2
        ReDim ValueArr(NumValueEntries, 2)

        ValueArr(0, 0) = "lbs"
        ValueArr(0, 1) = "0"
        ValueArr(1, 0) = "kg"
        ValueArr(1, 1) = "1"


        For arrayItems = 0 To NumValueEntries - 1
            Dim valueEntry As Row
            valueEntry = New Row(1)
            valueEntry.Add(ValueArr(arrayItems, 0))
            valueEntry.Add(ValueArr(arrayItems, 1))
            WeightValueList.Add(valueEntry)
        Next

        cbxUnit.List = WeightValueList
    End Sub

    ''' <summary>
    ''' Output's unit combo offers mL or Times, used only for the Emesis and Other methods.
    ''' </summary>
    Public Sub SetOutputUnitList()
        Dim arrayItems As Integer
        Dim NumValueEntries As Integer
        Dim ValueArr(,) As String

        OutputValueList = New List(2)

        NumValueEntries = 2
        ReDim ValueArr(NumValueEntries, 2)


        ValueArr(0, 0) = "mL"
        ValueArr(0, 1) = "0"
        ValueArr(1, 0) = "Times"
        ValueArr(1, 1) = "1"


        For arrayItems = 0 To NumValueEntries - 1
            Dim valueEntry As Row
            valueEntry = New Row(1)
            valueEntry.Add(ValueArr(arrayItems, 0))
            valueEntry.Add(ValueArr(arrayItems, 1))
            OutputValueList.Add(valueEntry)
        Next

        cbxUnit.List = OutputValueList
    End Sub

    ''' <summary>
    ''' Ten sites coded 1 to 10 after the blank row; the code is saved and matched on load, so
    ''' reordering labels without keeping their codes would mislabel stored rows.
    ''' </summary>
    Public Sub SetPainSiteList()
        Dim arrayItems As Integer
        Dim NumValueEntries As Integer
        Dim ValueArr(,) As String

        PainSiteList = New List(2)

        NumValueEntries = 11
        ReDim ValueArr(NumValueEntries, 2)

        ValueArr(0, 0) = ""
        ValueArr(0, 1) = ""

        ValueArr(1, 0) = "Other"
        ValueArr(1, 1) = "1"


        ValueArr(2, 0) = "Back"
        ValueArr(2, 1) = "2"


        ValueArr(3, 0) = "Bone"
        ValueArr(3, 1) = "3"

        ValueArr(4, 0) = "Chest"
        ValueArr(4, 1) = "4"

        ValueArr(5, 0) = "Headache"
        ValueArr(5, 1) = "5"

        ValueArr(6, 0) = "Hip"
        ValueArr(6, 1) = "6"


        ValueArr(7, 0) = "Incisional"
        ValueArr(7, 1) = "7"

        ValueArr(8, 0) = "Joint(not hip)"
        ValueArr(8, 1) = "8"

        ValueArr(9, 0) = "Soft tissue"
        ValueArr(9, 1) = "9"

        ValueArr(10, 0) = "Stomach"
        ValueArr(10, 1) = "10"

        For arrayItems = 0 To NumValueEntries - 1
            Dim valueEntry As Row
            valueEntry = New Row(1)
            valueEntry.Add(ValueArr(arrayItems, 0))
            valueEntry.Add(ValueArr(arrayItems, 1))
            PainSiteList.Add(valueEntry)
        Next

        cbxPainSite.List = PainSiteList
    End Sub


End Class
