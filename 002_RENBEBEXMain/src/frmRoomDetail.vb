''' <summary>
''' Shows one room's descriptions and bed counts, plus a list of its beds where picking a bed fills
''' the type, gender and age labels. DisplayForm builds a FormOpener, which gets the runner for this
''' form type, registers a callback that copies the room ID onto the form, and displays it.
''' PreDisplay then sends a RoomDetailQuery transaction with that room ID. RoomDetailQueryResponse
''' fills the labels and the bed list from the reply, and each selection change in the list copies
''' that bed row into the detail labels.
''' </summary>
Public Class frmRoomDetail
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.FormTypes.IFormReusable

    ''' <summary>
    ''' Holds the room ID until the runner hands over the form instance, since the form is obtained
    ''' through the runner rather than constructed here.
    ''' </summary>
    Private Class FormOpener
        Public Sub New(Room_ID As Long)
            Me.Room_ID = Room_ID

            Dim FormRunner As RENBEBEX.Classes.FormRunner

            FormRunner = RENBEBEX.Classes.FormRunner.GetFormRunner(GetType(frmRoomDetail))
            FormRunner.SetLastHandler(RENBEBEX.Classes.FormRunner.LastHandler.HideAndShow)
            ' Registered before DisplayForm is called, so the runner has the callback that sets
            ' Room_ID on the form.
            FormRunner.SetOnFormDisplay(AddressOf OnFormDisplay)
            FormRunner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(formRunner As RENBEBEX.Classes.FormRunner)
            Dim pf As frmRoomDetail

            pf = formRunner.GetForm()
            pf.Room_ID = Room_ID
        End Sub

        Private Room_ID As Long
    End Class

    Public Shared Sub DisplayForm(Room_ID As Long)
        Dim [of] As FormOpener

        [of] = New FormOpener(Room_ID)
    End Sub

    ' Only to satisfy the compiler on DisplayForm() call from a menu
    Public Shared Sub DisplayForm()
        Dim [of] As FormOpener

        ' A menu launch sends room ID 0 as-is into the query parameter.
        [of] = New FormOpener(0)
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lbxBedInfo.Columns = New RENBEBEX.Classes.Table.Columns
        lbxBedInfo.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Bed", RENBEBEX.Classes.Table.ColumnBase.Alignment.Left, 50))
        ' The Resident column takes the list width minus 76; for example, a 300-wide list gives
        ' 224.
        lbxBedInfo.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Resident", RENBEBEX.Classes.Table.ColumnBase.Alignment.Right, lbxBedInfo.Width - 76))
    End Sub

    ''' <summary>
    ''' Members are column indexes into the room row; NumFields, 6, is the field count given to the
    ''' room ParamList.
    ''' </summary>
    Private Enum RoomInfo
        RoomDesc = 0
        UnitDesc
        FacilityDesc
        BedsMale
        BedsFemale
        BedsUnoccupied
        NumFields
    End Enum

    ''' <summary>
    ''' Column indexes into each bed row; NumFields, 5, is the field count given to the bed
    ''' ParamList.
    ''' </summary>
    Private Enum BedInfo
        BedDesc = 0
        BedType
        Resident
        Gender
        Age
        NumFields
    End Enum

    Private Room_ID As Long
    Private BedList As RENBEBEX.Classes.Table.List
    Private DetailRow As RENBEBEX.Classes.Table.Row

    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        RequestRoomDetail()
    End Sub

    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
        ' do nothing
    End Sub

    Private Sub RequestRoomDetail()
        PrepareForTrans()
        Dim trans As New RENBEBEX.Classes.Comm.Transaction("RoomDetailQuery", 3, 5)
        ' Parameter 2 carries the room ID; parameters 3 and 4 receive the result lists read back
        ' in the response.
        trans.setParameter(2, Room_ID)

        trans.setParamIn(3, New RENBEBEX.Classes.Comm.ParamList(1, RoomInfo.NumFields))
        trans.setParamIn(4, New RENBEBEX.Classes.Comm.ParamList(13, BedInfo.NumFields))

        trans.run(Me, AddressOf RoomDetailQueryResponse)
    End Sub

    Private Sub RoomDetailQueryResponse(trans As RENBEBEX.Classes.Comm.Transaction)
        ' Any code other than "0" is a failure; every exit path calls FinishedTrans to close what
        ' PrepareForTrans opened.
        If Not trans.getErrorCode() = "0" Then
            FinishedTrans()

            If trans.getErrorText() <> "" Then
                MsgBox("Room Detail Query failed - error was: " + trans.getErrorText())
            Else
                MsgBox("Room Detail Query failed - unknown error")
            End If
            Return
        End If

        ' A session flag of "3" means permission was refused: the form is locked and control moves
        ' to frmTransfer.
        If trans.getSessionInvalid() = "3" Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText())
            FormLock()
            RENBEBEX.Classes.FormRunner.DisplayForm(GetType(frmTransfer))

            Return
        End If

        Dim roomList As RENBEBEX.Classes.Table.List, strList As RENBEBEX.Classes.Table.Row
        strList = Nothing
        roomList = trans.getParameter(3)
        ' Only the first room row is used; an empty list leaves strList as Nothing.
        If roomList.Count > 0 Then strList = roomList(0)

        If IsNothing(strList) Then
            ' We know for sure we got at least one row if success and no query error.  That's part of our protocol, verified by testing.
            FinishedTrans()
            MsgBox("The room information could not be located.", MsgBoxStyle.Exclamation, "Room Detail Error")
            Return
        End If

        lblRoomValue.Text = strList(CInt(RoomInfo.RoomDesc))
        lblUnitValue.Text = strList(CInt(RoomInfo.UnitDesc))
        lblFacilityValue.Text = strList(CInt(RoomInfo.FacilityDesc))
        lblMaleValue.Text = strList(CInt(RoomInfo.BedsMale))
        lblFemaleValue.Text = strList(CInt(RoomInfo.BedsFemale))
        lblUnoccupiedValue.Text = strList(CInt(RoomInfo.BedsUnoccupied))

        BedList = trans.getParameter(4)

        ' With beds present, the first one is clicked so a bed is selected and the list gets
        ' focus.
        If BedList.Count > 0 Then
            lbxBedInfo.List = BedList
            lbxBedInfo.ClickItem(0)
            lbxBedInfo.Focus()
        Else
            ' The empty list is still assigned so no earlier beds remain shown, and the detail
            ' labels are blanked.
            lbxBedInfo.List = BedList
            lblGrayTypeValue.Text = ""
            lblGrayGenderValue.Text = ""
            lblGrayAgeValue.Text = ""
            FinishedTrans()
            MsgBox("Bed information for this room could not be located.", MsgBoxStyle.Exclamation, "Room Detail Error")
            Return
        End If

        FinishedTrans()
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        Close()
    End Sub

    Private Sub SetDetailRow(row As RENBEBEX.Classes.Table.Row)
        DetailRow = row
    End Sub

    Private Sub RebuildDetailData(row As RENBEBEX.Classes.Table.Row)
        lblGrayTypeValue.Text = row(BedInfo.BedType)
        lblGrayGenderValue.Text = row(BedInfo.Gender)
        lblGrayAgeValue.Text = row(BedInfo.Age)
    End Sub

    Private Sub lbxBedInfo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxBedInfo.SelectedIndexChanged

        Dim iRow As Integer

        ' iRowPointer is below zero when no row is selected, and then the labels are left as they
        ' are.
        iRow = CType(e, RENBEBEX.Classes.Controls.ItemEventArgs).iRowPointer

        If iRow < 0 Then
            Return
        End If

        Dim row As RENBEBEX.Classes.Table.Row

        row = lbxBedInfo.List(iRow)

        RebuildDetailData(row)
        ' Keeps the selected bed row in DetailRow after its values are shown.
        SetDetailRow(row)
    End Sub
End Class
