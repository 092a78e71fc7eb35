' Records a resident transfer against the shared clsResident.Current record: a bed change, bed
' swap, attending change, or the start or return of a leave of absence or hospital evaluation.
' PreDisplay builds the type list and sends a TransferQuery. Its response loads the physician,
' unit, room, bed, outside facility and open LOA/HT data into fields and combo boxes, then calls
' ResetForm. Choosing a type resets the form, checks the open LOA/HT row and enables only the
' controls that type uses, while unit and room choices filter the room and bed lists. Save runs
' TransferValidation, then sends a TransferSave transaction and returns to frmADT when it
' succeeds.
Imports RENBEBEX.Classes

Public Class frmTransfer
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.Menu.IMenuStandard _
              , RENBEBEX.Classes.Toolbar.IToolbarHome _
              , RENBEBEX.Classes.Toolbar.IToolbarChangeResident _
              , RENBEBEX.Classes.FormTypes.IFormPreDisplay _
              , RENBEBEX.Classes.FormTypes.IFormFullScreenEdit _
              , RENBEBEX.Classes.FormTypes.IFormReveal

#Region "Local Types"
    ''' <summary>
    ''' These values are the IDs stored as text in column 1 of the type list, compared in validation
    ''' and type handling, and sent as parameter 13 of TransferSave. None (0) belongs to the blank
    ''' first row and falls into the 'Transfer Type missing' branch.
    ''' </summary>
    Public Enum TransferType
        None = 0
        BedChange = 3
        AttendingChange = 8
        LOAStart = 9
        LOAReturn = 10
        HXStart = 11
        HXReturn = 12
        BedSwap = 20
    End Enum
    ''' <summary>
    ''' Column positions of the type list rows. Desc is what the combo box shows, ID (index 1) holds
    ''' the TransferType value as text, and NumFields sizes the list.
    ''' </summary>
    Private Enum DataColumns
        Desc
        ID
        NumFields
    End Enum
    ''' <summary>
    ''' Column layout of each RoomData row from the query. UnitID (index 2) is what UnitActivated
    ''' filters on, and a GenderWarning (index 3) of 1 raises the opposite-gender message and icon.
    ''' </summary>
    Private Enum RoomColumns
        RoomName
        RoomID
        UnitID
        GenderWarning
        NumFields
    End Enum
    ''' <summary>
    ''' Column layout of each BedData row; RoomID (index 2) is what RoomActivated filters on.
    ''' </summary>
    Private Enum BedColumns
        BedName
        BedID
        RoomID
        NumFields
    End Enum
    ''' <summary>
    ''' Positions of the TransferQuery parameters. The same values go to setParamIn before the call
    ''' and to getParameter or getBoolParameter when reading the reply, and NumFields (11) matches
    ''' the count given to the transaction.
    ''' </summary>
    Private Enum TransferQueryResponseColumns
        ErrCode
        ErrText
        SessionStatus
        ApprovePermission
        PhonePermission
        PhysicianData
        UnitData
        RoomData
        BedData
        OutsideFacilityData
        LOAHTData
        NumFields
    End Enum
    ''' <summary>
    ''' Columns of the single LOAHTData row. A ResidentADT_ID above 0 marks an open leave of absence
    ''' or hospital transfer, which decides whether Start and Return types are allowed. The date,
    ''' reason and facility columns prefill the Return forms.
    ''' </summary>
    Private Enum LOAHTColumns
        LOA_ResidentADT_ID
        LOA_StartDate
        LOA_ReturnDate
        LOA_Reason
        HT_ResidentADT_ID
        HT_StartDate
        HT_ReturnDate
        HT_Reason
        HT_FacilityOutside_ID
        HT_FacilityOutside_External
        NumFields
    End Enum
#End Region

#Region "Local Fields"
    ''' <summary>
    ''' TypeList is built locally; the others come from the query reply. RoomList and BedList stay
    ''' whole and are copied before filtering, so each unit or room change can filter again from the
    ''' full data.
    ''' </summary>
    Private TypeList, UnitList, RoomList, BedList, PhysicianList, OutsideList As RENBEBEX.Classes.Table.List
    ''' <summary>
    ''' Holds the open LOA/HT data, and every use reads row 0, so TransferQueryResponse must load it
    ''' before a type is chosen or validated.
    ''' </summary>
    Private LOAHTList As Classes.Table.List
    ''' <summary>
    ''' Set from the query reply; when true, chkPhone_CheckStateChanged ties the save button to the
    ''' phone checkbox.
    ''' </summary>
    Private bPhonePerm As Boolean
    ''' <summary>
    ''' Set from the query reply; when it is false and phone permission is true, the phone checkbox
    ''' is shown and save starts disabled.
    ''' </summary>
    Private bApprovePerm As Boolean
#End Region

#Region "Contructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Each plain combo box gets one text column as wide as the box less 22 pixels, a fixed
        ' drop-down height, and a drop-down placed below the control.
        Dim colsType As Classes.Table.Columns = New Classes.Table.Columns
        colsType.Add(New Classes.Table.ColumnTextSimple("Type", 0, cbxType.Width - 22))
        cbxType.Columns = colsType
        cbxType.TextColumnPointer = 0
        cbxType.ListBoxHeight = 112
        cbxType.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.BelowControl


        Dim colsPhys As Classes.Table.Columns = New Classes.Table.Columns
        colsPhys.Add(New Classes.Table.ColumnTextSimple("Physician", 0, cbxPhys.Width - 22))
        cbxPhys.Columns = colsPhys
        cbxPhys.TextColumnPointer = 0
        cbxPhys.ListBoxHeight = 170
        cbxPhys.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.BelowControl


        Dim colsFac As Classes.Table.Columns = New Classes.Table.Columns
        colsFac.Add(New Classes.Table.ColumnTextSimple("Facility", 0, cbxFacility.Width - 22))
        cbxFacility.Columns = colsFac
        cbxFacility.TextColumnPointer = 0
        cbxFacility.ListBoxHeight = 170
        cbxFacility.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.BelowControl


        Dim colsUnit As Classes.Table.Columns = New Classes.Table.Columns
        colsUnit.Add(New Classes.Table.ColumnTextSimple("Unit", 0, cbxUnit.Width - 22))
        cbxUnit.Columns = colsUnit
        cbxUnit.TextColumnPointer = 0
        cbxUnit.ListBoxHeight = 150
        cbxUnit.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.BelowControl


        Dim colsBed As Classes.Table.Columns

        ' The room list shows three columns: a gender warning icon, the room name (60 pixels
        ' narrower than the box to leave space for the icons), and an info icon. Both icon columns
        ' handle their own mouse events further down.
        cbxRoom.Columns = New Classes.Table.Columns
        cbxRoom.Columns.Add(New ColumnGenderWarning)
        cbxRoom.Columns.Add(New Classes.Table.ColumnTextSimple("Room", 0, cbxRoom.Width - 60))
        cbxRoom.Columns.Add(New ColumnRoomDetail)
        cbxRoom.TextColumnPointer = 0
        cbxRoom.ListBoxHeight = 130
        cbxRoom.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.BelowControl

        colsBed = New Classes.Table.Columns
        colsBed.Add(New Classes.Table.ColumnTextSimple("Bed", 0, cbxBed.Width - 22))
        cbxBed.Columns = colsBed
        cbxBed.TextColumnPointer = 0
        cbxBed.ListBoxHeight = 130
        cbxBed.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.BelowControl
    End Sub

#End Region

#Region "IFormReveal Implementations"
    ''' <summary>
    ''' Order matters here: the type list must exist before the query reply calls ResetForm, and the
    ''' query fills every other list through its TransferQueryResponse callback.
    ''' </summary>
    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        InitTypeList()
        PerformTransferQuery()
    End Sub

    ''' <summary>
    ''' Copies the swap resident's name and URB from clsResident.Current into the labels; ResetForm
    ''' clears both again.
    ''' </summary>
    Public Sub FormReveal() Implements FormTypes.IFormReveal.FormReveal
        Me.lblResidentValue.Text = clsResident.Current.Swap_Name
        Me.lblURBValue.Text = clsResident.Current.Swap_URB
    End Sub
#End Region

#Region " Menu Handlers "

    ''' <summary>
    ''' Checks the entered values against the selected transfer type and gathers the problems into
    ''' one message, one per line. For example, an empty date with Bed Change and no bed gives
    ''' 'Valid ADT date and time required.' then 'Unit - Room - Bed required.' under the 'You cannot
    ''' save now' heading. Returns True only when no message was built.
    ''' </summary>
    Private Function TransferValidation() As Boolean
        Dim bReasonRequired As Boolean
        Dim dtStart As Date
        Dim bValidDate As Boolean = False
        ' The ID column of the selected type row holds the TransferType value as text; the blank
        ' first row gives 0, which lands in Case Else.
        Dim iValue As Integer = CInt(Me.cbxType.List(Me.cbxType.SelectedRow)(1))
        Dim strError As String = ""

        ' Reason is required unless a Return branch below clears this flag.
        bReasonRequired = True
        dtStart = Nothing

        ' Date.TryParse runs only when both boxes hold text. Otherwise, or when the text does not
        ' parse, dtStart is Date.MinValue.
        If Me.txtDateValue.Text <> "" And Me.txtTimeValue.Text <> "" Then
            bValidDate = Date.TryParse(Me.txtDateValue.Text & " " & Me.txtTimeValue.Text, dtStart)
        End If

        ' In Visual Basic, comparing a String with Nothing is true for an empty string, so this
        ' also catches blank boxes.
        If Not bValidDate Or Me.txtDateValue.Text = Nothing Or Me.txtTimeValue.Text = Nothing Then
            strError = "Valid ADT date and time required."
        End If

        Select Case iValue
            Case TransferType.BedChange
                If Me.cbxUnit.Text = Nothing Or Me.cbxRoom.Text = Nothing Or Me.cbxBed.Text = Nothing Then
                    strError = IIf(Len(strError) > 0, strError & vbCrLf, "").ToString & "Unit - Room - Bed required."
                ElseIf Me.cbxBed.List(Me.cbxBed.SelectedRow)(1) = clsResident.Current.Bed_ID Then
                    strError = IIf(Len(strError) > 0, strError & vbCrLf, "").ToString & "No change in bed assignment."
                End If

            Case TransferType.AttendingChange
                If Me.cbxPhys.Text = Nothing Then
                    strError = IIf(Len(strError) > 0, strError & vbCrLf, "").ToString & "Physician required."
                ElseIf Me.cbxPhys.List(Me.cbxPhys.SelectedRow)(1) = clsResident.Current.Attending_ID Then
                    strError = IIf(Len(strError) > 0, strError & vbCrLf, "").ToString & "No change in attending."
                End If

            Case TransferType.LOAStart
                If Not IsDate(Me.txtExpReturn.Text) Then
                    strError = IIf(Len(strError) > 0, strError & vbCrLf, "").ToString & "Expected Return Date missing."
                ElseIf bValidDate Then
                    ' The expected return date takes the start's time of day. A return on the same
                    ' day as the start therefore gets the same timestamp and passes, because it is
                    ' not earlier.
                    Dim dtExpReturn As Date = Date.Parse(Me.txtExpReturn.Text & " " & Me.txtTimeValue.Text)
                    If dtExpReturn < dtStart Then
                        strError = "Expected Return Date later than Start Date."
                    End If
                End If

            Case TransferType.LOAReturn
                bReasonRequired = False
                ' The LOA start comes from the open LOA row loaded by the query, and the entered
                ' date must not be before it. Reason is not required because the Return form
                ' prefills it from that row.
                Dim dtLOAStart As Date = Convert.ToDateTime(Me.LOAHTList(0)(LOAHTColumns.LOA_StartDate))
                If dtStart < dtLOAStart Then
                    strError = IIf(Len(strError) > 0, strError & vbCrLf, "").ToString & "Return Date later than Start Date."
                End If

            Case TransferType.HXStart
                If Me.cbxFacility.Text = Nothing Then
                    strError = IIf(Len(strError) > 0, strError & vbCrLf, "").ToString & "Outside Facility missing."
                End If
                ' For a hospital evaluation the expected return is optional. It is checked against
                ' the start only when both it and the start parse.
                If IsDate(Me.txtExpReturn.Text) AndAlso bValidDate Then
                    Dim dtExpReturn As Date = Date.Parse(Me.txtExpReturn.Text & " " & Me.txtTimeValue.Text)
                    If dtExpReturn < dtStart Then
                        strError = "Expected Return Date later than Start Date."
                    End If
                End If

            Case TransferType.HXReturn
                bReasonRequired = False
                ' Same check as the LOA return, using the start date of the open hospital transfer
                ' row.
                Dim dtHTStart As Date = Convert.ToDateTime(Me.LOAHTList(0)(LOAHTColumns.HT_StartDate))
                If dtStart < dtHTStart Then
                    strError = IIf(Len(strError) > 0, strError & vbCrLf, "").ToString & "Return Date later than Start Date."
                End If

            Case TransferType.BedSwap
                bReasonRequired = True
                ' Swap data lives on clsResident.Current. The swap resident must be set, must
                ' differ from the current resident and must be in the same facility.
                If clsResident.Current.Resident_Swap = Nothing Then
                    strError = "No swap resident selected."
                ElseIf clsResident.Current.Resident_Swap = clsResident.Current.Resident_ID Then
                    strError = "Both swap residents same resident."
                ElseIf clsResident.Current.Facility_Swap <> clsResident.Current.Facility_ID Then
                    strError = "Residents not in the same facility."
                End If

            Case Else
                ' A missing type is placed first, ahead of any date error already gathered.
                strError = "Transfer Type missing." & IIf(Len(strError) > 0, vbCrLf & strError, "").ToString
        End Select

        ' Applies to every type except the LOA and hospital evaluation Return types, which clear
        ' bReasonRequired.
        If bReasonRequired AndAlso Me.txtReason.Text = Nothing Then
            strError = IIf(Len(strError) > 0, strError & vbCrLf, "").ToString & "Transfer Reason missing."
        End If

        If Len(strError) > 0 Then
            strError = "You cannot save now due to the following:" & vbCrLf & strError
            MsgBox(strError, MsgBoxStyle.Critical, "Invalid Data")
            TransferValidation = False
        Else
            TransferValidation = True
        End If
    End Function

    ''' <summary>
    ''' Builds the TransferSave transaction. Parameters 2 to 7 carry the resident, the facility, and
    ''' the unit, room, bed and physician picked in the combo boxes. Parameters 8 to 11 carry the
    ''' resident's current placement. Parameters 12 to 18 carry the reason, type ID, start text,
    ''' expected return, outside facility, swap resident and the phone checkbox. The reply goes to
    ''' ResidentTransferSaveResponse.
    ''' </summary>
    Private Sub PerformTransferSave()
        Dim trans As Comm.Transaction

        ' PrepareForTrans pairs with the FinishedTrans call in ResidentTransferSaveResponse.
        Me.PrepareForTrans()

        trans = New Comm.Transaction("TransferSave", 21, 3)

        trans.setParameter(2, clsResident.Current.Resident_ID)
        trans.setParameter(3, clsResident.Current.Facility_ID)
        trans.setParameter(4, Me.cbxUnit.List(Me.cbxUnit.SelectedRow)(1))   ' Only allowed to transfer within the same facility

        ' Room, bed and physician are sent only when their lists exist; otherwise those parameters
        ' are left unset.
        If IsNothing(Me.cbxRoom.List) = False Then      'No room list if no units
            trans.setParameter(5, Me.cbxRoom.List(Me.cbxRoom.SelectedRow)(1))
        End If

        If IsNothing(Me.cbxBed.List) = False Then      'No bed list if no rooms
            trans.setParameter(6, Me.cbxBed.List(Me.cbxBed.SelectedRow)(1))
        End If

        If IsNothing(Me.cbxPhys.List) = False Then      'No Phys list if no physicians
            trans.setParameter(7, Me.cbxPhys.List(Me.cbxPhys.SelectedRow)(1))
        End If

        trans.setParameter(8, clsResident.Current.Unit_ID)
        trans.setParameter(9, clsResident.Current.Room_ID)
        trans.setParameter(10, clsResident.Current.Bed_ID)
        trans.setParameter(11, clsResident.Current.Attending_ID)

        trans.setParameter(12, Me.txtReason.Text)
        trans.setParameter(13, Me.cbxType.List(Me.cbxType.SelectedRow)(1))
        ' Sent as the entered text joined by a space, the same form that TransferValidation
        ' parsed.
        trans.setParameter(14, Me.txtDateValue.Text & " " & Me.txtTimeValue.Text)

        ' The expected return is sent only when it reads as a date; otherwise an empty string is
        ' sent.
        If (IsDate(Me.txtExpReturn.Text)) Then
            trans.setParameter(15, Me.txtExpReturn.Text)
        Else
            trans.setParameter(15, "")
        End If

        ' ConvLong with a default of 0 gives 0 when the facility ID or the swap resident does not
        ' convert to a number.
        trans.setParameter(16, Helper.ConvLong(Me.cbxFacility.List(Me.cbxFacility.SelectedRow)(1), 0))
        trans.setParameter(17, Helper.ConvLong(clsResident.Current.Resident_Swap, 0))
        trans.setParameter(18, Me.chkPhone.Checked)

        trans.run(Me, AddressOf ResidentTransferSaveResponse)
    End Sub

    ''' <summary>
    ''' FinishedTrans runs first on both paths. On failure the form stays open with its values so
    ''' the user can correct them and retry; on success it is locked and frmADT is shown.
    ''' </summary>
    Private Sub ResidentTransferSaveResponse(ByVal trans As Comm.Transaction)
        MyBase.FinishedTrans()
        If trans.getErrorCode <> "0" Then
            If trans.getErrorText <> "" Then
                MsgBox("Transfer Save failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Transfer Save failed - unknown error")
            End If
        Else
            MyBase.FormLock()
            FormRunner.DisplayForm(GetType(frmADT))
        End If
    End Sub

#Region " Toolbar Handlers "

    ''' <summary>
    ''' Save goes ahead only when validation passes; otherwise validation has already shown its own
    ''' message.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If (TransferValidation()) Then
            PerformTransferSave()
        End If
    End Sub

    ''' <summary>
    ''' Leaves without saving, locking the form before showing frmADT, the same way a successful
    ''' save does.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        MyBase.FormLock()
        FormRunner.DisplayForm(GetType(frmADT))
    End Sub

    ''' <summary>
    ''' Opens the resident search limited to the current resident's facility to pick a swap partner.
    ''' FormReveal shows Swap_Name and Swap_URB when this form is revealed again.
    ''' </summary>
    Private Sub btnSwap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwap.Click
        MyBase.FormLock()
        frmResidentSearch.DisplayResidentSearchForm("Next", "Transfer", clsResident.Current.Facility_ID, Nothing, True)
    End Sub

#End Region

#End Region

#Region " Locals "

    Private Sub cbxUnit_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxUnit.ItemActivated
        Me.UnitActivated()
    End Sub

    ''' <summary>
    ''' Rebuilds the room list for the selected unit, first clearing and disabling the room and bed
    ''' boxes so no stale room or bed remains. Rooms are filtered from a copy of RoomList, then
    ''' RoomActivated builds the bed list for the first room.
    ''' </summary>
    Private Sub UnitActivated()
        Dim lUnitID As Long
        Dim RoomCount As Integer
        Dim iRoomStart, iRoomEnd As Integer

        ' A negative SelectedRow means no unit is selected, and then the lists are left as they
        ' are.
        If Me.cbxUnit.SelectedRow >= 0 Then
            Me.cbxBed.List = Nothing
            Me.cbxBed.Enabled = False
            Me.lblBed.ForeColor = Drawing.Color.Gray
            Me.cbxBed.Text = ""

            Me.cbxRoom.List = Nothing
            Me.cbxRoom.Enabled = False
            Me.lblRoom.ForeColor = Drawing.Color.Gray
            Me.cbxRoom.Text = ""

            Me.lblMessage.Hide()

            lUnitID = Convert.ToInt64(Me.cbxUnit.List(Me.cbxUnit.SelectedRow)(1))

            RoomCount = RoomList.Count
            iRoomStart = -1
            iRoomEnd = -1

            If RoomCount > 0 Then
                'Create copy of the RoomList
                Dim templist As Classes.Table.List

                templist = MainHelper.CopyList(RoomList)

                'ignore rooms that are not in current unit
                For i As Integer = 0 To RoomCount - 1
                    If Convert.ToInt64(templist(i)(2)) = lUnitID Then
                        If iRoomStart = -1 Then
                            iRoomStart = i
                        End If
                    Else
                        If iRoomStart <> -1 Then
                            iRoomEnd = i
                            Exit For
                        End If
                    End If
                Next

                If (iRoomStart <> -1) Then

                    ' Trims the rows before and after the run. Example: unit IDs 1,1,2,2,2,3 with
                    ' unit 2 give start 2 and end 5. Removing the two leading rows leaves count 4
                    ' and end 3, then one row is removed from index 3, leaving the three unit-2
                    ' rooms. When the run reaches the end, the end index turns negative and
                    ' nothing more is removed.
                    If iRoomStart > 0 Then
                        templist.RemoveRange(0, iRoomStart)
                        RoomCount = RoomCount - iRoomStart
                        iRoomEnd = iRoomEnd - iRoomStart
                    End If

                    If iRoomEnd > 0 Then
                        templist.RemoveRange(iRoomEnd, RoomCount - iRoomEnd)
                    End If
                End If

                ' When no room matches, the room box stays cleared and disabled. Otherwise the
                ' first room is selected with blank text, the label turns red, and RoomActivated
                ' fills the beds.
                If iRoomStart <> -1 Then
                    Me.cbxRoom.List = templist
                    Me.cbxRoom.Enabled = True
                    Me.cbxRoom.SelectedRow = 0
                    Me.cbxRoom.Text = ""
                    Me.lblRoom.ForeColor = Drawing.Color.Red
                    Me.cbxRoom.ListBoxHeight = 130
                    MainHelper.SetDropDownHeight(Me.cbxRoom)
                    Me.RoomActivated()
                End If
            End If
        End If
    End Sub

    Private Sub cbxRoom_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxRoom.ItemActivated
        Me.RoomActivated()
    End Sub

    ''' <summary>
    ''' Shows or hides the gender message for the selected room, then rebuilds the bed list for that
    ''' room from a copy of BedList. It uses the same contiguous-run filtering as UnitActivated, so
    ''' beds must arrive grouped by room.
    ''' </summary>
    Private Sub RoomActivated()
        Dim lRoomID As Long
        Dim BedCount As Integer
        Dim iBedStart, iBedEnd As Integer
        Dim rowData As Classes.Table.Row
        Dim lbxText As String


        ' Needs both a room list and a selected row; otherwise the message and beds are left as
        ' they are.
        If Not Me.cbxRoom.List Is Nothing And Me.cbxRoom.SelectedRow >= 0 Then
            rowData = Me.cbxRoom.List(Me.cbxRoom.SelectedRow)

            ' A GenderWarning of 1 shows a message naming the gender opposite to the resident's. A
            ' resident gender other than M or F shows an empty message.
            If Helper.ConvInt(rowData(RoomColumns.GenderWarning), 0) = 1 Then
                lbxText = clsResident.Current.Resident_Gender
                Dim m_lblText As String = ""

                If lbxText = "M" Then
                    m_lblText = "Room has female residents."
                ElseIf lbxText = "F" Then
                    m_lblText = "Room has male residents."
                End If

                Me.lblMessage.Text = m_lblText
                Me.lblMessage.Show()
            Else
                Me.lblMessage.Hide()
            End If

            ' The bed box is cleared and disabled before filtering, so it stays disabled when the
            ' room has no beds.
            Me.cbxBed.List = Nothing
            Me.cbxBed.Enabled = False
            Me.lblBed.ForeColor = Drawing.Color.Gray
            Me.cbxBed.Text = ""

            lRoomID = Convert.ToInt64(Me.cbxRoom.List(Me.cbxRoom.SelectedRow)(1))

            BedCount = BedList.Count
            iBedStart = -1
            iBedEnd = -1

            If BedCount > 0 Then
                'Create copy of the BedList
                Dim templist As Classes.Table.List

                templist = MainHelper.CopyList(BedList)

                'ignore beds that are not in current room
                For i As Integer = 0 To BedCount - 1
                    If Convert.ToInt64(templist(i)(2)) = lRoomID Then
                        If iBedStart = -1 Then
                            iBedStart = i
                        End If
                    Else
                        If iBedStart <> -1 Then
                            iBedEnd = i
                            Exit For
                        End If
                    End If
                Next

                If (iBedStart <> -1) Then

                    ' Same trimming arithmetic as the room list: rows before the run are removed,
                    ' and the end index shifts back by the same amount.
                    If iBedStart > 0 Then
                        templist.RemoveRange(0, iBedStart)
                        BedCount = BedCount - iBedStart
                        iBedEnd = iBedEnd - iBedStart
                    End If

                    If iBedEnd > 0 Then
                        templist.RemoveRange(iBedEnd, BedCount - iBedEnd)
                    End If
                End If

                If iBedStart <> -1 Then
                    Me.cbxBed.List = templist
                    Me.cbxBed.Enabled = True
                    Me.cbxBed.SelectedRow = 0
                    Me.cbxBed.Text = ""
                    Me.lblBed.ForeColor = Drawing.Color.Red
                    Me.cbxBed.ListBoxHeight = 130
                    MainHelper.SetDropDownHeight(Me.cbxBed)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' With phone permission the save button follows the checkbox, so save stays disabled until the
    ''' box is checked.
    ''' </summary>
    Private Sub chkPhone_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPhone.CheckStateChanged
        If bPhonePerm Then
            Me.btnSave.Enabled = Me.chkPhone.Checked
        End If
    End Sub

    ''' <summary>
    ''' Lets a click on the label toggle the checkbox; changing Checked raises CheckStateChanged,
    ''' which updates the save button.
    ''' </summary>
    Private Sub lblPhone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPhone.Click
        If Me.chkPhone.Checked Then
            Me.chkPhone.Checked = False
        Else
            Me.chkPhone.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Every type change first resets the form to the resident's current placement, then checks the
    ''' open LOA/HT row. A Start is refused while either kind of record is open, and a Return needs
    ''' its own kind open; for example, an LOA_ResidentADT_ID of 57 blocks both LOA - Start and
    ''' Hospital Eval - Start. After that, only the controls the type needs are enabled, with their
    ''' labels turned red.
    ''' </summary>
    Private Sub cbxType_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxType.ItemActivated
        If Me.cbxType.SelectedRow >= 0 Then
            Me.ResetForm()

            Dim iValue As Integer = CType(Me.cbxType.List(Me.cbxType.SelectedRow)(1), Integer)
            Dim strError As String = ""

            Select Case iValue
                Case TransferType.LOAStart
                    If Helper.ConvLong(LOAHTList(0)(LOAHTColumns.LOA_ResidentADT_ID), 0) > 0 Then
                        strError = "Please enter the transfer type 'Leave of Absence - Return' before creating a new 'Leave of Absence - Start'."
                    ElseIf Helper.ConvLong(LOAHTList(0)(LOAHTColumns.HT_ResidentADT_ID), 0) > 0 Then
                        strError = "You cannot enter the transfer type 'Leave of Absence - Start' while a 'Hospital Transfer for Evaluation' transfer is open."
                    End If
                Case TransferType.LOAReturn
                    If Helper.ConvLong(LOAHTList(0)(LOAHTColumns.LOA_ResidentADT_ID), 0) = 0 Then
                        strError = "Please enter the transfer type 'Leave of Absence - Start' before entering the return transaction."
                    End If
                Case TransferType.HXStart
                    If Helper.ConvLong(LOAHTList(0)(LOAHTColumns.HT_ResidentADT_ID), 0) > 0 Then
                        strError = "Please enter the transfer type 'Hospital Transfer for Evaluation - Return' before creating a new 'Hospital Transfer for Evaluation - Start'."
                    ElseIf Helper.ConvLong(LOAHTList(0)(LOAHTColumns.LOA_ResidentADT_ID), 0) > 0 Then
                        strError = "You cannot enter the transfer type 'Hospital Transfer for Evaluation - Start' while a 'Leave of Absence' transfer is open."
                    End If
                Case TransferType.HXReturn
                    If Helper.ConvLong(LOAHTList(0)(LOAHTColumns.HT_ResidentADT_ID), 0) = 0 Then
                        strError = "Please enter the transfer type 'Hospital Transfer for Evaluation - Start' before entering the return transaction."
                    End If
            End Select

            If Len(strError) > 0 Then
                MsgBox(strError, MsgBoxStyle.Critical, "Invalid Transfer Type")
                ' A refused type goes back to the blank row, leaving the form in the state
                ' ResetForm just set.
                Me.cbxType.SelectedRow = 0
            Else
                Select Case iValue
                    Case TransferType.BedChange
                        Me.cbxUnit.Enabled = True
                        Me.lblUnit.ForeColor = Drawing.Color.Red

                        If Not Me.cbxRoom.List Is Nothing Then
                            Me.cbxRoom.Enabled = True
                            Me.lblRoom.ForeColor = Drawing.Color.Red
                        End If

                        If Not Me.cbxBed.List Is Nothing Then
                            Me.cbxBed.Enabled = True
                            Me.lblBed.ForeColor = Drawing.Color.Red
                        End If

                    Case TransferType.AttendingChange
                        Me.cbxPhys.Enabled = True
                        Me.lblPhys.ForeColor = Drawing.Color.Red

                    Case TransferType.LOAStart
                        Me.lblExpReturn.Visible = True
                        Me.lblExpReturn.ForeColor = Drawing.Color.Red
                        Me.lblExpReturn.Text = "Exp. Return:"
                        Me.txtExpReturn.Visible = True
                        Me.txtExpReturn.Enabled = True

                    ' Return types prefill the start date, reason and return date from the open
                    ' row and clear the time, so a time must be entered before validation passes.
                    ' The reason label is grayed because validation does not require it for this
                    ' type.
                    Case TransferType.LOAReturn
                        Me.lblExpReturn.Text = "Start:"
                        Me.lblExpReturn.Visible = True
                        Me.txtExpReturn.Visible = True
                        Me.txtExpReturn.Text = Me.LOAHTList(0)(LOAHTColumns.LOA_StartDate)
                        Me.lblReason.ForeColor = Drawing.Color.Gray
                        Me.txtReason.Text = Me.LOAHTList(0)(LOAHTColumns.LOA_Reason)
                        Me.txtDateValue.Text = Me.LOAHTList(0)(LOAHTColumns.LOA_ReturnDate)
                        Me.txtTimeValue.Text = Nothing

                    Case TransferType.HXStart
                        Me.lblExpReturn.Visible = True
                        Me.lblExpReturn.Text = "Exp. Return:"
                        Me.txtExpReturn.Visible = True
                        Me.txtExpReturn.Enabled = True
                        Me.cbxFacility.Visible = True
                        Me.cbxFacility.Enabled = True
                        Me.lblFacility.ForeColor = Drawing.Color.Red
                        Me.lblFacility.Visible = True

                    ' Also selects the outside facility in cbxFacility, using the open row's
                    ' facility ID and external value.
                    Case TransferType.HXReturn
                        Me.lblExpReturn.Text = "Start:"
                        Me.lblExpReturn.Visible = True
                        Me.txtExpReturn.Visible = True
                        Me.txtExpReturn.Text = Me.LOAHTList(0)(LOAHTColumns.HT_StartDate)
                        Me.lblReason.ForeColor = Drawing.Color.Gray
                        Me.txtReason.Text = Me.LOAHTList(0)(LOAHTColumns.HT_Reason)
                        Me.txtDateValue.Text = Me.LOAHTList(0)(LOAHTColumns.HT_ReturnDate)
                        Me.txtTimeValue.Text = Nothing
                        Me.cbxFacility.Visible = True
                        Me.lblFacility.ForeColor = Drawing.Color.Red
                        Me.lblFacility.Visible = True
                        MainHelper.SelectIDFromCbx(Me.cbxFacility, Me.LOAHTList(0)(LOAHTColumns.HT_FacilityOutside_ID), Me.LOAHTList(0)(LOAHTColumns.HT_FacilityOutside_External), 1, Nothing)

                    ' Bed swap only shows the swap resident labels and the search button; the
                    ' partner itself is picked through btnSwap.
                    Case TransferType.BedSwap
                        Me.lblResident.Visible = True
                        Me.lblResidentValue.Visible = True
                        Me.lblURB.Visible = True
                        Me.lblURBValue.Visible = True
                        Me.btnSwap.Visible = True
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns every control to the resident's current state. Selections run unit, UnitActivated,
    ''' room, RoomActivated, bed, because each activation rebuilds the next list and would throw
    ''' away a selection made earlier. Type-specific controls are hidden or disabled, and labels
    ''' turn gray except Reason, since red marks a required field. The swap fields on
    ''' clsResident.Current are cleared, so changing the type discards a chosen swap resident.
    ''' </summary>
    Private Sub ResetForm()
        MainHelper.SelectIDFromCbx(Me.cbxUnit, clsResident.Current.Unit_ID, clsResident.Current.Unit_Desc, 1, Nothing)
        Me.UnitActivated()
        MainHelper.SelectIDFromCbx(Me.cbxRoom, clsResident.Current.Room_ID, clsResident.Current.Room_Desc, 1, Nothing)
        Me.RoomActivated()
        MainHelper.SelectIDFromCbx(Me.cbxBed, clsResident.Current.Bed_ID, clsResident.Current.Bed_Desc, 1, Nothing)
        MainHelper.SelectIDFromCbx(Me.cbxPhys, clsResident.Current.Attending_ID, "", 1, Nothing)

        ' Date and time default to now in the device's short formats, which the later
        ' Date.TryParse reads back.
        Me.txtDateValue.Text = Date.Now.ToShortDateString
        Me.txtTimeValue.Text = Date.Now.ToShortTimeString
        Me.txtReason.Text = Nothing

        Me.cbxUnit.Enabled = False
        Me.cbxRoom.Enabled = False
        Me.cbxBed.Enabled = False
        Me.cbxPhys.Enabled = False

        Me.lblFacility.Visible = False
        Me.cbxFacility.Visible = False
        Me.cbxFacility.Enabled = False
        Me.cbxFacility.SelectedRow = 0

        Me.lblExpReturn.Visible = False
        Me.txtExpReturn.Visible = False
        Me.txtExpReturn.Enabled = False
        Me.txtExpReturn.Text = Nothing

        Me.lblUnit.ForeColor = Drawing.Color.Gray
        Me.lblRoom.ForeColor = Drawing.Color.Gray
        Me.lblBed.ForeColor = Drawing.Color.Gray
        Me.lblPhys.ForeColor = Drawing.Color.Gray
        Me.lblExpReturn.ForeColor = Drawing.Color.Gray
        Me.lblFacility.ForeColor = Drawing.Color.Gray
        Me.lblReason.ForeColor = Drawing.Color.Red

        Me.lblResident.Visible = False
        Me.lblResidentValue.Visible = False
        Me.lblURB.Visible = False
        Me.lblURBValue.Visible = False
        Me.btnSwap.Visible = False
        Me.lblResidentValue.Text = Nothing
        Me.lblURBValue.Text = Nothing
        clsResident.Current.Resident_Swap = Nothing
        clsResident.Current.Swap_Name = Nothing
        clsResident.Current.Swap_URB = Nothing
        Me.lblMessage.Text = Nothing
        Me.lblMessage.Visible = False
    End Sub

    ''' <summary>
    ''' For a room row flagged with GenderWarning, shows the opposite-gender message in lblMessage
    ''' and sets e.Cancel. A negative row pointer or an unflagged row only hides the message.
    ''' </summary>
    Private Sub OnGenderWarningClick(ByVal sender As Object, ByVal e As Classes.Table.ColumnMouseEventArgs)

        '' this is to simulate the user releasing the mouse button on a grid control
        '' as there is no event associated with the Actual Grid labels themselves

        Me.lblMessage.Hide()

        If e.RowPointer < 0 Then
            Return
        End If

        Dim rowData As Classes.Table.Row
        Dim GenderWarning As String
        Dim lbxText As String

        rowData = e.List(e.RowPointer)

        If (Helper.ConvInt(rowData(RoomColumns.GenderWarning), 0) = 0) Then
            Return
        End If

        e.Cancel = True

        GenderWarning = clsResident.Current.Resident_Gender
        lbxText = ""

        If GenderWarning = "M" Then
            lbxText = "Room has female residents."
        ElseIf GenderWarning = "F" Then
            lbxText = "Room has male residents."
        End If

        Me.lblMessage.Text = lbxText
        Me.lblMessage.Show()
    End Sub

    ''' <summary>
    ''' Sends TransferQuery for the current resident, registering an input list for each data
    ''' result. The second ParamList argument matches each list's column count: 2 for physicians,
    ''' units and facilities, 4 for rooms, 3 for beds and 10 for LOA/HT. LOA/HT gets 1 as its first
    ''' argument where the others get 50, consistent with only its row 0 being read.
    ''' </summary>
    Private Sub PerformTransferQuery()
        Dim trans As Comm.Transaction
        Dim paramList As Comm.ParamList

        Me.PrepareForTrans()

        trans = New Comm.Transaction("TransferQuery", 3, 11)

        trans.setParameter(2, clsResident.Current.Resident_ID)

        paramList = New Comm.ParamList(50, 2)

        trans.setParamIn(TransferQueryResponseColumns.PhysicianData, paramList)

        paramList = New Comm.ParamList(50, 2)

        trans.setParamIn(TransferQueryResponseColumns.UnitData, paramList)

        paramList = New Comm.ParamList(50, 4)

        trans.setParamIn(TransferQueryResponseColumns.RoomData, paramList)

        paramList = New Comm.ParamList(50, 3)
        trans.setParamIn(TransferQueryResponseColumns.BedData, paramList)

        paramList = New Comm.ParamList(50, 2)
        trans.setParamIn(TransferQueryResponseColumns.OutsideFacilityData, paramList)

        paramList = New Comm.ParamList(1, 10)
        trans.setParamIn(TransferQueryResponseColumns.LOAHTData, paramList)

        trans.run(Me, AddressOf TransferQueryResponse)
    End Sub

    ''' <summary>
    ''' On an error code, or a session status of 3, the handler stops after FinishedTrans; status 3
    ''' also reports permission denied and returns to frmADT. Otherwise it stores the permissions,
    ''' loads and binds the lists, and lets ResetForm set the starting state.
    ''' </summary>
    Private Sub TransferQueryResponse(ByVal trans As Comm.Transaction)
        Dim rowNew As Classes.Table.Row
        Dim listNew As Classes.Table.List
        Dim i As Integer

        If trans.getErrorCode <> "0" Then
            MyBase.FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Transfer Load failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Transfer Load failed - unknown error")
            End If
            Exit Sub
        End If

        If trans.getSessionInvalid() = "3" Then
            MyBase.FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText())
            MyBase.FormLock()
            FormRunner.DisplayForm(GetType(frmADT))
            Exit Sub
        End If

        bApprovePerm = trans.getBoolParameter(TransferQueryResponseColumns.ApprovePermission, False)
        bPhonePerm = trans.getBoolParameter(TransferQueryResponseColumns.PhonePermission, False)

        ' Phone permission without approve permission shows the phone checkbox and disables save
        ' until the box is checked.
        If Not bApprovePerm And bPhonePerm Then
            Me.lblPhone.Show()
            Me.chkPhone.Show()
            Me.btnSave.Enabled = False
        End If

        Me.OutsideList = trans.getParameter(TransferQueryResponseColumns.OutsideFacilityData)

        ' The facility list gets a blank first row, which ResetForm selects so that no facility is
        ' chosen by default.
        listNew = New Classes.Table.List(Me.OutsideList.iNumColumns)
        rowNew = New Classes.Table.Row(listNew.iNumColumns)

        rowNew.Add("")
        listNew.Add(rowNew)

        For i = 0 To Me.OutsideList.Count - 1
            rowNew = Me.OutsideList(i)
            listNew.Add(rowNew)
        Next

        Me.cbxFacility.List = listNew
        MainHelper.SetDropDownHeight(Me.cbxFacility, 80)

        ' RoomList and BedList must be set before UnitActivated runs below, because it filters
        ' them.
        Me.LOAHTList = trans.getParameter(TransferQueryResponseColumns.LOAHTData)
        Me.RoomList = trans.getParameter(TransferQueryResponseColumns.RoomData)
        Me.BedList = trans.getParameter(TransferQueryResponseColumns.BedData)
        Me.UnitList = trans.getParameter(TransferQueryResponseColumns.UnitData)

        Me.cbxUnit.List = Me.UnitList
        If Me.UnitList.Count > 0 Then
            Me.cbxUnit.Enabled = True
            Me.UnitActivated()
            MainHelper.SetDropDownHeight(Me.cbxUnit)
        Else
            Me.cbxUnit.Enabled = False
        End If

        Me.PhysicianList = trans.getParameter(TransferQueryResponseColumns.PhysicianData)
        Me.cbxPhys.List = Me.PhysicianList
        Me.cbxPhys.SelectedRow = 0
        MainHelper.SetDropDownHeight(Me.cbxPhys)

        ' FinishedTrans comes before ResetForm, and ResetForm relies on the unit, room, bed and
        ' physician lists bound above.
        MyBase.FinishedTrans()
        Me.ResetForm()
    End Sub

    ''' <summary>
    ''' Builds the fixed type list: a blank row with ID 0 first, then the seven transfer types with
    ''' their TransferType values as text, and selects the blank row. Bed Swap is listed second here
    ''' even though it is last in the enum.
    ''' </summary>
    Public Sub InitTypeList()
        Dim rowNew As Classes.Table.Row
        Dim i As Integer

        TypeList = New Classes.Table.List(DataColumns.NumFields)

        Dim TypeData(8, 2) As String
        TypeData(0, DataColumns.Desc) = ""
        TypeData(0, DataColumns.ID) = CInt(TransferType.None).ToString
        TypeData(1, DataColumns.Desc) = "Bed Change"
        TypeData(1, DataColumns.ID) = CInt(TransferType.BedChange).ToString
        TypeData(2, DataColumns.Desc) = "Bed Swap"
        TypeData(2, DataColumns.ID) = CInt(TransferType.BedSwap).ToString
        TypeData(3, DataColumns.Desc) = "Attending Change"
        TypeData(3, DataColumns.ID) = CInt(TransferType.AttendingChange).ToString
        TypeData(4, DataColumns.Desc) = "LOA - Start"
        TypeData(4, DataColumns.ID) = CInt(TransferType.LOAStart).ToString
        TypeData(5, DataColumns.Desc) = "LOA - Return"
        TypeData(5, DataColumns.ID) = CInt(TransferType.LOAReturn).ToString
        TypeData(6, DataColumns.Desc) = "Hospital Eval - Start"
        TypeData(6, DataColumns.ID) = CInt(TransferType.HXStart).ToString
        TypeData(7, DataColumns.Desc) = "Hospital Eval - Return"
        TypeData(7, DataColumns.ID) = CInt(TransferType.HXReturn).ToString

        For i = 0 To 7
            rowNew = New Classes.Table.Row(1)
            rowNew.Add(TypeData(i, DataColumns.Desc))
            rowNew.Add(TypeData(i, DataColumns.ID))
            TypeList.Add(rowNew)
        Next

        Me.cbxType.List = Me.TypeList
        Me.cbxType.SelectedRow = 0
    End Sub

    ''' <summary>
    ''' Acts only while this form is the current one. When the soft input panel opens, the reason
    ''' box's bounds are saved; if the box has focus, it is resized to the visible desktop area and
    ''' brought forward so the keyboard does not hide it. When the panel closes, the box is restored
    ''' here, except where IsPanasonic is true, in which case txtReason_LostFocus restores it.
    ''' </summary>
    Public Sub SIPEnabledChanged() Implements FormTypes.IFormFullScreenEdit.SIPEnabledChanged
        If TypeOf Classes.FormRunner.CurrentFormRunner.form Is frmTransfer Then
            If inputPanel1.Enabled = True Then
                'save old bounds of txtReason
                Me.oldBounds = txtReason.Bounds
                'if this control has the focus, we want to see it above the keyboard
                If txtReason.Focused Then
                    txtReason.Bounds = inputPanel1.VisibleDesktop
                    txtReason.BringToFront()
                End If
            ElseIf Not Classes.Helper.IsPanasonic Then
                txtReason.Bounds = oldBounds
                txtReason.SendToBack()
                Me.Focus()
                Me.Update()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restore path used when IsPanasonic is true, applying the bounds saved in SIPEnabledChanged.
    ''' </summary>
    Private Sub txtReason_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReason.LostFocus
        If Classes.Helper.IsPanasonic Then
            txtReason.Bounds = oldBounds
            txtReason.SendToBack()
            Me.Focus()
            Me.Update()
        End If
    End Sub

    ''' <summary>
    ''' Bounds of txtReason from before it was enlarged; shared by SIPEnabledChanged and
    ''' txtReason_LostFocus.
    ''' </summary>
    Private oldBounds As Drawing.Rectangle


#Region " Columns "

    ''' <summary>
    ''' Icon column of the room list: rows whose GenderWarning text is '1' show the exclamation
    ''' image, and other rows show none. Clicking a flagged row shows a generic opposite-gender
    ''' message box, sets e.Cancel and returns focus to the list control.
    ''' </summary>
    Public Class ColumnGenderWarning
        Inherits Classes.Table.ColumnImageRowBased
        Public Overrides Function RetrieveExternal(ByVal row As Classes.Table.Row) As String
            If row(RoomColumns.GenderWarning) = "1" Then
                Return "IconExclamation.gif"
            Else
                Return ""
            End If
        End Function
        Private Sub GenderWarning_ColumnMouseEvent(ByVal sender As Object, ByVal e As Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent

            '' this is to simulate the user releasing the mouse button on a grid control
            '' as there is no event associated with the Actual Grid labels themselves

            If e.RowPointer < 0 Then
                Return
            End If

            Dim rowData As Classes.Table.Row
            Dim Message As String


            rowData = e.List(e.RowPointer)

            If (Helper.ConvInt(rowData(RoomColumns.GenderWarning), 0) = 0) Then
                Return
            End If

            Message = "Room has residents of the opposite gender."

            MsgBox(Message, MsgBoxStyle.OkOnly, "Gender Warning")
            e.Cancel = True
            e.lbxControl.Focus()

        End Sub
    End Class

    ''' <summary>
    ''' Icon column that shows the info image on every room row. Clicking it opens frmRoomDetail for
    ''' that row's RoomID, or for 0 when the ID does not convert.
    ''' </summary>
    Public Class ColumnRoomDetail
        Inherits Classes.Table.ColumnImageRowBased
        Public Overrides Function RetrieveExternal(ByVal row As Classes.Table.Row) As String
            Return "IconInfo.gif"
        End Function
        Private Sub RoomDetail_ColumnMouseEvent(ByVal sender As Object, ByVal e As Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent

            '' this is to simulate the user releasing the mouse button on a grid control
            '' as there is no event associated with the Actual Grid labels themselves

            If e.RowPointer < 0 Then
                Return
            End If

            Dim rowData As Classes.Table.Row
            Dim lValue As Long

            rowData = e.List(e.RowPointer)

            lValue = Helper.ConvLong(rowData(RoomColumns.RoomID), 0)


            e.Cancel = True
            frmRoomDetail.DisplayForm(lValue)

        End Sub
    End Class

#End Region

#End Region

End Class
