' Handles the user-interface events of the order detail form. Each handler reacts to a click,
' focus change or list pick by adjusting nearby controls, then hands the real work to form methods
' such as ConstructSIG, ScheduleBuildFormIsValid, UpdateScheduleListAddNewItem and
' AddNewMonitorToList. The SIG handlers copy the chosen row's first column into the combo text and
' rebuild the SIG, guarded by bPageLoaded so nothing runs while the form is still being filled.
' The schedule handlers reset, enable and arrange the build pane by schedule type, and
' btnSchedDone colours btnSchedDetail red or green to show whether the detail panel is complete.
' Protocol, monitoring and diagnosis handlers move rows from search or history lists into
' selection lists and skip entries already present.
Imports System.Text
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Threading
Imports System.Collections
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.FormTypes

Partial Public Class frmOrderDetail
    Inherits RENBEBEX.Classes.Controls.FormExt

#Region "Form Load"

    ''' <summary>
    ''' Toggles the Rx notes list, and the button caption switches between "Close" and "Rx Notes" to
    ''' match.
    ''' </summary>
    Private Sub btnRxNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRxNotes.Click

        If Not lvwRxNotes.Visible Then
            ' The list is filled from listRxNoteData only when it is empty, and closing clears it,
            ' so each reopening reloads it from that field.
            If lvwRxNotes.Items.Count = 0 Then
                Me.LoadRxNotesList(Me.listRxNoteData)
            End If
            btnRxNotes.Text = "Close"
            lvwRxNotes.Visible = True
            ' BringToFront lets the notes list sit above the controls it overlaps while open.
            lvwRxNotes.BringToFront()
        Else
            lvwRxNotes.Items.Clear()
            btnRxNotes.Text = "Rx Notes"
            lvwRxNotes.Visible = False
        End If

    End Sub

#End Region '###########################################################################################

#Region "Order Entry Pane"

#Region "<SIG Select List Click Event - Fill Text Field>"

    Private Sub lbxSIGSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxSIGSelect.SelectedIndexChanged
        ' bPageLoaded keeps the handler from acting on selection changes raised while the form is
        ' still being populated.
        If bPageLoaded Then
            Dim iRow As Integer = CType(e, RENBEBEX.Classes.Controls.ItemEventArgs).iRowPointer
            ' The first column of the picked row becomes the SIG text, replacing anything typed
            ' before.
            Me.txtSIG.Text = lbxSIGSelect.List(lbxSIGSelect.SelectedRow)(0)
            ' The selection is cleared straight away, so the list works as a one-shot picker
            ' rather than keeping a highlighted row.
            lbxSIGSelect.UnselectAll()
            'Position cursor
            txtSIG.SelectionStart = txtSIG.Text.Length
            ' The SIG build panel is reset after a library SIG is chosen, so its combos no longer
            ' reflect an earlier build.
            Me.ResetSIGBuildPanel(Me.lbxSIGSelect.List)
        End If
    End Sub

#End Region '###########################################################################################

#Region "<SIG Construction Events>"

    ''' <summary>
    ''' Unlike the other SIG combos, this one does not copy the selected row into its text before
    ''' rebuilding the SIG.
    ''' </summary>
    Private Sub cbxMethod_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxMethod.ItemActivated
        If bPageLoaded Then
            Me.ConstructSIG()
        End If
    End Sub

    Private Sub txtQuantity_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuantity.GotFocus
        ' The placeholder text is cleared only if it is still unchanged, so a value the user typed
        ' is kept when the field regains focus.
        If txtQuantity.Text = sQuantityFieldDefaultText Then txtQuantity.Text = ""
        Me.ActivateNumPad(txtQuantity)
    End Sub

    Private Sub txtQuantity_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuantity.LostFocus
        ' The number pad is hidden on every focus loss, but the SIG is rebuilt only after the page
        ' has loaded.
        pbxNumPad.Visible = False
        If bPageLoaded Then
            Me.ConstructSIG()
        End If
    End Sub

    Private Sub cbxMeasure_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxMeasure.ItemActivated
        If bPageLoaded Then
            ' Copies the first column of the selected row into the combo text before ConstructSIG
            ' reads it; the location and frequency handlers below follow the same order.
            Me.cbxMeasure.Text = cbxMeasure.List(cbxMeasure.SelectedRow)(0)
            Me.ConstructSIG()
        End If
    End Sub

    Private Sub cbxLocation_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxLocation.ItemActivated
        If bPageLoaded Then
            Me.cbxLocation.Text = cbxLocation.List(cbxLocation.SelectedRow)(0)
            Me.ConstructSIG()
        End If
    End Sub

    Private Sub cbxSIGFrequency_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxSIGFrequency.ItemActivated
        If bPageLoaded Then
            Me.cbxSIGFrequency.Text = cbxSIGFrequency.List(cbxSIGFrequency.SelectedRow)(0)
            Me.ConstructSIG()
        End If
    End Sub

#End Region '###########################################################################################

#Region "<Service/Duration Selection - Handles Visibility of Rehab Panels>"

    Private Sub cbxService_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxService.ItemActivated
        If bPageLoaded Then
            ' The service type code is the first column of the selected service row.
            Dim sServiceTypeCode As String = Me.cbxService.List(Me.cbxService.SelectedRow)(0)
            Me.ResetDurationTypePanel()
            ' The duration panel is shown only for service code "11", and ResetDurationTypePanel
            ' runs first so that no earlier duration value carries over.
            Me.pnlDuration.Visible = (sServiceTypeCode = "11")
            'Rehab Panel = Duration
            Me.txtRehabDuration.Enabled = (Not ((sServiceTypeCode = "11") And (Me.myOrder.ClinicalOrder_LockDetails = 1)))
            Me.cbxDurationType.Enabled = (Not ((sServiceTypeCode = "11") And (Me.myOrder.ClinicalOrder_LockDetails = 1)))

            ' Codes "1" and "2" show the details label in red; every other code shows it in gray.
            If sServiceTypeCode = "1" Or sServiceTypeCode = "2" Then
                Me.lblDetails.ForeColor = Color.Red
            Else
                Me.lblDetails.ForeColor = Color.Gray
            End If
        End If
    End Sub

#End Region '###########################################################################################

#Region "<Schedule Selection/Building Pane>"

    ''' <summary>
    ''' Clearing the selection at once makes this list display-only.
    ''' </summary>
    Private Sub lbxSchedSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxSchedSelect.SelectedIndexChanged
        lbxSchedSelect.UnselectAll()
    End Sub

    Private Sub rdoSelectSched_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSelectSched.Click
        Me.ShowSchedSelectPane()
    End Sub

    Private Sub rdoBuildSched_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBuildSched.Click
        Me.ShowSchedBuildPane()
    End Sub


    Private Sub txtSchedDesc_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSchedDesc.GotFocus
        ' Clears the description placeholder on entry, but only when it still holds the default
        ' text.
        If txtSchedDesc.Text = sSchedDescFieldDefaultText Then txtSchedDesc.Text = ""
    End Sub

    Private Sub txtSchedDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSchedDesc.TextChanged
        ' Any non-empty change to the criteria puts the basic search instructions back into the
        ' library list.
        If txtSchedDesc.Text <> "" Then lbxSchedLibrary.DisplayHelperText(sSearchInstrBasic)
    End Sub

    Private Sub cbxSchedFrequency_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxSchedFrequency.EnabledChanged
        lbxSchedLibrary.DisplayHelperText(sSearchInstrBasic)
    End Sub

    Private Sub txtSchedDesc_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSchedDesc.LostFocus
    End Sub

    Private Sub btnSchedLibrarySearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedLibrarySearch.Click
        Me.NewSchedLibraryListQuery()
    End Sub

    Private Sub btnSchedLibraryClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedLibraryClear.Click
        ' Resets both search criteria to their defaults, with frequency at row 0, and shows the
        ' instructions again in place of earlier results.
        Me.txtSchedDesc.Text = sSchedDescFieldDefaultText
        Me.cbxSchedFrequency.SelectedRow = 0
        Me.lbxSchedLibrary.DisplayHelperText(sSearchInstrBasic)
    End Sub

    Private Sub lbxSchedLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxSchedLibrary.SelectedIndexChanged
        ' The first column of the picked library row is its description, and that description is
        ' the key used for duplicate checks and for adding to the schedule.
        Dim selRow As Classes.Table.Row = lbxSchedLibrary.List(lbxSchedLibrary.SelectedRow)
        Dim selItemDesc As String = selRow(0)

        'Check if item already added to schedule
        Dim schedList As Classes.Table.List = Me.lbxSchedSelect.List
        ' A description that already appears in the first column of the schedule list is ignored
        ' without any message; only the selection is cleared.
        If Not schedList Is Nothing Then
            For i As Integer = 0 To schedList.Count - 1
                If selItemDesc = schedList(i)(0) Then
                    lbxSchedLibrary.UnselectAll()
                    Return
                End If
            Next
        End If

        ' The empty check comes after the duplicate check, so an empty description that matches an
        ' existing row is dropped silently instead of raising the error.
        If selItemDesc = "" Then
            MsgBox("Selected schedule library ID is invalid.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        'Add to schedule list
        UpdateScheduleListAddLibraryItem(selItemDesc)

    End Sub

#Region "<Schedule Item Building>"

    Private Sub cbxSchedAdd_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxSchedAdd.ItemActivated
        'Reset to default value when the "0" value in the list is selected
        If cbxSchedAdd.SelectedRow = 0 Then
            cbxSchedAdd.Text = sSchedAddFieldDefaultText
        End If
    End Sub

    Private Sub cbxSchedType_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxSchedType.ItemActivated

        ' Values, enabled states and the detail panel are all reset before each branch, so no
        ' setting from the previously chosen schedule type carries into the new one.
        ResetSchedTypeDependentControlValues()
        EnableSchedTypeDependentControls(False)
        ResetSchedDetailPanelControls()

        'Reset to default value when the "0" value in the list is selected
        If cbxSchedType.SelectedRow = 0 Then
            cbxSchedType.Text = sSchedTypeFieldDefaultText
            Return
        End If

        ' The first column of the selected row is read as an integer schedule type code, and each
        ' code configures the pane differently.
        Select Case CInt(cbxSchedType.List(cbxSchedType.SelectedRow)(0))
            Case 3
                'treated like every X minutes with a one occurrence duration

                Me.txtDuration.Text = "1"
                ' Types 3, 2 and 4 all fix the duration at one occurrence by putting "1" in
                ' txtDuration and selecting the Occurrence name in cbxDuration.
                Me.SetDropdownViaStringValue(Me.cbxDuration, 0, CType(frmOrderDetail.BuildSchedDurationValues.Occurrence, System.Enum).ToString)

            Case 2
                ' The red detail button tells the user that the schedule detail panel still has to
                ' be completed for this type.
                btnSchedDetail.ForeColor = System.Drawing.Color.Red
                btnSchedDetail.Enabled = True
                'User can define specific times they want exam to repeat

                Me.txtDuration.Text = "1"
                Me.SetDropdownViaStringValue(Me.cbxDuration, 0, CType(frmOrderDetail.BuildSchedDurationValues.Occurrence, System.Enum).ToString)

                ' The detail panels are stacked downward from iSchedDetailPanelStartYLocation. For
                ' example, with a start of 10, a date panel 30 high and a time-choice panel 40
                ' high, the panels sit at 10, 40 and 80.
                Dim yPos As Integer = Me.iSchedDetailPanelStartYLocation

                'Move/Show Enter Date Panel
                Me.pnlEnterDate.Visible = True
                Me.pnlEnterDate.Location = New Point(Me.pnlEnterDate.Location.X, yPos)
                'Move/Show Time Selection Panel
                Me.pnlTimeChoices.Visible = True
                yPos = yPos + Me.pnlEnterDate.Height
                Me.pnlTimeChoices.Location = New Point(Me.pnlTimeChoices.Location.X, yPos)
                'Move/Show Enter Time Panel
                Me.pnlEnterTime.Visible = True
                yPos = yPos + pnlTimeChoices.Height
                Me.pnlEnterTime.Location = New Point(Me.pnlEnterTime.Location.X, yPos)
                'Move Enter Time Range Panel
                Me.pnlEnterTimeRange.Location = New Point(Me.pnlEnterTimeRange.Location.X, yPos)

            Case 1
                'Configuration determined by all other fields
                Me.EnableSchedTypeDependentControls(True)
                ' Type 1 enables the dependent controls but keeps the PRN trigger checkbox
                ' disabled.
                Me.chkPRNTrigger.Enabled = False
                btnSchedDetail.Enabled = False

            Case 0
                ' Type 0 enables the dependent controls and highlights the rotation label in red.
                lblRotation.ForeColor = System.Drawing.Color.Red
                Me.EnableSchedTypeDependentControls(True)
                btnSchedDetail.Enabled = False

            Case 4 'NextADA
                Me.txtDuration.Text = "1"
                Me.SetDropdownViaStringValue(Me.cbxDuration, 0, CType(frmOrderDetail.BuildSchedDurationValues.Occurrence, System.Enum).ToString)


            Case Else
                ' Any code outside 0 to 4 shows an error, and the controls stay in their reset,
                ' disabled state.
                MsgBox("Invalid Schedule Type selected.", MsgBoxStyle.Critical, "Error")
        End Select
    End Sub

    Private Sub cbxRotation_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxRotation.ItemActivated
        ' Both the rotation combo and the PRN trigger checkbox go through
        ' RotationComboboxSelected, so a change to either reapplies the same rotation setup.
        Me.RotationComboboxSelected()
    End Sub


    Private Sub chkPRNTrigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPRNTrigger.Click
        Me.RotationComboboxSelected()
    End Sub


    Private Sub btnSchedDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedDetail.Click
        ' The detail panel is only shown here; btnSchedDone hides it again and checks it.
        Me.pnlSchedDetail.Visible = True
        Me.pnlSchedDetail.BringToFront()

    End Sub


    Private Sub btnSchedBuildClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedBuildClear.Click
        ResetSchedBuildPanel()
    End Sub

    Private Sub btnSchedAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedAdd.Click
        'Validate
        Dim formFields As ArrayList = ScheduleBuildFormIsValid()
        ' ScheduleBuildFormIsValid returns the names of the missing fields, and an empty result
        ' means the item can be added and the build panel cleared.
        If formFields.Count = 0 Then
            UpdateScheduleListAddNewItem()
            Me.ResetSchedBuildPanel()
        Else
            Dim missingFieldsSB As New System.Text.StringBuilder
            ' For example, two missing fields give the heading line followed by two lines, each
            ' beginning with "- " and ending in a line break.
            missingFieldsSB.Append("The following items must be filled out:" & vbCrLf)
            For i As Integer = 0 To formFields.Count - 1
                missingFieldsSB.Append("- " & formFields(i).ToString & vbCrLf)
            Next
            MsgBox(missingFieldsSB.ToString, MsgBoxStyle.OkOnly, "Missing Information")
        End If
    End Sub

    Private Sub btnSchedDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedDone.Click
        'Validate
        'Reset color of selected button to red if form is not filled out for item
        Me.pnlSchedDetail.Visible = False

        Dim rowSchedule As Classes.Table.Row = cbxSchedType.List(cbxSchedType.SelectedRow)
        Dim rowRotation As Classes.Table.Row = cbxRotation.List(cbxRotation.SelectedRow)
        ' Codes that cannot be converted become -1, which matches no branch below and so ends with
        ' the button green.
        Dim iScheduleType As Integer = RENBEBEX.Classes.Helper.ConvInt(rowSchedule(0), -1)
        Dim iRotationType As Integer = RENBEBEX.Classes.Helper.ConvInt(rowRotation(0), -1)

        btnSchedDetail.ForeColor = System.Drawing.Color.Red

        ' Type 2 needs a date, and then either a specific time or both range ends, depending on
        ' which time option is checked.
        If iScheduleType = 2 Then
            If txtDate.Text = "" Then Exit Sub
            If rdoSpecific.Checked Then
                If txtTime.Text = "" Then Exit Sub
            ElseIf rdoRange.Checked Then
                If txtTimeStart.Text = "" Or txtTimeEnd.Text = "" Then Exit Sub
            End If
        ElseIf iScheduleType = 1 Or iScheduleType = 0 Then
            If iRotationType = 3 Then
                'nothing required
            ElseIf iRotationType = 5 Then   'monthly
                If rdoDate.Checked Then
                    ' Only a list that was never created counts as missing here; the item count is
                    ' not checked.
                    If lbxEnterDate.List Is Nothing Then Exit Sub
                ElseIf rdoDay.Checked Then
                    If cbxDayOrdinal.SelectedRow = 0 Or cbxMonthDayOfWeek.SelectedRow = 0 Then Exit Sub
                End If
            ElseIf iRotationType = 4 Then 'monthly date (with prn)
                If lbxEnterDate.List Is Nothing Then Exit Sub
            End If


            ' With a specific or range time option checked, types 0 and 1 also need the time list
            ' to exist.
            If rdoSpecific.Checked Or rdoRange.Checked Then
                If lbxEnterTime.List Is Nothing Then Exit Sub
            End If
        End If

        'Else forms are completed and validated and user is done editing
        btnSchedDetail.ForeColor = System.Drawing.Color.Green

    End Sub


    Private Sub lbxEnterTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxEnterTime.SelectedIndexChanged
        ' The entered-time and entered-date lists are display-only, so any selection is cleared at
        ' once.
        lbxEnterTime.UnselectAll()
    End Sub

    Private Sub lbxEnterDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxEnterDate.SelectedIndexChanged
        lbxEnterDate.UnselectAll()
    End Sub

    Private Sub btnTimeAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimeAdd.Click
        If txtTime.Text = "" Then
            MsgBox("Please enter a time.", , "Missing Informtion")
            Exit Sub
        End If
        ' The time is added only when ItemExistsInSelectList returns True for it, checked against
        ' column 0 of the time list.
        If Me.ItemExistsInSelectList(Me.lbxEnterTime.List, txtTime.Text, 0, "time") Then
            Me.AddNewItemToGenericScheduleDetailList(lbxEnterTime, txtTime.Text)
            txtTime.Text = ""
            ' With the PRN trigger checked, the add button is disabled after the first entry, so
            ' only one time can be added through it.
            If Me.chkPRNTrigger.Checked Then
                Me.btnTimeAdd.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnTimeRangeAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimeRangeAdd.Click
        ' Both ends of the range are required.
        If txtTimeStart.Text = "" Or txtTimeEnd.Text = "" Then
            MsgBox("Please enter both a start time and an end time.", , "Missing Informtion")
            Exit Sub
        End If

        Dim timeRange As String = txtTimeStart.Text
        If txtTimeEnd.Text <> "" Then
            ' The stored entry joins the two ends with a hyphen; for example, "8:00 AM" and "5:00
            ' PM" become "8:00 AM-5:00 PM".
            timeRange &= "-" & txtTimeEnd.Text
        End If

        If Me.ItemExistsInSelectList(Me.lbxEnterTime.List, timeRange, 0, "time") Then
            Me.AddNewItemToGenericScheduleDetailList(lbxEnterTime, timeRange)
            txtTimeStart.Text = ""
            txtTimeEnd.Text = ""
            If Me.chkPRNTrigger.Checked Then
                Me.btnTimeRangeAdd.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnMonthDayAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonthDayAdd.Click
        If txtMonthDay.Text = "" Then
            ' Only emptiness is checked here; the 1-31 range in the message is not enforced by
            ' this handler.
            MsgBox("Please enter a day of the month (1-31).", , "Missing Informtion")
            Exit Sub
        End If
        If Me.ItemExistsInSelectList(Me.lbxEnterDate.List, txtMonthDay.Text, 0, "Date") Then
            Me.AddNewItemToGenericScheduleDetailList(lbxEnterDate, txtMonthDay.Text)
            txtMonthDay.Text = ""
            ' As with the time buttons, PRN mode allows one day entry before this button is
            ' disabled.
            If Me.chkPRNTrigger.Checked Then
                Me.btnMonthDayAdd.Enabled = False
            End If
        End If
    End Sub

    Private Sub rdoSpecific_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSpecific.CheckedChanged
        ' CheckedChanged fires for both checking and unchecking, so only the newly checked button
        ' does any work.
        If rdoSpecific.Checked Then
            Me.ResetTimeChoicesDependentControls()
            Me.pnlEnterTime.Visible = True
            ' The shared time list is shown only when the matching add button is visible.
            If Me.btnTimeAdd.Visible Then
                Me.pnlEnterTimeList.Visible = True
                Me.lbxEnterTime.BringToFront()
            End If
        End If
    End Sub

    Private Sub rdoRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoRange.CheckedChanged
        If rdoRange.Checked Then
            Me.ResetTimeChoicesDependentControls()
            Me.pnlEnterTimeRange.Visible = True
            If Me.btnTimeRangeAdd.Visible Then
                Me.pnlEnterTimeList.Visible = True
                Me.lbxEnterTime.BringToFront()
            End If
        End If
    End Sub

    Private Sub rdoAllDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAllDay.CheckedChanged
        If rdoAllDay.Checked Then
            Me.ResetTimeChoicesDependentControls()
            ' All-day fills the range fields with the whole day, but adds nothing to the time
            ' list.
            txtTimeStart.Text = "12:00 AM"
            txtTimeEnd.Text = "11:59 PM"
        End If
    End Sub

    Private Sub rdoDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDate.CheckedChanged
        If rdoDate.Checked Then
            ' Switching between date and day modes clears the dependent controls and the
            ' entered-date list, so entries from one mode never remain under the other.
            Me.ResetDateChoicesDependentControls()
            Me.ResetEnterDateList()
            Me.pnlEnterMonthDate.Visible = True
            pnlEnterDateList.Visible = True
            lbxEnterDate.BringToFront()
        End If
    End Sub

    Private Sub rdoDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDay.CheckedChanged
        If rdoDay.Checked Then
            Me.ResetDateChoicesDependentControls()
            Me.ResetEnterDateList()
            ' Day mode shows only the ordinal and day-of-week panel; no date list is shown, since
            ' btnSchedDone checks the two combos instead.
            Me.pnlEnterMonthDay.Visible = True

        End If
    End Sub

    Private Sub btnWeekDayAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWeekDayAdd.Click
        ' Row 0 is the placeholder day, so choosing it is treated as no selection.
        If cbxWeekDayOfWeek.SelectedRow = 0 Then
            MsgBox("Please select a day of the week.", , "Missing Informtion")
        Else
            ' The value stored for a weekday comes from column 1 of its row, whereas the other
            ' detail lists store text typed by the user.
            Dim sDayOfWeek As String = cbxWeekDayOfWeek.List(cbxWeekDayOfWeek.SelectedRow)(1)
            If Me.ItemExistsInSelectList(Me.lbxEnterDate.List, sDayOfWeek, 0, "Day") Then
                Me.AddNewItemToGenericScheduleDetailList(lbxEnterDate, sDayOfWeek)
                Me.cbxWeekDayOfWeek.SelectedRow = 0
                If Me.chkPRNTrigger.Checked Then
                    Me.btnWeekDayAdd.Enabled = False
                End If
            End If
        End If
    End Sub

#End Region '###########################################################################################

#End Region '###########################################################################################

#Region "<Protocol Selection Pane>"

    Private Sub rdoProtocol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoProtocol.Click
        Me.ShowProtocolPane()
    End Sub

    Private Sub rdoMonitoring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoMonitoring.Click
        Me.ShowMonitoringPane()
    End Sub

    Private Sub txtProtDesc_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProtDesc.GotFocus
        ' The protocol description and text boxes follow the placeholder pattern: the default is
        ' cleared on entry and put back on exit if the box is left empty after the page has
        ' loaded.
        If txtProtDesc.Text = sProtDescFieldDefaultText Then txtProtDesc.Text = ""
    End Sub

    Private Sub txtProtDesc_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProtDesc.LostFocus
        If bPageLoaded And txtProtDesc.Text = "" Then txtProtDesc.Text = sProtDescFieldDefaultText
    End Sub

    Private Sub txtProtDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProtDesc.TextChanged
        If txtProtDesc.Text <> "" Then lbxProtSelect.DisplayHelperText(sSearchInstrBasic)
    End Sub

    Private Sub txtProtText_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProtText.GotFocus
        If txtProtText.Text = sProtTextFieldDefaultText Then txtProtText.Text = ""
    End Sub

    Private Sub txtProtText_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProtText.LostFocus
        If bPageLoaded And txtProtText.Text = "" Then txtProtText.Text = sProtTextFieldDefaultText
    End Sub

    Private Sub txtProtText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProtText.TextChanged
        If txtProtText.Text <> "" Then lbxProtSelect.DisplayHelperText(sSearchInstrBasic)
    End Sub

    Private Sub cbxProtMonType_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxProtMonType.ItemActivated
        ' Row 0 restores the prompt text, and any change of type shows the search instructions
        ' again in the protocol list.
        If cbxProtMonType.SelectedRow = 0 Then cbxProtMonType.Text = sProtMonTypeFieldDefaultText
        lbxProtSelect.DisplayHelperText(sSearchInstrBasic)
    End Sub

    Private Sub btnProtSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProtSearch.Click
        Me.NewProtocolListQuery()
    End Sub

    Private Sub btnProtClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProtClear.Click
        ' Puts every protocol search criterion back to its default and replaces the result list
        ' with the instructions.
        Me.txtProtDesc.Text = sProtDescFieldDefaultText
        Me.txtProtText.Text = sProtTextFieldDefaultText
        Me.cbxProtMonType.SelectedRow = 0
        Me.cbxProtMonType.Text = sProtMonTypeFieldDefaultText
        Me.lbxProtSelect.DisplayHelperText(sSearchInstrBasic)
    End Sub

#Region "<Protocol and Monitoring Selection Click Events>"

    Private Sub lbxProtSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxProtSelect.SelectedIndexChanged
        Dim selRow As Classes.Table.Row = lbxProtSelect.List(lbxProtSelect.SelectedRow)
        ' In a protocol row, column 2 holds the protocol text and column 4 holds the packed
        ' monitoring items.
        Me.txtProtocol.Text = selRow(2)
        Me.lbxProtSelect.UnselectAll()

        ' The monitor list gets its default helper text rather than being emptied, and each
        ' monitoring item of the protocol is then added to it.
        Me.lbxMonSelect.DisplayHelperText(sMonSelectListDefaultText)      'This way not to clear the monitor selection list

        'Now select all monitoring items

        Dim sData As String = selRow(4)
        ' Each monitor item is split on commas and read as value, monitor id, method id, text.
        ' "5,12,3,Check BP" gives 5, 12, 3 and "Check BP". An item with fewer than four fields
        ' throws IndexOutOfRangeException, and any commas after the third stay in the text.
        Dim aMonitorItems As String() = Me.GetMonitorItemsFromList(sData)
        For i As Integer = 0 To aMonitorItems.Length - 1
            Dim currItem As String = aMonitorItems(i)
            ' The split limit of 4 keeps any further commas inside the text field.
            Dim aItemInfo As String() = currItem.Split(",".ToCharArray, 4)
            Dim strValue As String = aItemInfo(0)
            Dim strMonId As String = aItemInfo(1)
            Dim strMethodId As String = aItemInfo(2)
            Dim strText As String = RENBEBEX.Classes.Helper.ConvString(aItemInfo(3), "")
            ' Monitors added from a protocol pass an item value and a method id, while btnMonAdd
            ' passes an empty value and the type and method text.
            Me.AddNewMonitorToList(strValue, strMonId, strMethodId, strText, True)
        Next
    End Sub

#Region "<Monitoring List Processing>"

    Private Sub cbxMonType_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxMonType.ItemActivated

        ' The selected row index is used directly as an index into MonitorTypes, so that
        ' collection must line up row for row with the combo, including the placeholder at 0.
        Dim iSelectedTypeIndex As Integer = cbxMonType.SelectedRow

        ' The placeholder row disables Add and falls back to the text box.
        If iSelectedTypeIndex = 0 Then
            'Show Monitor Text Box
            ShowMonitorMethodField(False)
            Me.btnMonAdd.Enabled = False
            Return
        End If

        Me.btnMonAdd.Enabled = True

        Dim aMethods As String() = MonitorTypes(iSelectedTypeIndex).aMethods
        If Not aMethods Is Nothing Then

            ' The method list starts with a blank row and then has one row per method; for
            ' example, methods "A" and "B" give the rows "", "A" and "B".
            Dim slMethodList As New Classes.Table.List(0)
            Dim rowDefault As New Classes.Table.Row(0)
            rowDefault.Add("")
            slMethodList.Add(rowDefault)

            For i As Integer = 0 To aMethods.Length - 1
                Dim rowMethod As New Classes.Table.Row(0)
                rowMethod.Add(aMethods(i))
                slMethodList.Add(rowMethod)
            Next

            Me.cbxMonMethod.List = slMethodList

            'Show Monitor Dropdown
            ShowMonitorMethodField(True)
            Return
        Else
            'Show Monitor Text Box
            ShowMonitorMethodField(False)
        End If
    End Sub

    Private Sub btnMonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonAdd.Click
        ' Column 0 of the monitor type row is its id and column 1 is its type text; the method is
        ' the first column of the selected method row, or "" when no method list exists.
        Dim strMonId As String = cbxMonType.List(cbxMonType.SelectedRow)(0)
        Dim strType As String = cbxMonType.List(cbxMonType.SelectedRow)(1)
        Dim strMethod As String = ""
        If cbxMonMethod.List IsNot Nothing Then strMethod = cbxMonMethod.List(cbxMonMethod.SelectedRow)(0)

        'Make sure info is not already in selected list
        Dim selectedListTable As Classes.Table.List = Me.lbxMonSelect.List
        If Not selectedListTable Is Nothing Then
            For i As Integer = 0 To selectedListTable.Count - 1
                'ID,Type,Method
                If strType = selectedListTable(i)(2) And strMethod = selectedListTable(i)(3) Then
                    MsgBox("This combination of Monitor information has already been selected.", MsgBoxStyle.Exclamation, "Validation Error")
                    Exit Sub
                End If
            Next
        End If

        AddNewMonitorToList("", strMonId, strType, strMethod, True)
        ' After adding, the type combo returns to its placeholder, Add is disabled and the method
        ' dropdown is hidden, ready for the next entry.
        Me.cbxMonType.SelectedRow = 0

        'Reset
        Me.btnMonAdd.Enabled = False
        Me.ShowMonitorMethodField(False)


    End Sub

    Private Sub lbxMonSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxMonSelect.SelectedIndexChanged
        ' The selected monitor list is display-only, and any selection is cleared at once.
        Me.lbxMonSelect.UnselectAll()
    End Sub

#End Region '########################################################################################################

#End Region '########################################################################################################

#End Region '###########################################################################################

#Region "<Dx/Findings Selection Pane>"

    Private Sub rdoDx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDx.Click
        Me.ShowDxPane()
    End Sub

    Private Sub rdoFindings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFindings.Click
        Me.ShowFindingsPane()
    End Sub

    Private Sub rdoDxHx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDxHx.Click
        Me.ShowDxHxPane()
    End Sub

    Private Sub rdoDxLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDxLibrary.Click
        Me.ShowDxLibraryPane()
    End Sub

    Private Sub rdoDxSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDxSearch.Click
        Me.ShowDxSearchPane()
    End Sub

    Private Sub lbxDxSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxDxSelect.SelectedIndexChanged
        ' Picks in the selected diagnosis list are ignored.
        Return
    End Sub

    Private Sub lbxDxHx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxDxHx.SelectedIndexChanged

        ' In a history row, column 0 is the diagnosis code and column 1 is its description.
        Dim selRow As Classes.Table.Row = lbxDxHx.List(lbxDxHx.SelectedRow)
        Dim sCode As String = selRow(0)
        Dim sDesc As String = selRow(1)

        ' The code is trimmed before the check, so padded codes compare against column 0 of the
        ' selection list without their spaces.
        sCode = sCode.Trim
        'Add to List
        If Me.ItemExistsInSelectList(Me.lbxDxSelect.List, sCode, 0, "diagnosis") Then
            Me.AddNewDxToList(sCode, sDesc, True)
        End If
        lbxDxHx.UnselectAll()

    End Sub


#End Region '###########################################################################################

#End Region

End Class
