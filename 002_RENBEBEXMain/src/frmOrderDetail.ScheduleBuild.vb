Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes

Partial Public Class frmOrderDetail
    Inherits FormExt

#Region " Methods "

    Private Sub UpdateScheduleListResponse(ByVal trans As Classes.Comm.Transaction)

        ' The error code is tested first, so a server error is reported even when the session flag
        ' is also "3". FinishedTrans runs before either message. Nothing below is parsed on a
        ' failed reply.
        If trans.getErrorCode <> "0" Or trans.getSessionInvalid = "3" Then
            FinishedTrans()
            If trans.getErrorCode <> "0" Then
                DisplayCustomErrorMsgBox("Schedule could not be removed", trans, "Error")
            Else
                PermissionDenied(trans.getErrorText)
            End If
            Exit Sub
        End If


        'parse the return trans
        Dim tblAddedSchedule As Classes.Table.List = trans.getParameter(3)
        ' Row 0 of this table is read directly: column 0 is the schedule description and column 1
        ' is the auto-DC flag.
        Dim tblOrderDetails As Classes.Table.List = trans.getParameter(4)

        lbxSchedSelect.DisplayHelperText(sSchedSelectListDefaultText)

        'build the Schedule Select listbox 
        If tblAddedSchedule IsNot Nothing Then
            For add As Integer = 0 To tblAddedSchedule.Count - 1
                ' Columns 0 to 6 map to the parameters in order. Each append clears the selected
                ' flag of the previous last row, so only the final row ends up selected.
                AddNewScheduleToList(tblAddedSchedule(add)(0), _
                        tblAddedSchedule(add)(1), _
                        tblAddedSchedule(add)(2), _
                        tblAddedSchedule(add)(3), _
                        tblAddedSchedule(add)(4), _
                        tblAddedSchedule(add)(5), _
                        tblAddedSchedule(add)(6), True)
            Next
        End If

        'update the Order level attributes
        myOrder.AutoDCEnabled = ConvBool(tblOrderDetails(0)(1), False)
        myOrder.Sched_Desc = ConvString(tblOrderDetails(0)(0), "")

        'update myOrder.AddPrompt based on the number of Schedules returned
        Dim iAddPrompt As Integer = 0
        ' With no schedules returned, AddPrompt stays 0, which hides the Add dropdown.
        If tblAddedSchedule IsNot Nothing AndAlso tblAddedSchedule.Count > 0 Then
            iAddPrompt = ConvInt(tblAddedSchedule(0)(6), 0)
        End If
        myOrder.AddPrompt = iAddPrompt

        'configure the Schedule Add dropdown based on the AddPrompt level
        LoadSchedAddDropdown(myOrder.AddPrompt)

        FinishedTrans()
    End Sub
    ''' <summary>
    ''' Each row has 8 columns. Column 6 is the AddPrompt and column 7 is the selected flag ("1" or
    ''' "0").
    ''' </summary>
    Private Sub AddNewScheduleToList(ByVal sClinicalOrderScheduleGroup_ID As String, _
                                    ByVal sAddType As String, _
                                    ByVal sRotation As String, _
                                    ByVal sDetailDay As String, _
                                    ByVal sDetailTime As String, _
                                    ByVal sDuration As String, _
                                    ByVal sAddPrompt As String, _
                                    Optional ByVal bAppendToList As Boolean = True)

        'build a list with a single row for input to the lbxSchedSelect control
        Dim tblAddedSchedule As Classes.Table.List = New Classes.Table.List(8)

        Dim tblRow As Classes.Table.Row = New Classes.Table.Row(8)
        tblRow.Add(sClinicalOrderScheduleGroup_ID)
        tblRow.Add(sAddType)
        tblRow.Add(sRotation)
        tblRow.Add(sDetailDay)
        tblRow.Add(sDetailTime)
        tblRow.Add(sDuration)
        tblRow.Add(sAddPrompt)
        tblRow.Add("1")       'selected flag
        tblAddedSchedule.Add(tblRow)

        If bAppendToList Then
            'find the previously added top level schedule and unselect it
            If lbxSchedSelect.List IsNot Nothing Then
                ' Only the last row is cleared, since every earlier append already cleared the
                ' rows before it. This keeps the new row the only selected one.
                lbxSchedSelect.List(lbxSchedSelect.List.Count - 1)(7) = "0"
            End If

            'append the newly added schedule to the top of the list
            lbxSchedSelect.AddList(tblAddedSchedule)
            ' The new row is added after the existing rows, and the view scrolls to it.
            lbxSchedSelect.ScrollTo(lbxSchedSelect.List.Count - 1)
        Else
            ' This replaces the whole list, so only the new row remains.
            lbxSchedSelect.List = tblAddedSchedule
            lbxSchedSelect.ScrollTo(0)
        End If

        'unselect any previously selected items in the lbxSchedLibrary
        lbxSchedLibrary.UnselectAll()

    End Sub
    Private Sub LoadSchedAddList(ByVal iAddPrompt As Integer)

        ' Valid values are 1 to 3. Anything else shows the message and leaves cbxSchedAdd.List as
        ' it was.
        If iAddPrompt < 1 Or iAddPrompt > 3 Then
            MsgBox("Invalid AddPrompt member, cannot load Schedule Add list.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        cbxSchedAdd.List = New Classes.Table.List(2)

        Dim alstAddOptions As ArrayList = New ArrayList
        ' The options build up by level. For example, 2 gives a blank row, "1" And and "2" Then.
        ' The blank row 0 is what validation treats as no choice.
        If iAddPrompt >= 1 Then
            alstAddOptions.Add(New GenericCBXItem("", ""))
            alstAddOptions.Add(New GenericCBXItem("1", "And"))
        End If
        If iAddPrompt >= 2 Then
            alstAddOptions.Add(New GenericCBXItem("2", "Then"))
        End If
        If iAddPrompt = 3 Then
            alstAddOptions.Add(New GenericCBXItem("3", "And (Group with Then)"))
        End If

        For add As Integer = 0 To alstAddOptions.Count - 1
            Dim addRow As Classes.Table.Row = New Classes.Table.Row(2)
            addRow.Add(CType(alstAddOptions(add), GenericCBXItem).sCode)
            addRow.Add(CType(alstAddOptions(add), GenericCBXItem).sDesc)
            cbxSchedAdd.List.Add(addRow)
        Next

        cbxSchedAdd.Update()

    End Sub
    Private Sub LoadSchedTypeList()

        cbxSchedType.List = New Classes.Table.List(2)

        Dim alstSchedType As ArrayList = New ArrayList
        alstSchedType.Add(New GenericCBXItem("", ""))
        ' Codes are not in row order; rows are alphabetical. Routine is code "0" at row 4, so
        ' callers must read column 0 for the code, not the row index.
        alstSchedType.Add(New GenericCBXItem("3", "Now"))
        alstSchedType.Add(New GenericCBXItem("2", "One-Time"))
        alstSchedType.Add(New GenericCBXItem("1", "PRN"))
        alstSchedType.Add(New GenericCBXItem("0", "Routine"))
        alstSchedType.Add(New GenericCBXItem("4", "STAT"))

        For sched As Integer = 0 To alstSchedType.Count - 1
            Dim schedRow As Classes.Table.Row = New Classes.Table.Row(2)
            schedRow.Add(CType(alstSchedType(sched), GenericCBXItem).sCode)
            schedRow.Add(CType(alstSchedType(sched), GenericCBXItem).sDesc)
            cbxSchedType.List.Add(schedRow)
        Next

    End Sub
    Private Sub LoadRotationList()

        cbxRotation.List = New Classes.Table.List(2)

        Dim lstRotationPeriod As ArrayList = New ArrayList
        lstRotationPeriod.Add(New GenericCBXItem("", ""))
        ' ResetEnterDateList and RotationComboboxSelected test these codes, with 4 for Week.
        lstRotationPeriod.Add(New GenericCBXItem("3", "Day"))
        lstRotationPeriod.Add(New GenericCBXItem("2", "Hour"))
        lstRotationPeriod.Add(New GenericCBXItem("1", "Minute"))
        lstRotationPeriod.Add(New GenericCBXItem("5", "Month"))
        lstRotationPeriod.Add(New GenericCBXItem("4", "Week"))

        For sched As Integer = 0 To lstRotationPeriod.Count - 1
            Dim schedRow As Classes.Table.Row = New Classes.Table.Row(2)
            schedRow.Add(CType(lstRotationPeriod(sched), GenericCBXItem).sCode)
            schedRow.Add(CType(lstRotationPeriod(sched), GenericCBXItem).sDesc)
            cbxRotation.List.Add(schedRow)
        Next

    End Sub
    ''' <summary>
    ''' With Nothing, all six durations are listed. Otherwise only those contained in the list are
    ''' shown. The display order is always the fixed order below, whatever the order of
    ''' alstCustomValues. The blank row is always row 0.
    ''' </summary>
    Private Sub LoadDurationList(Optional ByVal alstCustomValues As ArrayList = Nothing)

        cbxDuration.List = New Classes.Table.List(2)

        Dim lstDurationTypes As ArrayList = New ArrayList
        lstDurationTypes.Add(New GenericCBXItem("", ""))
        If alstCustomValues Is Nothing Then
            lstDurationTypes.Add(New GenericCBXItem("3", "Day"))
            lstDurationTypes.Add(New GenericCBXItem("2", "Hour"))
            lstDurationTypes.Add(New GenericCBXItem("1", "Minute"))
            lstDurationTypes.Add(New GenericCBXItem("5", "Month"))
            lstDurationTypes.Add(New GenericCBXItem("0", "Occurrence"))
            lstDurationTypes.Add(New GenericCBXItem("4", "Week"))
        Else
            If alstCustomValues.Contains(BuildSchedDurationValues.Day) Then
                lstDurationTypes.Add(New GenericCBXItem("3", "Day"))
            End If
            If alstCustomValues.Contains(BuildSchedDurationValues.Hour) Then
                lstDurationTypes.Add(New GenericCBXItem("2", "Hour"))
            End If
            If alstCustomValues.Contains(BuildSchedDurationValues.Minute) Then
                lstDurationTypes.Add(New GenericCBXItem("1", "Minute"))
            End If
            If alstCustomValues.Contains(BuildSchedDurationValues.Month) Then
                lstDurationTypes.Add(New GenericCBXItem("5", "Month"))
            End If
            If alstCustomValues.Contains(BuildSchedDurationValues.Occurrence) Then
                lstDurationTypes.Add(New GenericCBXItem("0", "Occurrence"))
            End If
            If alstCustomValues.Contains(BuildSchedDurationValues.Week) Then
                lstDurationTypes.Add(New GenericCBXItem("4", "Week"))
            End If
        End If

        For iCntr As Integer = 0 To lstDurationTypes.Count - 1
            Dim tblRow As Classes.Table.Row = New Classes.Table.Row(2)
            tblRow.Add(CType(lstDurationTypes(iCntr), GenericCBXItem).sCode)
            tblRow.Add(CType(lstDurationTypes(iCntr), GenericCBXItem).sDesc)
            cbxDuration.List.Add(tblRow)
        Next

    End Sub
    ''' <summary>
    ''' 0 means no schedules yet, so the Add dropdown is hidden. Any other value must be 1 to 3.
    ''' </summary>
    Private Sub LoadSchedAddDropdown(ByVal iAddPrompt As Integer)

        'populate the list
        If iAddPrompt <> 0 Then 'AddPrompt = 0 means there are no current Schedules
            LoadSchedAddList(iAddPrompt)

            cbxSchedAdd.Visible = True
            ' Row 0 is the blank option, which validation reports as missing.
            cbxSchedAdd.SelectedRow = 0
            cbxSchedAdd.Text = sSchedAddFieldDefaultText

            ' With the Add dropdown visible, the type combo moves right to x 100 and widens to
            ' 132. When hidden it returns to x 0 at width 96. The drop-down list width is 132 in
            ' both cases.
            cbxSchedType.Location = New Point(100, cbxSchedType.Location.Y)
            cbxSchedType.Width = 132
            cbxSchedType.ListBoxWidth = 132
        Else
            cbxSchedAdd.List = Nothing
            cbxSchedAdd.Visible = False

            cbxSchedType.Location = New Point(0, cbxSchedType.Location.Y)
            cbxSchedType.Width = 96
            cbxSchedType.ListBoxWidth = 132
        End If

    End Sub
    Private Sub LoadDayOrdinalList()

        cbxDayOrdinal.List = New Classes.Table.List(2)

        Dim lstDayOrdinals As ArrayList = New ArrayList
        lstDayOrdinals.Add(New GenericCBXItem("", ""))
        lstDayOrdinals.Add(New GenericCBXItem("1", "1st"))
        lstDayOrdinals.Add(New GenericCBXItem("2", "2nd"))
        lstDayOrdinals.Add(New GenericCBXItem("3", "3rd"))
        lstDayOrdinals.Add(New GenericCBXItem("4", "4th"))

        For iMonth As Integer = 0 To lstDayOrdinals.Count - 1
            Dim tblRow As Classes.Table.Row = New Classes.Table.Row(2)
            tblRow.Add(CType(lstDayOrdinals(iMonth), GenericCBXItem).sCode)
            tblRow.Add(CType(lstDayOrdinals(iMonth), GenericCBXItem).sDesc)
            cbxDayOrdinal.List.Add(tblRow)
        Next

    End Sub
    Private Sub LoadDayOfWeekList(ByRef cbx As ComboBoxExt)

        cbx.List = New Classes.Table.List(2)

        Dim lstDayOfWeek As ArrayList = New ArrayList
        lstDayOfWeek.Add(New GenericCBXItem("", ""))
        lstDayOfWeek.Add(New GenericCBXItem("1", "Sunday"))
        lstDayOfWeek.Add(New GenericCBXItem("2", "Monday"))
        lstDayOfWeek.Add(New GenericCBXItem("3", "Tuesday"))
        lstDayOfWeek.Add(New GenericCBXItem("4", "Wednesday"))
        lstDayOfWeek.Add(New GenericCBXItem("5", "Thursday"))
        lstDayOfWeek.Add(New GenericCBXItem("6", "Friday"))
        lstDayOfWeek.Add(New GenericCBXItem("7", "Saturday"))

        For iWeek As Integer = 0 To lstDayOfWeek.Count - 1
            Dim tblRow As Classes.Table.Row = New Classes.Table.Row(2)
            tblRow.Add(CType(lstDayOfWeek(iWeek), GenericCBXItem).sCode)
            tblRow.Add(CType(lstDayOfWeek(iWeek), GenericCBXItem).sDesc)
            cbx.List.Add(tblRow)
        Next

    End Sub
    ''' <summary>
    ''' Each list is loaded only the first time, while it is Nothing. Later calls only reset
    ''' selections.
    ''' </summary>
    Private Sub ResetSchedBuildPanel()

        'reset the Schedule Add dropdown
        If cbxSchedAdd.Visible Then
            cbxSchedAdd.SelectedRow = 0
            cbxSchedAdd.Text = sSchedAddFieldDefaultText
        End If

        'populate choices for the Schedule Attributes member combos
        If cbxSchedType.List Is Nothing Then
            LoadSchedTypeList()
        End If
        If cbxRotation.List Is Nothing Then
            LoadRotationList()
        End If
        If cbxDuration.List Is Nothing Then
            LoadDurationList()
        End If

        'reset value of the Schedule Type dropdown to Routine.  Since the value of the
        'Routine option in the dropdown is "0", the SelectedRow property will be zero-based.
        Me.SetDropdownViaStringValue(Me.cbxSchedType, 0, BuildSchedTypeValues.Routine.ToString)

        'enable all the Schedule Type dependent controls so that they are ready for 
        'screen resolution and validation.  Also reset the values of these controls.
        EnableSchedTypeDependentControls()
        ' EnableSchedTypeDependentControls also enables btnSchedDetail. It is disabled again below
        ' until a Day, Month or Week rotation is picked.
        ResetSchedTypeDependentControlValues()
        ' This must stay after ResetSchedTypeDependentControlValues, which sets the label gray.
        ' Red marks Rotation as required for the Routine type chosen above.
        lblRotation.ForeColor = Color.Red

        'disable and hide the Schedule Detail building controls
        btnSchedDetail.Enabled = False
        pnlSchedDetail.Visible = False
        ' ResetEnterDateList, called inside this, reads cbxRotation.List at SelectedRow, so the
        ' rotation list must already be loaded above. SelectedRow was just set to 0, so the blank
        ' code gives 0 and the month helper text is shown.
        ResetSchedDetailPanelControls()

        'populate choice for day ordinals used in selecting monthly dates
        If cbxDayOrdinal.List Is Nothing Then
            LoadDayOrdinalList()
        End If

        'populate choices for days of the week and hide day of the week date selection panel
        If cbxMonthDayOfWeek.List Is Nothing Then
            LoadDayOfWeekList(Me.cbxMonthDayOfWeek)
        End If
        If cbxWeekDayOfWeek.List Is Nothing Then
            LoadDayOfWeekList(Me.cbxWeekDayOfWeek)
        End If
    End Sub
    Private Sub ResetSchedTypeDependentControlValues()
        txtRotation.Text = ""
        cbxRotation.SelectedRow = 0
        cbxRotation.Text = sSchedRotationFieldDefaultText
        txtDuration.Text = ""
        cbxDuration.SelectedRow = 0
        chkPRNTrigger.Checked = False
        ' Black means no detail entries are pending. Red on an enabled button is what validation
        ' reports as missing detail.
        btnSchedDetail.ForeColor = Color.Black
        lblRotation.ForeColor = Color.Gray
    End Sub
    Private Sub EnableSchedTypeDependentControls(Optional ByVal bEnable As Boolean = True)
        txtRotation.Enabled = bEnable
        cbxRotation.Enabled = bEnable
        txtDuration.Enabled = bEnable
        cbxDuration.Enabled = bEnable
        chkPRNTrigger.Enabled = bEnable
        btnSchedDetail.Enabled = bEnable
    End Sub
    ''' <summary>
    ''' Every detail panel is hidden here. RotationComboboxSelected shows and places the ones the
    ''' rotation needs.
    ''' </summary>
    Private Sub ResetSchedDetailPanelControls()

        'reset the Enter and Date choice controls
        pnlEnterDate.Visible = False
        txtDate.Text = ""
        pnlTimeChoices.Visible = False
        rdoSpecific.Checked = True
        rdoRange.Checked = False
        rdoAllDay.Checked = False
        ResetTimeChoicesDependentControls()
        btnTimeAdd.Visible = False
        btnTimeRangeAdd.Visible = False

        'reset the Enter Date control and its list
        pnlEnterDateList.Visible = False
        ResetEnterDateList()

        'reset the Date Choices control and return to the Specific Time choice
        pnlDateChoices.Visible = False
        rdoDate.Checked = True
        rdoDay.Checked = False
        ResetDateChoicesDependentControls()

        'reset the Enter Week Date dropdown
        pnlEnterWeekDate.Visible = False
        cbxWeekDayOfWeek.SelectedRow = 0
        btnWeekDayAdd.Enabled = True

    End Sub
    Private Sub ResetTimeChoicesDependentControls()
        txtDate.Text = ""
        txtTime.Text = ""
        txtTimeStart.Text = ""
        txtTimeEnd.Text = ""
        btnTimeAdd.Enabled = True
        btnTimeRangeAdd.Enabled = True
        lbxEnterTime.DisplayHelperText(sSchedEnterTimeListDefaultText)
        pnlEnterTime.Visible = False
        pnlEnterTimeRange.Visible = False
        pnlEnterTimeList.Visible = False
    End Sub
    Private Sub ResetDateChoicesDependentControls()
        txtMonthDay.Text = ""
        cbxDayOrdinal.SelectedRow = 0
        cbxMonthDayOfWeek.SelectedRow = 0
        btnMonthDayAdd.Enabled = True
        pnlEnterMonthDate.Visible = False
        pnlEnterMonthDay.Visible = False
    End Sub
    Private Sub ResetEnterDateList()
        Dim iRotation As Integer = ConvInt(cbxRotation.List(cbxRotation.SelectedRow)(0), 0)
        ' Only Week (code 4) gets the week helper text. Every other value, including the blank
        ' row, gets the month text.
        Dim sEnterListHelperText As String = IIf(iRotation = 4, sSchedEnterWeekDateListDefaultText, sSchedEnterMonthDateListDefaultText).ToString
        lbxEnterDate.DisplayHelperText(sEnterListHelperText)
    End Sub
    Private Sub RotationComboboxSelected()
        ' This hides every detail panel first, so panels from the previous rotation never stay
        ' visible under the new layout.
        ResetSchedDetailPanelControls()
        ' Only Day, Month and Week enable this again, in red. Hour and Minute leave it disabled,
        ' so validation never asks them for detail entries.
        btnSchedDetail.Enabled = False

        'reset the dependent controls based on the current value of cbxSchedType
        If cbxRotation.SelectedRow = 0 Then
            'reset values of all the dependent controls
            cbxRotation.Text = sSchedRotationFieldDefaultText
        Else
            'reset all the controls dependent on the new value of cbxSchedType
            Dim iRotation As Integer = CInt(cbxRotation.List(cbxRotation.SelectedRow)(0))
            ' Panels are stacked from this Y. Each shown panel is placed at the running value,
            ' which then grows by that panel's height. For Week: the Enter Date List sits at the
            ' start, Enter Week Date sits at start + list height, and Time Choices comes after
            ' both.
            Dim iControlTopPosition As Integer = iSchedDetailPanelStartYLocation
            Dim blnResetDone As Boolean = True
            ' These cases use the codes from LoadRotationList (1 Minute, 2 Hour, 3 Day, 4 Week, 5
            ' Month). Both lists must change together.
            Select Case iRotation
                ' Day shows no date panels, so Time Choices starts at the panel start Y.
                Case 3      'Day
                    'enable the Schedule Detail button
                    btnSchedDetail.Enabled = True
                    btnSchedDetail.ForeColor = Color.Red

                    'build an arraylist of the new Schedule Duration values to allow
                    Dim lstDurationLimitedTo As ArrayList = New ArrayList
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Day)
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Month)
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Occurrence)
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Week)

                    'call the LoadDurationList and pass the arraylist 
                    LoadDurationList(lstDurationLimitedTo)

                Case 5      'ROTATION ="Month"
                    '---------------------------------------------------
                    'reset all the Rotation dependent date and time building controls
                    '---------------------------------------------------

                    'Reload the Schedule Duration limited to "Month only"
                    'build an arraylist of the new Schedule Duration values to allow
                    Dim lstDurationLimitedTo As ArrayList = New ArrayList
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Month)

                    'call the LoadDurationList and pass the arraylist 
                    LoadDurationList(lstDurationLimitedTo)

                    'enable the Schedule Detail button
                    btnSchedDetail.Enabled = True
                    btnSchedDetail.ForeColor = Color.Red

                    'begin adjusting the Schedule Detail panel controls for ROTATION ="Month"
                    '*** SHOW ***
                    'show the Date Choices and move it to the top of the Schedule Detail panel
                    pnlDateChoices.Visible = True
                    pnlDateChoices.Location = New Point(pnlDateChoices.Location.X, iControlTopPosition)

                    'show the Enter Date List panel and adjust its start position by the Date Choices height
                    pnlEnterDateList.Visible = True
                    iControlTopPosition += pnlDateChoices.Height
                    pnlEnterDateList.Location = New Point(pnlEnterDateList.Location.X, iControlTopPosition)

                    'move the Enter Month Date panel to the start of Enter Date List
                    pnlEnterMonthDay.Location = New Point(pnlEnterMonthDay.Location.X, iControlTopPosition)

                    'show the Enter Month Date panel and adjust its start position by the Enter Date List height
                    pnlEnterMonthDate.Visible = True
                    iControlTopPosition += pnlEnterDateList.Height
                    pnlEnterMonthDate.Location = New Point(pnlEnterMonthDate.Location.X, iControlTopPosition)

                    'adjust the start position of Time Choices by the Enter Month Date height
                    iControlTopPosition += pnlEnterMonthDate.Height
                Case 4       'ROTATION = "Week"
                    '---------------------------------------------------
                    'reset the Rotation dependent date and time building controls
                    '---------------------------------------------------

                    'Reload the Schedule Duration limited to "Month" and "Week"
                    'build an arraylist of the new Schedule Duration values to allow
                    Dim lstDurationLimitedTo As ArrayList = New ArrayList
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Month)
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Week)

                    'call the LoadDurationList and pass the arraylist 
                    LoadDurationList(lstDurationLimitedTo)

                    'enable the Schedule Detail button
                    btnSchedDetail.Enabled = True
                    btnSchedDetail.ForeColor = Color.Red

                    'begin adjusting the Schedule Detail panel controls for ROTATION ="Week"
                    pnlEnterDateList.Visible = True
                    pnlEnterDateList.Location = New Point(pnlEnterDateList.Location.X, iControlTopPosition)

                    'show the Enter Week Date panel and adjust its start position by the Enter Date List height
                    pnlEnterWeekDate.Visible = True
                    iControlTopPosition += pnlEnterDateList.Height
                    pnlEnterWeekDate.Location = New Point(pnlEnterWeekDate.Location.X, iControlTopPosition)

                    'adjust the start position of Time Choices by the Enter Week Date height
                    iControlTopPosition += pnlEnterWeekDate.Height
                Case 2      'ROTATION = "Hour"
                    'build an arraylist of the new Schedule Duration values to allow
                    Dim lstDurationLimitedTo As ArrayList = New ArrayList
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Day)
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Hour)
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Month)
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Occurrence)
                    lstDurationLimitedTo.Add(BuildSchedDurationValues.Week)

                    'call the LoadDurationList and pass the arraylist 
                    LoadDurationList(lstDurationLimitedTo)

                Case 1      'ROTATION = "Minute"
                    'Reload the list of all Schedule Durations
                    LoadDurationList()

                Case Else
                    ' An unknown code leaves the duration list unchanged and shows no time panels.
                    blnResetDone = False
            End Select


            ' Time panels are shown for all five known rotations. For Hour and Minute they start
            ' at the panel start Y.
            If blnResetDone Then
                '---------------------------------------------------
                'Time choices controls and Time Choice dependent 
                'Enter Time controls are the same for
                'every Rotation
                '---------------------------------------------------

                'show the Time Choices control and move to its current start position
                pnlTimeChoices.Visible = True
                pnlTimeChoices.Location = New Point(pnlTimeChoices.Location.X, iControlTopPosition)

                'show the Enter Time List control and adjust its start position by the Time Choices height
                pnlEnterTimeList.Visible = True
                iControlTopPosition += pnlTimeChoices.Height
                pnlEnterTimeList.Location = New Point(pnlEnterTimeList.Location.X, iControlTopPosition)

                'show the Enter Time control and adjust its start position by the Enter Time List height
                pnlEnterTime.Visible = True
                iControlTopPosition += pnlEnterTimeList.Height
                pnlEnterTime.Location = New Point(pnlEnterTime.Location.X, iControlTopPosition)

                'set the Enter Time Range start position and don't show it until the user chooses a Time Range
                pnlEnterTimeRange.Location = New Point(pnlEnterTimeRange.Location.X, iControlTopPosition)

                'show the add time list buttons
                btnTimeAdd.Visible = True
                btnTimeRangeAdd.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks that the required Schedule fields have been selected/entered and 
    ''' returns a List of required fields that need entries
    ''' </summary>
    ''' <returns>
    ''' Return an ArrayList containing the names of the required Schedule fields that need entries
    ''' </returns>
    Private Function ScheduleBuildFormIsValid() As ArrayList

        'start building the missing fields list
        Dim alstMissingFields As New ArrayList

        'check cbxSchedAdd for a required selection
        If cbxSchedAdd.Visible Then
            ' The Add choice is required only while the dropdown is shown, which is when schedules
            ' already exist.
            If cbxSchedAdd.SelectedRow = 0 Then
                alstMissingFields.Add("Sched Add dropdown")
            End If
        End If

        'check cbxSchedType and cbxRotaton
        If cbxSchedType.SelectedRow > 0 Then
            ' The code comes from column 0, not the row index. Only Routine (code 0) requires a
            ' Rotation; other types pass without one.
            Dim iSchedType As Integer = CType(cbxSchedType.List(cbxSchedType.SelectedRow)(0), Integer)
            Select Case iSchedType
                Case 0      'routine
                    'routine schedule type require a Rotation specification
                    If cbxRotation.SelectedRow = 0 Then
                        alstMissingFields.Add("Rotation dropdown")
                    End If
            End Select
        Else
            ' Row 0 is the blank entry, so no type has been chosen.
            alstMissingFields.Add("Sched Type dropdown")
        End If

        'check the Schedule Detail button for appropriate date-time entries
        'if it is enabled
        If btnSchedDetail.Enabled And btnSchedDetail.ForeColor.Equals(Color.Red) Then
            ' Detail counts as missing only while the button is both enabled and still red.
            alstMissingFields.Add("All Schedule Detail fields")
        End If

        'return the missing fields
        Return alstMissingFields
    End Function
    ''' <summary>
    ''' A single-column list is created on first use. Values are appended as given, with no
    ''' duplicate check.
    ''' </summary>
    Private Sub AddNewItemToGenericScheduleDetailList(ByRef lbx As ListBoxExt, ByVal sTimeValue As String)

        'get the current list
        Dim tblList As Classes.Table.List = lbx.List
        If tblList Is Nothing Then
            tblList = New Classes.Table.List(1)
        End If

        'create the new row
        Dim tblRow As Classes.Table.Row = New Classes.Table.Row(1)
        tblRow.Add(sTimeValue)

        'add the row to the list
        tblList.Add(tblRow)

        'apply the new list and show the last item
        lbx.List = tblList
        lbx.ScrollTo(lbx.List.Count - 1)

        'unselect any previously selected item
        lbx.UnselectAll()

    End Sub
    Private Sub ShowSchedSelectPane()
        pnlSelectSched.Visible = True
        pnlBuildSched.Visible = False
        ' Both panels share the same area, so the shown one is also brought to the front.
        pnlSelectSched.BringToFront()
    End Sub
    Private Sub ShowSchedBuildPane()
        pnlSelectSched.Visible = False
        pnlBuildSched.Visible = True
        pnlBuildSched.BringToFront()
    End Sub
    Private Sub ShowProtocolPane()
        pnlProtocol.Visible = True
        pnlMonitoring.Visible = False
        pnlProtocol.BringToFront()
    End Sub
    Private Sub ShowMonitoringPane()
        pnlProtocol.Visible = False
        pnlMonitoring.Visible = True
        pnlMonitoring.BringToFront()
    End Sub
#End Region

End Class
