' Shows census occupancy and rate figures for the user's facilities and their units, fetched in
' one transaction. PreDisplay starts the CensusFacilityQuery transaction, and its callback stores
' the facility and unit lists, fills the facility combo and selects the first facility.
' SetFormData runs on each facility choice. It shows that facility's totals and a filtered copy of
' the unit list. The Next button, or activating a unit, passes the selected facility and unit IDs
' to the resident search form, and Back returns to the home form.
Option Strict On
Option Explicit On
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Controls

Public Class frmCensusSummary
    Inherits FormExt
    Implements IFormPreDisplay
    Implements Classes.Menu.IMenuStandard
    Implements Classes.Toolbar.IToolbarHome

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        lbxUnits.Columns = New Columns
        lbxUnits.Columns.Add(New ColumnTextSimple("Unit", UnitColumns.UnitName, 125))
        lbxUnits.Columns.Add(New ColumnTextSimple("Occupancy", UnitColumns.UnitOccupancy, 30))
        lbxUnits.Columns.Add(New ColumnTextSimple("Rate", UnitColumns.UnitRate))
        ' The Rate column takes what is left after the 155 pixels of the first two columns plus 30
        ' more; a list 240 wide gives Rate 55.
        lbxUnits.Columns(2).ColumnWidth = lbxUnits.Width - 185

        Dim cols As New Columns
        cols.Add(New ColumnTextSimple("Facility", FacilityColumns.FacilityName, cbxFacility.Width - 22))
        cbxFacility.Columns = cols
        cbxFacility.TextColumnPointer = CInt(FacilityColumns.FacilityName)
        cbxFacility.ListBoxHeight = 202
        cbxFacility.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.AbovePreferred

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Form Fields "

    ''' <summary>
    ''' These values are parameter positions in the transaction response, so FacilityData is 3 and
    ''' UnitData is 4; NumFields is 5, matching the last argument given to the Transaction.
    ''' </summary>
    Private Enum QueryResponseColumns
        ErrCode         'required field in all responses sent from the mobile
        ErrText         'required field in all responses sent from the mobile
        SessionStatus   'required field in all responses sent from the mobile
        FacilityData
        UnitData
        NumFields
    End Enum

    ''' <summary>
    ''' The member order must match the field order of each facility row, because the values index
    ''' row fields and NumFields sets the row width declared for the response.
    ''' </summary>
    Private Enum FacilityColumns
        FacilityName
        FacilityID
        FacilityOccupancy
        FacilityRate
        NumFields
    End Enum

    ''' <summary>
    ''' FacilityID links each unit row to a facility row and is what SetFormData filters on.
    ''' </summary>
    Private Enum UnitColumns
        UnitName
        UnitID
        UnitOccupancy
        UnitRate
        FacilityID
        NumFields
    End Enum

    Private UnitList As Classes.Table.List
    Private FacilityList As Classes.Table.List
    ''' <summary>
    ''' Both messages are shown inside the unit list through DisplayHelperText when there is nothing
    ''' to list.
    ''' </summary>
    Private strNoUnits As String = "No units associated with the current user found in the selected facility"
    Private strNoFacilities As String = "No facilities associated with the current user found"

#End Region

#Region " Pre Display "

    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay

        Me.PerformCensusFacilityQuery()

    End Sub

#End Region

#Region " Census Facility Query Transaction "

    Private Sub PerformCensusFacilityQuery()


        Me.PrepareForTrans()

        Dim trans As New Transaction("CensusFacilityQuery", 2, 5)

        ' Both list parameters are declared before the run so the response can be read back as
        ' lists of the stated field counts.
        trans.setParamIn(CType(QueryResponseColumns.FacilityData, Integer), New ParamList(50, CType(FacilityColumns.NumFields, Integer)))
        trans.setParamIn(CType(QueryResponseColumns.UnitData, Integer), New ParamList(50, CType(UnitColumns.NumFields, Integer)))

        ' The form stays prepared for the transaction until the callback calls FinishedTrans,
        ' which it does on both the error and success paths.
        trans.run(Me, AddressOf Me.CensusFacilityQueryResponse)

    End Sub

    Private Sub CensusFacilityQueryResponse(ByVal trans As Classes.Comm.Transaction)

        ' The error code is compared as the text "0", not as a number.
        If Not trans.getErrorCode = "0" Then

            Me.FinishedTrans()

            If Not trans.getErrorText = "" Then
                MsgBox("Census Query failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Census Query failed - unknown error")
            End If

        Else
            Me.UnitList = CType(trans.getParameter(CType(QueryResponseColumns.UnitData, Integer)), Classes.Table.List)
            Me.FacilityList = CType(trans.getParameter(CType(QueryResponseColumns.FacilityData, Integer)), Classes.Table.List)
            Me.cbxFacility.List = Me.FacilityList
            ' With no facilities the combo is disabled and SetFormData is not called, so the unit
            ' list and Next button keep their designer state.
            If Me.FacilityList.Count > 0 Then
                Me.cbxFacility.SelectedRow = 0
                Me.cbxFacility.Enabled = True
                MainHelper.SetDropDownHeight(Me.cbxFacility)
                Me.SetFormData()
            Else
                Me.cbxFacility.Enabled = False
            End If
            Me.FinishedTrans()
        End If

    End Sub

#End Region

#Region " Form Data "

    Private Sub cbxFacility_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxFacility.ItemActivated

        Me.SetFormData()

    End Sub

    Private Sub SetFormData()

        '******************************* RESET COMPONENTS *********************************
        Me.lbxUnits.List = Nothing

        ' A SelectedRow below zero means no facility is chosen.
        If Me.cbxFacility.SelectedRow >= 0 Then
            'Populate total field with facility occupancy
            Me.lblTotalValue.Text = CStr(Me.cbxFacility.List(Me.cbxFacility.SelectedRow)(FacilityColumns.FacilityOccupancy))
            Me.lblRateValue.Text = CStr(Me.cbxFacility.List(Me.cbxFacility.SelectedRow)(FacilityColumns.FacilityRate))

            'Copy the unit list to another variable to prevent directly modifying the list
            Dim templist As Classes.Table.List
            ' Rows are removed from the copy, so UnitList stays whole for the next facility
            ' selection.
            templist = MainHelper.CopyList(Me.UnitList)

            'filtering only by facility
            Dim count As Integer = 0
            While count < templist.Count
                If Not templist(count)(UnitColumns.FacilityID) = Me.cbxFacility.List(Me.cbxFacility.SelectedRow)(FacilityColumns.FacilityID) Then
                    templist.RemoveAt(count)
                    ' Stepping back cancels the increment below, so the row that shifted into the
                    ' removed slot is checked next. With units A(f1), B(f2) and C(f1) and facility
                    ' f1 chosen, B is removed at index 1, count returns to 1, and C, now at 1, is
                    ' kept.
                    count -= 1
                End If
                count += 1
            End While

            If templist.Count > 0 Then

                'standard pattern list manipulation --- the form field instance variable used by events should be set just once, at the start of the method
                Me.lbxUnits.List = templist
                ' The first unit is preselected so Next can be used without a further choice.
                Me.lbxUnits.SelectedRow = 0
                Me.btnNext.Enabled = True
            Else
                'reset lists and text fields
                Me.lbxUnits.DisplayHelperText(Me.strNoUnits)
                Me.btnNext.Enabled = False
            End If
        Else
            'reset lists and text fields
            Me.lbxUnits.DisplayHelperText(Me.strNoFacilities)
            Me.btnNext.Enabled = False
        End If
    End Sub

#End Region

#Region " Transitions "

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        Me.GotoResidentSearch()

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        'LOAD PREVIOUS FORM
        Me.FormLock()
        ' The form is locked before the home form is displayed, so no further input reaches it
        ' during the switch.
        Classes.FormRunner.DisplayForm(GetType(frmHome))

    End Sub

    Private Sub lbxUnits_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxUnits.ItemActivated

        Me.GotoResidentSearch()

    End Sub

    Public Sub GotoResidentSearch()

        'TRANSITION TO SEARCH FORM BASED ON FACILITY & UNIT SELECTION

        'pass encounterinfo to search form
        If Me.lbxUnits.SelectedRow >= 0 Then
            'clear current resident
            clsResident.ClearCurrent()
            Me.FormLock()
            ' The facility ID comes from the combo's current row and the unit ID from the filtered
            ' list, so both refer to the same facility.
            frmResidentSearch.DisplayResidentSearchForm("Next", "Summary", Me.cbxFacility.List(Me.cbxFacility.SelectedRow)(FacilityColumns.FacilityID), Me.lbxUnits.List(Me.lbxUnits.SelectedRow)(UnitColumns.UnitID))
        End If

    End Sub

#End Region

End Class
