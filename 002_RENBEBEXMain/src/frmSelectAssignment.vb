Option Strict On
Option Explicit On

Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Session
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.FormRunner
Imports RENBEBEX.Classes.Helper
Imports RENBEBEX.Classes.FormTypes

Partial Public Class frmSelectAssignment
    Implements IFormPreDisplay, Menu.IMenuStandard

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call


        Dim UnitColumns As Columns
        Dim visible_width As Integer
        Dim scroll_width As Integer

        'Default constructor.  Set up member columns
        visible_width = cbxFacility.Width
        ' The column leaves 22 pixels of the combo width free, so the 188-pixel combo gives a
        ' 166-pixel column.
        scroll_width = visible_width - 22

        UnitColumns = New Columns
        UnitColumns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Facility", 1, scroll_width))
        cbxFacility.Columns = UnitColumns
        cbxFacility.TextColumnPointer = 1
        cbxFacility.ListBoxMinimumRowHeight = 25

        visible_width = cbxUnit.Width
        scroll_width = visible_width - 22

        UnitColumns = New Columns
        UnitColumns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Unit", 1, scroll_width))
        cbxUnit.Columns = UnitColumns
        cbxUnit.TextColumnPointer = 1
        cbxUnit.ListBoxMinimumRowHeight = 25

        visible_width = cbxShift.Width
        scroll_width = visible_width - 22

        UnitColumns = New Columns
        UnitColumns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Shift", 1, scroll_width))
        cbxShift.Columns = UnitColumns
        cbxShift.TextColumnPointer = 1
        cbxShift.ListBoxMinimumRowHeight = 25

        visible_width = cbxShift.Width
        scroll_width = visible_width - 22

        UnitColumns = New Columns
        ' Assignment rows hold one cell, the group letter, so this column and the text pointer use
        ' index 0. The other lists carry the ID in column 0 and the description in column 1.
        UnitColumns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Assign", 0, scroll_width))
        cbxAssign.Columns = UnitColumns
        cbxAssign.TextColumnPointer = 0
        cbxAssign.ListBoxMinimumRowHeight = 25


    End Sub

    ''' <summary>
    ''' Nothing assigned to a Long gives 0.
    ''' </summary>
    Private Facility_ID As Long = Nothing
    Private unitID As String = Nothing
    Private shiftID As String = Nothing
    Private assignGroup As String = Nothing
    Private NumCNAGroups As String = Nothing
    Private TransFinished As Boolean

    Private listUnit As List
    Private listUnitShift As List

    'Used to put the cbxUnit update code in a seperate thread.
    Private mUpdateCbxUnit As New System.EventHandler(AddressOf UpdateCbxUnit)


#Region " Form Control Event Handlers "

#Region " Command Buttons "

    ''' <summary>
    ''' Back leaves without writing the choices to the session.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        GotoNextForm()

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        SelectUnitAssignment()

    End Sub

#End Region

#Region " cbxFacility Events "

    Private Sub cbxFacility_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxFacility.ItemActivated

        OnFacilitySelected()

    End Sub

    Private Sub cbxFacility_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxFacility.TextChanged

    End Sub

#End Region

#Region " cbxUnit Events "

    Private Sub cbxUnit_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxUnit.ItemActivated

        OnUnitSelected(0)

    End Sub

    Private Sub cbxUnit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxUnit.TextChanged
    End Sub

#End Region

#Region " CbxShift events "

    Private Sub cbxShift_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxShift.ItemActivated
        shiftID = cbxShift.List(cbxShift.SelectedRow)(0)
        OnShiftSelected()

    End Sub

    Private Sub cbxShift_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxShift.TextChanged
    End Sub

#End Region

#Region " CbxAssign Events "

    Private Sub cbxAssign_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxAssign.ItemActivated
        assignGroup = cbxAssign.List(cbxAssign.SelectedRow)(0)

    End Sub

#End Region


#End Region

#Region " Member functions "

    Private Sub PopulateFacilityDropdowns(ByVal UnitShift As clsUnitShift)
        Dim ix As Integer

        cbxUnit.Enabled = True
        cbxShift.Enabled = True
        cbxAssign.Enabled = False

        Dim mFacilityList As List
        Dim mRow As Row

        'Copy in list from UnitShift object
        Dim mShiftList As New List(5)

        ' Every list gets a blank first row so that SelectedRow 0 means nothing chosen. The
        ' SelectedRow > 0 checks across this form depend on it.
        mRow = New Row(mShiftList.iNumColumns)

        mRow.Add("")
        mShiftList.Add(mRow)

        For ix = 0 To UnitShift.ShiftList.Count - 1
            mRow = UnitShift.ShiftList(ix)
            mShiftList.Add(mRow)
        Next

        cbxShift.List = mShiftList
        cbxShift.TextColumnPointer = 1

        mFacilityList = New List(2)

        mRow = New Row(mFacilityList.iNumColumns)

        mRow.Add("")
        mFacilityList.Add(mRow)

        For ix = 0 To UnitShift.FacilityList.Count - 1
            mRow = UnitShift.FacilityList(ix)
            mFacilityList.Add(mRow)
        Next

        cbxFacility.List = mFacilityList
        cbxFacility.TextColumnPointer = 1
        cbxFacility.Enabled = True

        'Scenarios to handle here:
        ' 1.  We have more than one facility
        ' 2.  We have exactly one facility

        If mFacilityList.Count > 1 Then

            'COMMENT: Exists() does not work here.
            'Need to find the index of the record not just that it exists.

            If IsNothing(Session.Facility_ID) = False And Session.Facility_ID <> "" Then

                ' Column 0 of the facility list holds the ID. A miss falls back to the blank row,
                ' which OnFacilitySelected treats as no facility.
                ix = clsCNAHelper.SearchList(mFacilityList, CStr(ConvString(Session.Facility_ID, "0")), 0)

                If ix < 0 Then ix = 0

                cbxFacility.SelectedRow = ix
                OnFacilitySelected()
            Else
                'COMMENT:  We don't know what facility we are in so leave dropbowns disabled
                cbxUnit.Enabled = False
                ' With several facilities and none saved, unit and shift stay disabled until a
                ' facility is picked.
                cbxShift.Enabled = False
            End If
        Else
            'COMMENT:  We have only one facility so assume that one
            cbxFacility.SelectedRow = 0

        End If

        'If more than one facility, enable if old Facility_ID is set

    End Sub

    ''' <summary>
    ''' Runs on the data thread once the request from OnFacilitySelected completes. The unit list is
    ''' built here with a blank head row, and the saved selections are then restored on the UI
    ''' thread through Invoke.
    ''' </summary>
    Private Sub UnitShiftDataHandler(ByVal UnitShift As clsUnitShift)

        'This is called from DB thread

        ' OnFacilitySelected - initiated the background read and this is called when data ready

        ' UnitShiftList gives Unit ID / shift ID
        listUnitShift = UnitShift.UnitShiftList

        ' Build a listing of units
        listUnit = New List(6)

        Dim row As Row
        Dim mUnitList As New List(6)

        row = New Row(listUnit.iNumColumns)   ' Add a blank row at the head of the combo box

        row.Add("")
        listUnit.Add(row)

        ' Get Unit Data from UnitShift collection
        mUnitList = UnitShift.UnitList

        For ix As Integer = 0 To mUnitList.Count - 1
            row = mUnitList(ix)
            listUnit.Add(row)
        Next

        cbxUnit.List = listUnit
        cbxUnit.TextColumnPointer = 1

        ' Need to ensure that this runs in the UI thread; cached data arrives there already, before
        ' the form has a window to Invoke on.
        If cbxUnit.InvokeRequired Then cbxUnit.Invoke(mUpdateCbxUnit) Else UpdateCbxUnit(cbxUnit, EventArgs.Empty)

    End Sub

    Private Sub UpdateCbxUnit(ByVal sender As Object, ByVal e As System.EventArgs)

        ' iRowIndex starts at 0, so with no saved unit ID the blank unit row is selected.
        Dim iRowIndex As Integer

        If IsNothing(Session.Unit_ID) = False And Session.Unit_ID <> "" Then
            iRowIndex = clsCNAHelper.SearchList(cbxUnit.List, Session.Unit_ID, 0) ' need to search for index!
        End If

        cbxUnit.Enabled = True
        cbxShift.Enabled = False
        cbxAssign.List = Nothing
        cbxAssign.Enabled = False
        chkAllDays.CheckState = CheckState.Unchecked
        chkAllDays.Enabled = False

        If iRowIndex < 0 Then
            cbxUnit.SelectedRow = 0
        Else
            cbxUnit.SelectedRow = iRowIndex

            If IsNothing(Session.Shift_ID) = False And Session.Shift_ID <> "" Then
                iRowIndex = clsCNAHelper.SearchList(cbxShift.List, Session.Shift_ID, 0) ' need to search for index!

                ' A match on the blank head row (index 0) counts as no shift, so the all-days box
                ' is restored only for a real shift.
                If iRowIndex > 0 Then
                    cbxShift.SelectedRow = iRowIndex
                    If Session.CNAIncludeAllDaysFlag = True Then
                        chkAllDays.CheckState = CheckState.Checked
                    Else
                        chkAllDays.CheckState = CheckState.Unchecked
                    End If
                Else
                    iRowIndex = 0
                End If
                cbxShift.SelectedRow = iRowIndex
            End If

            cbxShift.Enabled = True

            ' The assignment list is rebuilt by this call, so the saved group code can only be
            ' looked up after it.
            OnShiftSelected()

            '*** Changes to handle the assignment dropdown
            iRowIndex = 0
            'some reason strComboText was not return the value on the assignment caused it to default to the firstone
            If Not IsNothing(Session.CNAGroupCode) And Session.CNAGroupCode <> "" Then
                ' An unmatched group code falls back to the blank row.
                iRowIndex = clsCNAHelper.FindStringExact(cbxAssign.List, Session.CNAGroupCode, 0)
                If iRowIndex < 0 Then
                    iRowIndex = 0
                End If
            End If
            cbxAssign.SelectedRow = iRowIndex
            cbxAssign.Enabled = True
        End If

        ' Releases the form lock once the restored selections are applied.
        FormUnlock()

    End Sub

    Private Sub OnFacilitySelected()

        ' The sequence of events on FacilIDChanged:
        ' 1.  Query unit_shift for all possible units
        '       Display unit list in cbxUnit
        'NOTE: cbxCBOA disabled it is now handled in NURFrm.vb
        ' 2.  Query for CBOA data to determine if this location provides CBOA data
        '       Setup the CNA/CBOA surveys accordingly.


        cbxUnit.List = Nothing            ' Disable the dropdown
        cbxAssign.List = Nothing

        ' need to add code to handle the selection of new facility
        cbxUnit.Enabled = False
        ' Clears the lower dropdowns before the asynchronous request so that no earlier unit,
        ' shift or group stays selectable while it runs.
        cbxUnit.SelectedRow = 0
        cbxShift.Enabled = False
        cbxShift.SelectedRow = 0
        cbxAssign.Enabled = False
        cbxAssign.SelectedRow = 0
        'IF the selected facility is empty check this before we run unitshift. will error
        ' if facility list selectedrow is greater than 0 then run
        If cbxFacility.SelectedRow > 0 Then
            Facility_ID = ConvLong(cbxFacility.List(cbxFacility.SelectedRow)(0), 0)
            ' The reply arrives on another thread in UnitShiftDataHandler.
            clsFacility.GetUnitShift(Facility_ID, New UnitShiftInvoker(Me, New UnitShiftEvent(AddressOf Me.UnitShiftDataHandler)))

            ' Here we need to request unit/shift combos from the data server. 
            ' This will be in a separate thread which calls back to UnitShiftDataHandler.
        Else
            cbxUnit.List = Nothing
            cbxUnit.SelectedRow = -1
            cbxUnit.Enabled = False
            cbxShift.SelectedRow = 0
            cbxShift.Enabled = False
            cbxAssign.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' An Index of 0 keeps the current unit selection.
    ''' </summary>
    Private Sub OnUnitSelected(Optional ByVal Index As Integer = 0)
        '  The sequence of events on the unit changed procedure is straightforward.
        '  We just determine what shift combos are available for this unit and
        '  Build a dropdown for those shifts.

        'NOTE: cbxCBOA disabled it is now handled in NURFrm.vb

        If Index > 0 Then cbxUnit.SelectedRow = Index

        ' Enable the dropdown
        If cbxUnit.SelectedRow > 0 Then
            cbxShift.Enabled = True
        Else
            cbxShift.Enabled = False
        End If

        ' Any unit change clears the shift and assignment, so they must be picked again.
        cbxShift.SelectedRow = 0
        cbxAssign.List = Nothing
        cbxAssign.SelectedRow = 0
        cbxAssign.Enabled = False

    End Sub

    Private Sub OnShiftSelected()
        Dim i As Integer
        Dim IndexList As Integer
        Dim mList As Table.List
        Dim mRow As Table.Row

        mList = New Table.List(1)
        If cbxShift.SelectedRow > 0 Then
            chkAllDays.Enabled = True

            If cbxUnit.SelectedRow > 0 And cbxShift.SelectedRow > 0 Then
                unitID = cbxUnit.List(cbxUnit.SelectedRow)(0)
                shiftID = cbxShift.List(cbxShift.SelectedRow)(0)

                cbxAssign.List = Nothing
                cbxAssign.Enabled = False
                cbxAssign.SelectedRow = -1

                ' Finds the unit/shift row whose column 0 matches the unit ID and whose column 3
                ' matches the shift ID. Column 5 of that row holds the number of assistant groups.
                IndexList = clsCNAHelper.SearchList(listUnitShift, unitID, 0, shiftID, 3)

                If IndexList < 0 Then NumCNAGroups = "0" Else NumCNAGroups = listUnitShift(IndexList)(5)
                ' For a unit ID of 0 or less no groups are built, the list stays empty and the
                ' assignment dropdown remains disabled.
                If CInt(unitID) > 0 Then
                    ' Parse all values in NumCNAGroups
                    cbxAssign.Text = Nothing
                    mRow = New Row(1)
                    mRow.Add("")
                    mList.Add(mRow)
                    ' Groups are lettered from 1: Chr(1 + 64) is "A", so a count of 3 gives the
                    ' rows "", "A", "B", "C". A count of 0 leaves only the blank row.
                    For i = 1 To CInt(NumCNAGroups)
                        mRow = New Row(1)
                        mRow.Add(Chr(i + 64))
                        mList.Add(mRow)
                    Next
                End If
                cbxAssign.List = mList
                If mList.Count >= 1 Then
                    cbxAssign.SelectedRow = 0
                    cbxAssign.Enabled = True
                End If
            End If
        Else
            cbxAssign.List = Nothing
            cbxAssign.Enabled = False
            cbxAssign.SelectedRow = 0
            chkAllDays.CheckState = CheckState.Unchecked
            chkAllDays.Enabled = False
        End If

    End Sub

    Private Sub SelectUnitAssignment()

        ' Need to push this down to the clsSession object to determine if we have to 
        ' Restart or move to the next form

        Call FormLock()

        ' An empty combo text clears the matching session fields. Otherwise the ID, description
        ' and any extra values are copied from the selected row's columns.
        If cbxFacility.Text = "" Then
            Session.Facility_ID = ""
            Session.Facility_Desc = ""
        Else
            Session.Facility_ID = cbxFacility.List(cbxFacility.SelectedRow)(0)
            Session.Facility_Desc = cbxFacility.List(cbxFacility.SelectedRow)(1)
        End If

        If cbxUnit.Text = "" Then
            Session.Unit_ID = ""
            Session.Unit_Desc = ""
            Session.Unit_Code = ""
            Session.CNAGroupCount = ""
        Else
            Session.Unit_ID = cbxUnit.List(cbxUnit.SelectedRow)(0)
            Session.Unit_Desc = cbxUnit.List(cbxUnit.SelectedRow)(1)
            Session.Unit_Code = cbxUnit.List(cbxUnit.SelectedRow)(2)
            Session.CNAGroupCount = ""
        End If

        ' This block runs after the unit block, so it decides the final CNAGroupCount.
        ' NumCNAGroups holds the count from the last OnShiftSelected.
        If cbxShift.Text = "" Then
            Session.Shift_ID = ""
            Session.Shift_Desc = ""
            Session.Shift_StartTime = ""
            Session.CNAGroupCount = ""
        Else
            Session.Shift_ID = cbxShift.List(cbxShift.SelectedRow)(0)
            Session.Shift_Desc = cbxShift.List(cbxShift.SelectedRow)(1)
            Session.Shift_StartTime = cbxShift.List(cbxShift.SelectedRow)(3)
            Session.CNAGroupCount = CStr(NumCNAGroups)
        End If

        If (chkAllDays.CheckState <> System.Windows.Forms.CheckState.Checked) Then
            Session.CNAIncludeAllDaysFlag = False
        Else
            Session.CNAIncludeAllDaysFlag = True
        End If

        If cbxAssign.Text = "" Then
            Session.CNAGroupCode = ""
        Else
            Session.CNAGroupCode = CStr(cbxAssign.List(cbxAssign.SelectedRow)(0))
        End If

        ' Runs only after every session field is written. Forms already displayed switch to the
        ' new assignment and the others are left alone.
        FormRunner.WalkAllForms(AddressOf AssignmentChangedTarget)

        ' Now determine if we use the navbar or the cbxcbox selection to proceed through
        ' this process....

        Call GotoNextForm()

    End Sub

    Private Shared Sub AssignmentChangedTarget(ByVal runner As FormRunner, ByVal FormWalkerStatus As FormWalkerStatuses)

        If runner.FormState = FormRunner.FormStates.displayed Then
            runner.ChangeCurrent(MenuBuilder.GetAssignment())
        End If

    End Sub

    Private Sub GotoNextForm()

        ' Closing is used only when more than one layer is open. With a single layer the home form
        ' is displayed instead.
        If FormRunner.GetNumLayers() = 1 Then
            FormRunner.DisplayForm(GetType(frmHome), FormRunner.LastHandler.Close)
        Else
            Me.Close()
        End If

    End Sub

#End Region

#Region " Interface Members "

    ''' <summary>
    ''' Unlike DisplayForm, this shows the form over the current one, which comes back when it closes.
    ''' </summary>
    Public Shared Shadows Sub PopupForm()
        Dim myFormRunner As FormRunner

        myFormRunner = FormRunner.GetFormRunner(GetType(frmSelectAssignment))
        myFormRunner.SetLastHandler(FormRunner.LastHandler.HideAndShow)
        myFormRunner.DisplayForm()

    End Sub

    Public Shared Shadows Sub DisplayForm()
        Dim myFormRunner As FormRunner

        myFormRunner = FormRunner.GetFormRunner(GetType(frmSelectAssignment))
        myFormRunner.DisplayForm()

    End Sub

    ''' <summary>
    ''' Starts the read for the saved facility, with 0 as the fallback passed to ConvLong.
    ''' PopulateFacilityDropdowns receives the data.
    ''' </summary>
    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        Dim facilityID As Long

        facilityID = ConvLong(Session.Facility_ID, 0)

        clsFacility.GetUnitShift(facilityID, New UnitShiftInvoker(Me, New UnitShiftEvent(AddressOf PopulateFacilityDropdowns)))

    End Sub

#End Region
End Class
