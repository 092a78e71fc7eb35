' Holds the nested helper types and event handlers of the order detail form. Enums give positions
' for schedule-builder choices and diagnosis-library rows, small holders pair codes with
' descriptions, and table-column classes draw row icons and call back into the owning form when
' clicked. FormOpener shows the form through FormRunner and pushes the order into it once the
' runner reports display. The Dx handlers move between library groups, search results and the
' selected list. The navigation buttons confirm, lock the form and hand off to another form, and
' btnNext_Click flattens the monitoring and Dx lists into delimited strings on the order. A drawn
' number pad edits whichever text box ActivateNumPad last targeted.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Forms
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.General
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Service
Imports RENBEBEX.Classes.Toolbar

Partial Public Class frmOrderDetail
    Inherits FormExt
    Implements IMenuStandard, IFormPreDisplay, IToolbarHome, IFormReusable, IToolbarChangeResident, IFormNeedsCloseConfirm

#Region "Constants"
    ''' <summary>
    ''' Ordinals start at 1 rather than 0, and NumField sits one past Fourth, so it equals the
    ''' largest ordinal plus one.
    ''' </summary>
    Private Enum BuildSchedDayOrdinalValues
        First = 1
        Second = 2
        Third = 3
        Fourth = 4
        NumField = 5
    End Enum

    ''' <summary>
    ''' Sunday is 0 through Saturday as 6, the same numbering System.DayOfWeek uses, so the two can
    ''' be cast between without an offset.
    ''' </summary>
    Private Enum BuildSchedDayOfWeekValues
        Sunday = 0
        Monday = 1
        Tuesday = 2
        Wednesday = 3
        Thursday = 4
        Friday = 5
        Saturday = 6
    End Enum

    ''' <summary>
    ''' NumRows is one past the last choice, matching the count of the three ways a schedule can be
    ''' joined.
    ''' </summary>
    Private Enum BuildSchedAddValues
        AndValue = 1
        ThenValue = 2
        AndGroupWithThenValue = 3
        NumRows = 4
    End Enum

    ''' <summary>
    ''' Occurrence takes 0, while Minute through Month reuse the values 1 to 5 also used by
    ''' BuildSchedRotationValues, and both enums end with NumRows equal to 6.
    ''' </summary>
    Private Enum BuildSchedDurationValues
        Occurrence = 0
        Minute = 1
        Hour = 2
        Day = 3
        Week = 4
        Month = 5
        NumRows = 6
    End Enum

    ''' <summary>
    ''' No member is 0 here, so a zero rotation value matches no named unit.
    ''' </summary>
    Private Enum BuildSchedRotationValues
        Minute = 1
        Hour = 2
        Day = 3
        Week = 4
        Month = 5
        NumRows = 6
    End Enum

    ''' <summary>
    ''' Types run 0 to 4 with NumRows as the count of 5.
    ''' </summary>
    Private Enum BuildSchedTypeValues
        Routine = 0
        PRN = 1
        OneTime = 2
        Now = 3
        STAT = 4
        NumRows = 5
    End Enum

    ''' <summary>
    ''' Column positions inside a Dx library row; lbxDxLibrary_SelectedIndexChanged and
    ''' DxLibraryNavIconColumn read LibraryType, Library_ParentID and the ICD9 fields through these
    ''' indexes, so reordering members changes which column each handler reads.
    ''' </summary>
    Private Enum DxLibraryFilterFields
        DiagnosisLibrary_Desc = 0
        Library_ParentID = 1
        LibraryType = 2
        ICD9_Code = 3
        ICD9_Desc = 4
        RowNum = 5
        NumFields = 6
    End Enum

    ''' <summary>
    ''' Positions of the fields in a Dx library filter response: error code and text, session
    ''' status, a more-pages flag and the data, with NumFields as their count.
    ''' </summary>
    Private Enum DxLibraryFilterResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        MorePages = 3
        Data = 4
        NumFields = 5
    End Enum
#End Region

#Region "Start Form"
    ''' <summary>
    ''' Stores the arguments and displays the form through FormRunner; the values reach the form
    ''' only inside OnFormDisplay, which the runner calls with the displayed instance.
    ''' </summary>
    Private Class FormOpener
        Private myOrder As Order
        Private bSuppressPageLoad As Boolean
        Private sPreviousForm As String
        Private frmCallingForm As FormExt

        Public Sub New(ByVal myOrder As Order, ByVal bSuppressPageLoad As Boolean, ByVal frmCallingForm As FormExt)
            ' Capture params into local members
            Me.myOrder = myOrder
            Me.bSuppressPageLoad = bSuppressPageLoad
            Me.sPreviousForm = sPreviousForm
            Me.frmCallingForm = frmCallingForm

            ' Register a callback method
            Dim myFormRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmOrderDetail))
            ' The callback is registered before DisplayForm so it is already in place when the
            ' runner raises it.
            myFormRunner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            myFormRunner.DisplayForm()
        End Sub

        ''' <summary>
        ''' Copies the order and load flag onto the displayed form. When bSuppressPageLoad is True
        ''' the form's frmCallingForm is left untouched, so a redisplay keeps whatever caller an
        ''' earlier full load set.
        ''' </summary>
        Private Sub OnFormDisplay(ByVal myFormRunner As FormRunner)
            ' Set instance properties upon form display
            Dim frm As frmOrderDetail = CType(myFormRunner.GetForm, frmOrderDetail)

            frm.myOrder = myOrder
            frm.bSuppressPageLoad = bSuppressPageLoad

            If Not bSuppressPageLoad Then
                ' Only set the calling form when the page is fully loaded
                frm.frmCallingForm = frmCallingForm
            End If
        End Sub
    End Class
#End Region

#Region "Variables with Predefined Values"
    ''' <summary>
    ''' Holds a single method code; enumColumns gives Code column 0, and NumFields is 1, the column
    ''' count.
    ''' </summary>
    Public Class SIGMethod
        Public Enum enumColumns
            Code
            NumFields
        End Enum
        Public sCode As String

        Public Sub New(ByVal method As String)
            Me.sCode = method
        End Sub
    End Class

    ''' <summary>
    ''' Holds a code with singular and plural descriptions, mapped to columns 0, 1 and 2 by
    ''' enumColumns.
    ''' </summary>
    Public Class SIGMeasure
        Public Enum enumColumns
            Code
            Desc
            DescPlural
            NumFields
        End Enum
        Public sCode As String
        Public sDesc As String
        Public sDescPlural As String

        Public Sub New(ByVal strCode As String, ByVal strDesc As String, ByVal strDescs As String)
            Me.sCode = strCode
            Me.sDesc = strDesc
            Me.sDescPlural = strDescs
        End Sub
    End Class

    ''' <summary>
    ''' aMethods defaults to Nothing when the caller omits it, so code reading it must allow for a
    ''' null array.
    ''' </summary>
    Public Class MonitorType
        Public Enum enumColumns
            Code
            Desc
            NumFields
        End Enum

        Public sCode As String
        Public sDesc As String
        Public aMethods As String()

        Public Sub New(ByVal strCode As String, ByVal strDesc As String, Optional ByVal arrMethods As String() = Nothing)
            Me.sCode = strCode
            Me.sDesc = strDesc
            Me.aMethods = arrMethods
        End Sub
    End Class

    ''' <summary>
    ''' Plain code and description pair for combo lists, columns 0 and 1.
    ''' </summary>
    Public Class GenericCBXItem
        Public Enum enumColumns
            Code
            Desc
            NumFields
        End Enum

        Public sCode As String
        Public sDesc As String

        Public Sub New(ByVal strCode As String, ByVal strDesc As String)
            Me.sCode = strCode
            Me.sDesc = strDesc
        End Sub
    End Class
#End Region

#Region "Schedule"
    ''' <summary>
    ''' Builds the text of the selected-schedule Description column from columns 2 to 5 of each row
    ''' rather than from a stored value.
    ''' </summary>
    Public Class SchedSelectedDescriptionColumn
        Inherits Table.ColumnTextRowBased

        Public Sub New(ByVal iColWidth As Integer)
            MyBase.New("Description", iColWidth)
        End Sub

        ''' <summary>
        ''' Empty columns are skipped together with their separators. Example: row(2)="STAT",
        ''' row(3)="", row(4)="every 2 hours", row(5)="3 days" gives "STAT, every 2 hours for 3
        ''' days". The result is not trimmed, so a row with only column 2 set ends in ", ".
        ''' </summary>
        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String
            Dim txtDesc As New System.Text.StringBuilder
            ' Priority
            If row(2) <> "" Then
                txtDesc.Append(row(2) & ", ")
            End If
            ' Format (Type and Duration)
            If row(3) <> "" Then
                txtDesc.Append(row(3) & " ")
            End If
            ' Recur (Occurence and Rotation)
            If row(4) <> "" Then
                txtDesc.Append(row(4) & " ")
            End If
            ' Days
            If row(5) <> "" Then
                txtDesc.Append("for " & row(5))
            End If

            Return txtDesc.ToString
        End Function
    End Class

    ''' <summary>
    ''' Only rows whose column 7 equals "1" show the remove icon, and the click handler checks the
    ''' same condition, so other rows cannot be removed here.
    ''' </summary>
    Public Class SchedSelectedRemoveIconColumn
        Inherits Table.ColumnImageRowBased

        Private frm As frmOrderDetail
        Public Sub New(ByVal frm As frmOrderDetail)
            Me.frm = frm
        End Sub

        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String
            ' Returning Nothing leaves the cell without an image.
            If row(7) <> "1" Then
                Return Nothing
            Else
                Return "IconUnchecked.gif"
            End If
        End Function

        ''' <summary>
        ''' Reads column 0 of the clicked row from the form's lbxSchedSelect list rather than from
        ''' e.List, and passes that description to UpdateScheduleListRemoveItem, which performs the
        ''' removal by matching the description.
        ''' </summary>
        Private Sub SchedSelectedRemoveIcon_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim row As Table.Row = e.List(e.RowPointer)
            If row(7) = "1" Then
                ' Remove that schedule from the Selected List
                ' Get the value of the description field from the clicked row
                Dim iDescriptionField As Integer = 0
                Dim sDescriptionValue As String = frm.lbxSchedSelect.List.Item(e.RowPointer).Item(iDescriptionField)

                ' Call an update routine to do the dirty work
                frm.UpdateScheduleListRemoveItem(sDescriptionValue)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Every entered-time row shows the remove icon.
    ''' </summary>
    Public Class SchedEnterTimeRemoveIconColumn
        Inherits Table.ColumnImageRowBased

        Private frm As frmOrderDetail
        Public Sub New(ByVal frm As frmOrderDetail)
            Me.frm = frm
        End Sub
        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String
            Return "IconUnchecked.gif"
        End Function

        ''' <summary>
        ''' Removes the clicked time by its column-0 text through RemoveListboxItem, passing the
        ''' time list's default text, then turns both time add buttons back on whatever state they
        ''' were in.
        ''' </summary>
        Private Sub SchedEnterTimeRemoveIcon_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim rowPointer As Table.Row = e.List(e.RowPointer)

            Dim iDescriptionField As Integer = 0
            Dim sDescriptionValue As String = e.List.Item(e.RowPointer).Item(iDescriptionField)
            frm.RemoveListboxItem(frm.lbxEnterTime, sDescriptionValue, iDescriptionField, frm.sSchedEnterTimeListDefaultText)

            frm.btnTimeAdd.Enabled = True
            frm.btnTimeRangeAdd.Enabled = True
        End Sub
    End Class

    ''' <summary>
    ''' Every entered-date row shows the remove icon.
    ''' </summary>
    Public Class SchedEnterDateRemoveIconColumn
        Inherits Table.ColumnImageRowBased

        Private frm As frmOrderDetail
        Public Sub New(ByVal frm As frmOrderDetail)
            Me.frm = frm
        End Sub
        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String
            Return "IconUnchecked.gif"
        End Function

        ''' <summary>
        ''' Same flow as the time column, but on lbxEnterDate with its default text, and it
        ''' re-enables the month-day and week-day add buttons.
        ''' </summary>
        Private Sub SchedEnterDateRemoveIcon_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim rowPointer As Table.Row = e.List(e.RowPointer)
            Dim iDescriptionField As Integer = 0
            Dim sDescriptionValue As String = e.List.Item(e.RowPointer).Item(iDescriptionField)
            frm.RemoveListboxItem(frm.lbxEnterDate, sDescriptionValue, iDescriptionField, frm.sSchedEnterMonthDateListDefaultText)

            frm.btnMonthDayAdd.Enabled = True
            frm.btnWeekDayAdd.Enabled = True
        End Sub
    End Class
#End Region

#Region "Monitoring"
    ''' <summary>
    ''' Every selected monitoring row shows the remove icon.
    ''' </summary>
    Public Class MonitorSelectedRemoveIconColumn
        Inherits Table.ColumnImageRowBased

        Private frm As frmOrderDetail
        Public Sub New(ByVal frm As frmOrderDetail)
            Me.frm = frm
        End Sub
        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String
            Return "IconUnchecked.gif"
        End Function

        ''' <summary>
        ''' Removes the clicked monitoring entry by its column-0 text; unlike the schedule columns,
        ''' no buttons are changed afterwards.
        ''' </summary>
        Private Sub MonitorSelectedRemoveIcon_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim rowPointer As Table.Row = e.List(e.RowPointer)
            Dim iDescriptionField As Integer = 0
            Dim sDescriptionValue As String = e.List.Item(e.RowPointer).Item(iDescriptionField)
            frm.RemoveListboxItem(frm.lbxMonSelect, sDescriptionValue, iDescriptionField, frm.sMonSelectListDefaultText)
        End Sub
    End Class
#End Region

#Region "DX"

#Region "DxSelect Arrows and Icons"
    ''' <summary>
    ''' Row 0 gets the disabled arrow because it cannot move higher; the click handler keeps the
    ''' same limit.
    ''' </summary>
    Private Class DxSelectedUpArrow
        Inherits Table.ColumnImage

        Public Overrides Function RetrieveExternal(ByVal list As Table.List, ByVal iPointer As Integer, ByVal row As Table.Row) As String
            If iPointer = 0 Then
                Return "IconArrowUpDisabled.gif"
            Else
                Return "IconArrowUp.gif"
            End If
        End Function

        ''' <summary>
        ''' Moves the clicked row up one place by removing it and inserting it at iPointer - 1.
        ''' Example: clicking row 2 of A, B, C gives A, C, B. OnNewContents then redraws the list so
        ''' the arrows reflect the new order.
        ''' </summary>
        Private Sub SequenceUp_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            ' Get the pressed row's pointer
            Dim iPointer As Integer = e.RowPointer

            ' Don't let the row be moved any higher
            If iPointer > 0 Then
                ' Get this row
                Dim row As Table.Row = e.List(iPointer)

                ' Remove the row from its current position
                e.List.Remove(row)

                ' Insert the row into its new position
                e.List.Insert(iPointer - 1, row)

                ' Trigger a refresh
                CType(e.lbxControl, ListBoxExt).OnNewContents()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The last row gets the disabled arrow because it cannot move lower.
    ''' </summary>
    Private Class DxSelectedDownArrow
        Inherits Table.ColumnImage

        Public Overrides Function RetrieveExternal(ByVal list As Table.List, ByVal iPointer As Integer, ByVal row As Table.Row) As String
            If iPointer = list.Count - 1 Then
                Return "IconArrowDownDisabled.gif"
            Else
                Return "IconArrowDown.gif"
            End If
        End Function

        ''' <summary>
        ''' Moves the clicked row down one place by removing it and inserting it at iPointer + 1.
        ''' Example: in a list of 3, row 0 moves to 1 while row 2 is left unchanged, because 2 is
        ''' not below Count - 1.
        ''' </summary>
        Private Sub SequenceDown_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            ' Get the pressed row's pointer
            Dim iPointer As Integer = e.RowPointer

            ' Don't let the row be moved any lower
            If iPointer < e.List.Count - 1 Then
                ' Get this row
                Dim row As Table.Row = e.List(iPointer)

                ' Remove the row from its current position
                e.List.Remove(row)

                ' Insert the row into its new position
                e.List.Insert(iPointer + 1, row)

                ' Trigger a refresh
                CType(e.lbxControl, ListBoxExt).OnNewContents()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Every selected Dx row shows the remove icon.
    ''' </summary>
    Public Class DxSelectedRemoveIconColumn
        Inherits Table.ColumnImageRowBased

        Private frm As frmOrderDetail
        Public Sub New(ByVal frm As frmOrderDetail)
            Me.frm = frm
        End Sub
        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String
            Return "IconUnchecked.gif"
        End Function

        ''' <summary>
        ''' Removes the clicked Dx by its column-0 code from lbxDxSelect, passing the Dx list's
        ''' default text to RemoveListboxItem.
        ''' </summary>
        Private Sub DxSelectedRemoveIcon_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            Dim rowPointer As Table.Row = e.List(e.RowPointer)
            Dim iDescriptionField As Integer = 0
            Dim sDescriptionValue As String = e.List.Item(e.RowPointer).Item(iDescriptionField)
            frm.RemoveListboxItem(frm.lbxDxSelect, sDescriptionValue, iDescriptionField, frm.sDxHxListDefaultText)
        End Sub
    End Class

    ''' <summary>
    ''' Column 7 is converted with Helper.ConvBool, with False passed as its fallback; the primary
    ''' icon shows only when that yields True, and an empty name otherwise.
    ''' </summary>
    Private Class DxHxPrimaryArrow
        Inherits Table.ColumnImage

        Public Overrides Function RetrieveExternal(ByVal list As Table.List, ByVal iRowPointer As Integer, ByVal row As Table.Row) As String
            If Helper.ConvBool(row(7), False) Then
                Return "IconDxPrimary.gif"
            Else
                Return ""
            End If
        End Function
    End Class
#End Region

#Region "DxLibrary List Control"
    ''' <summary>
    ''' LibraryType "1" or "9" marks a row used for navigation, so the list is reloaded with that
    ''' row's parent id; any other type is a Dx and is offered to the selected list. The selection
    ''' is cleared on both paths so a later tap on the same row changes the selection again.
    ''' </summary>
    Private Sub lbxDxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxDxLibrary.SelectedIndexChanged
        Dim row As Row = lbxDxLibrary.List.Item(lbxDxLibrary.SelectedRow)
        Dim sDxLibraryType As String = row.Item(DxLibraryFilterFields.LibraryType)
        If sDxLibraryType = "1" Or sDxLibraryType = "9" Then
            ' Navigate into this supergroup or upwards
            Dim sDxSupergroupID As String = row.Item(DxLibraryFilterFields.Library_ParentID)
            NewDxLibraryListQuery(sDxSupergroupID)
        Else
            ' Add this Dx to the selection list
            Dim sICD9_Code As String = row.Item(DxLibraryFilterFields.ICD9_Code)
            Dim sICD9_Desc As String = row.Item(DxLibraryFilterFields.ICD9_Desc)

            'strip surrounding spaces
            sICD9_Code = sICD9_Code.Trim

            ' The code is trimmed before this check so the lookup and the added entry use the same
            ' text; AddNewDxToList runs only when ItemExistsInSelectList returns True for column
            ' 0.
            If ItemExistsInSelectList(lbxDxSelect.List, sICD9_Code, 0, "diagnosis") Then
                AddNewDxToList(sICD9_Code, sICD9_Desc, True)
            End If
        End If
        lbxDxLibrary.UnselectAll()
    End Sub
#End Region

#Region "DxSearch List Control"
    ''' <summary>
    ''' Search rows hold the code in column 0 and the description in column 1, unlike library rows,
    ''' which use DxLibraryFilterFields.
    ''' </summary>
    Private Sub lbxDxSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxDxSearch.SelectedIndexChanged
        Dim row As Row = lbxDxSearch.List.Item(lbxDxSearch.SelectedRow)
        Dim sICD9_Code As String = row.Item(0)
        Dim sICD9_Desc As String = row.Item(1)
        'strip surrounding spaces
        sICD9_Code = sICD9_Code.Trim

        ' Trimmed for the same reason as the library path, and the selection is cleared
        ' afterwards.
        If ItemExistsInSelectList(lbxDxSelect.List, sICD9_Code, 0, "diagnosis") Then AddNewDxToList(sICD9_Code, sICD9_Desc, True)
        lbxDxSearch.UnselectAll()
    End Sub
#End Region

#Region "DxSearchCode Field"
    ''' <summary>
    ''' The placeholder text is cleared when the field gains focus, so typing starts on an empty
    ''' field.
    ''' </summary>
    Private Sub txtDxCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDxCode.GotFocus
        If txtDxCode.Text = sDxCodeFieldDefaultText Then
            txtDxCode.Text = ""
        End If
    End Sub
    Private Sub txtDxCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDxCode.LostFocus
        ' The placeholder is restored on an empty field only once bPageLoaded is set, so during
        ' loading the field can stay empty.
        If bPageLoaded And txtDxCode.Text = "" Then
            txtDxCode.Text = sDxCodeFieldDefaultText
        End If
    End Sub
    ''' <summary>
    ''' Any non-empty text shows the basic search instructions, including the placeholder restored
    ''' by LostFocus, since that also raises TextChanged.
    ''' </summary>
    Private Sub txtDxCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDxCode.TextChanged
        If txtDxCode.Text <> "" Then
            'if they put anything in text or code, then give helper text 
            lbxDxSearch.DisplayHelperText(sSearchInstrBasic)
        End If
    End Sub
#End Region

#Region "DxSearchText Field"
    ''' <summary>
    ''' Same rule as the code field: any text, placeholder included, shows the basic search
    ''' instructions.
    ''' </summary>
    Private Sub txtDxDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDxDesc.TextChanged
        If txtDxDesc.Text <> "" Then
            'if they put anything in text or code, then give helper text 
            lbxDxSearch.DisplayHelperText(sSearchInstrBasic)
        End If
    End Sub
    ''' <summary>
    ''' Clears the description placeholder on focus, mirroring the code field.
    ''' </summary>
    Private Sub txtDxDesc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDxDesc.GotFocus
        If txtDxDesc.Text = sDxDescFieldDefaultText Then
            txtDxDesc.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Restores the description placeholder only after the page has loaded.
    ''' </summary>
    Private Sub txtDxDesc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDxDesc.LostFocus
        If bPageLoaded And txtDxDesc.Text = "" Then
            txtDxDesc.Text = sDxDescFieldDefaultText
        End If
    End Sub
#End Region

#Region "DxSearch"
    ''' <summary>
    ''' Runs a new search from the current code and description fields.
    ''' </summary>
    Private Sub btnDxSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDxSearch.Click
        NewDxSearchListQuery()
    End Sub
#End Region

    ''' <summary>
    ''' Type "1" shows a down arrow and type "9" an up arrow, the same two types that
    ''' lbxDxLibrary_SelectedIndexChanged treats as navigation; Dx rows get no icon.
    ''' </summary>
    Private Class DxLibraryNavIconColumn
        Inherits Table.ColumnImage

        Public Overrides Function RetrieveExternal(ByVal list As Table.List, ByVal iRowPointer As Integer, ByVal row As Table.Row) As String
            Dim sType As String = row.Item(DxLibraryFilterFields.LibraryType)
            If sType = "1" Then
                Return "IconArrowDown.gif"
            ElseIf sType = "9" Then
                Return "IconArrowUp.gif"
            Else
                Return ""
            End If
        End Function
    End Class
#End Region

#Region "Page Navigation"

    ''' <summary>
    ''' Leaves only after ConfirmClose agrees. The caller is matched by type name: request details
    ''' is redisplayed and order history is shown through FormRunner. Any other caller type gets an
    ''' error box and the form stays. Without a caller it returns to frmOrderSelect. FormLock runs
    ''' before each handoff.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        'Exit if not to confirm close
        If Not ConfirmClose() Then Exit Sub
        'Back goes to the calling form depending on calling form
        If frmCallingForm IsNot Nothing Then
            If frmCallingForm.GetType().Name = "frmRequestDetails" Then
                FormLock()
                Call frmRequestDetails.RedisplayForm()
                Return
            ElseIf frmCallingForm.GetType().Name = "frmResidentOrderHistory" Then
                FormLock()
                FormRunner.DisplayForm(GetType(frmResidentOrderHistory))
                Return
            Else
                MsgBox("Invalid frmCallingForm type.", MsgBoxStyle.Critical, "Error")
                Return
            End If
        Else
            FormLock()
            frmOrderSelect.RedisplayForm(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same confirmation and caller matching as Back, but it also calls SuspendValidations before
    ''' leaving. Without a caller it opens the resident search with "Next" and "Order" instead of
    ''' the order select form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Exit if not to confirm close
        If Not ConfirmClose() Then Exit Sub
        'Cancel goes to the calling form, or to the resident search
        If frmCallingForm IsNot Nothing Then
            If frmCallingForm.GetType().Name = "frmResidentOrderHistory" Then
                FormLock()
                SuspendValidations()
                FormRunner.DisplayForm(GetType(frmResidentOrderHistory))
                Return
            ElseIf frmCallingForm.GetType().Name = "frmRequestDetails" Then
                FormLock()
                SuspendValidations()
                Call frmRequestDetails.RedisplayForm()
                Return
            Else
                MsgBox("Invalid frmCallingForm type.", MsgBoxStyle.Critical, "Error")
                Return
            End If
        Else
            FormLock()
            SuspendValidations()
            frmResidentSearch.DisplayResidentSearchForm("Next", "Order")
        End If
    End Sub

    ''' <summary>
    ''' Locks this form and opens the alert form with the order and this form's class name.
    ''' </summary>
    Private Sub btnDUR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDUR.Click
        FormLock()
        Call frmDURAlert.DisplayForm(myOrder, Me.GetType.Name)
    End Sub

    ''' <summary>
    ''' Locks this form and opens the drug alternatives form with the order and this form's class
    ''' name.
    ''' </summary>
    Private Sub btnAlt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAlt.Click
        FormLock()
        Call frmDrugAlt.DisplayForm(myOrder, Me.GetType.Name)
    End Sub

    ''' <summary>
    ''' Collects every missing requirement into one message before saving anything. The medication,
    ''' free-text and rehab checks are one ElseIf chain, so one of them can report per click. Within
    ''' rehab, only the first missing of discipline, service and detail is reported.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

        Dim sErrorMsg As New System.Text.StringBuilder

        'Handle whether it is a medication or non-med order (sig vs detail)
        If myOrder.IsMedication And txtSIG.Text = "" Then
            sErrorMsg.Append(sSIGTabName & " Tab:" & vbCrLf)
            sErrorMsg.Append("- SIG required" & vbCrLf)
        ElseIf Not myOrder.IsMedication And Not myOrder.IsRehab And (txtOrderDetail.Text = "" Or txtOrderDetail.Text = strNonMedOrderDetailHelpText) Then
            ' Validate the free text order detail
            sErrorMsg.Append(sDetailTabName & " Tab:" & vbCrLf)
            sErrorMsg.Append("- Order Detail required" & vbCrLf)
        ElseIf myOrder.IsRehab Then
            ' SelectedRow below 1 counts as no choice, so row 0 of the combo is treated as empty
            ' as well as no selection.
            If cbxDiscipline.SelectedRow < 1 Then
                ' Validate presence of Discipline
                sErrorMsg.Append(sDetailTabName & " Tab:" & vbCrLf)
                sErrorMsg.Append("- Discipline required" & vbCrLf)
            ElseIf cbxService.SelectedRow < 1 Then
                ' Validate presence of Service (Evaluate/Treat)
                sErrorMsg.Append(sDetailTabName & " Tab:" & vbCrLf)
                sErrorMsg.Append("- Service required" & vbCrLf)
            ElseIf lblDetails.ForeColor.Equals(System.Drawing.Color.Red) And txtOrderDetail.Text = "" Then
                ' Validate the free text order detail
                sErrorMsg.Append(sDetailTabName & " Tab:" & vbCrLf)
                sErrorMsg.Append("- Order Detail required" & vbCrLf)
            End If
        End If

        'Schedule tab requirement
        If myOrder.SchedRequired And lbxSchedSelect.List Is Nothing Then
            ' The schedule and Dx requirements test only whether the list object is Nothing.
            sErrorMsg.Append(sSchedTabName & " Tab:" & vbCrLf)
            sErrorMsg.Append("- Schedule required" & vbCrLf)
        End If

        'Dx tab requirement
        If myOrder.DxRequired And lbxDxSelect.List Is Nothing Then
            sErrorMsg.Append(sDxFindTabName & " Tab:" & vbCrLf)
            sErrorMsg.Append("- Dx/Findings required" & vbCrLf)
        End If

        '-If anything is not entered, show error message
        If sErrorMsg.Length <> 0 Then
            ' Shows every gathered message at once; nothing is written to myOrder and the form
            ' stays open.
            MsgBox(sErrorMsg.ToString, MsgBoxStyle.OkOnly, "Missing Information")
        Else
            'Store Order Detail info in front end variables
            myOrder.ClinicalOrderRx_SIG = txtSIG.Text
            ' Medication orders store the drug description as their detail; other orders store the
            ' free text field.
            If myOrder.IsMedication Then
                myOrder.ClinicalOrder_Detail = myOrder.DrugDesc
            Else
                myOrder.ClinicalOrder_Detail = txtOrderDetail.Text
            End If
            myOrder.ClinicalOrder_Protocol = txtProtocol.Text
            myOrder.ClinicalOrder_ClinicalFindings = txtFindings.Text

            ' In Visual Basic, "As New" after a comma-separated list creates a separate builder
            ' for each name.
            Dim sbTmpMonDespList, sbTmpMonCodeList As New System.Text.StringBuilder
            If lbxMonSelect.List IsNot Nothing Then
                'Build the Monitoring Description and Code lists with pipe | and comma , separators
                'Monitoring Desc will have notes in parentheses after the monitoring type description
                Dim MonRow As Table.Row
                Dim iRowPointer As Integer
                ' Each row appends its description with any note in parentheses, and its code
                ' joined to the note by "|". Example: code "BP", description "Blood pressure",
                ' note "daily" gives "Blood pressure (daily); " and "BP|daily,". A row without a
                ' note gives "Pulse; " and "P|,", so the code list always carries the pipe.
                For iRowPointer = 0 To lbxMonSelect.List.Count - 1
                    MonRow = lbxMonSelect.List(iRowPointer)
                    'Build Desc
                    sbTmpMonDespList.Append(MonRow(2)) 'Description is in second column
                    'Build Code
                    sbTmpMonCodeList.Append(MonRow(1)) 'Code is in first column
                    If MonRow(3) <> "" Then  'Note is in third column
                        sbTmpMonDespList.Append(" (" & MonRow(3) & ")")
                    End If
                    sbTmpMonCodeList.Append("|" & MonRow(3))
                    sbTmpMonDespList.Append("; ")
                    sbTmpMonCodeList.Append(",")
                Next
            End If
            'Build the Dx Description and Code lists with ; and , separators
            '          And with hyphen delimeters between columns
            Dim strDxFindDetails As New System.Text.StringBuilder
            Dim strDxList As New System.Text.StringBuilder
            If lbxDxSelect.List IsNot Nothing Then
                Dim DxRow As Row
                Dim iRowPointer As Integer
                ' Each Dx adds "code-description; " to the details and "code," to the code list.
                ' Example: rows A1/Alpha and B2/Beta give "A1-Alpha; B2-Beta; " and "A1,B2,".
                ' Findings are appended on a new line only inside this block, so they are left out
                ' when the Dx list is Nothing.
                For iRowPointer = 0 To lbxDxSelect.List.Count - 1
                    DxRow = lbxDxSelect.List(iRowPointer)
                    'Build Number-code and description in strDxFindDetails
                    strDxFindDetails.Append(DxRow(0) & "-" & DxRow(1))
                    'build codes in strDxList
                    strDxList.Append(DxRow(0))
                    strDxFindDetails.Append("; ")
                    strDxList.Append(",")
                Next
                If txtFindings.Text <> "" Then
                    strDxFindDetails.Append(vbCrLf & "Findings: " & txtFindings.Text)
                End If
            End If

            'Update values in myOrder
            myOrder.Monitor_Desc = sbTmpMonDespList.ToString.Trim
            ' Only the description strings are trimmed, which drops the final space but keeps the
            ' last ";"; the code lists keep their trailing comma.
            myOrder.ClinicalMonitor_List = sbTmpMonCodeList.ToString
            myOrder.DxFind_Desc = strDxFindDetails.ToString.Trim
            myOrder.DxList = strDxList.ToString
            'Parse Text or Description out of the Rehab Fields (Discipline, Service, DurationType)
            myOrder.ClinicalOrderRehab_Discipline = cbxDiscipline.List(cbxDiscipline.SelectedRow).Item(0)
            myOrder.ClinicalOrderRehab_Service = cbxService.List(cbxService.SelectedRow).Item(0)
            myOrder.ClinicalOrderRehab_Duration = txtRehabDuration.Text
            ' Duration type falls back to an empty string unless a row past 0 is chosen; IIf
            ' returns Object, hence the ToString.
            myOrder.ClinicalOrderRehab_DurationType = IIf(cbxDurationType.SelectedRow > 0, cbxDurationType.List(cbxDurationType.SelectedRow).Item(0), "").ToString
            myOrder.ClinicalOrderRehab_Precaution = txtPrecaution.Text

            'external values (ID and LookupText)
            myOrder.ClinicalOrderRehab_Discipline_External = cbxDiscipline.List(cbxDiscipline.SelectedRow).Item(1)
            myOrder.ClinicalOrderRehab_Service_External = cbxService.List(cbxService.SelectedRow).Item(1)
            myOrder.ClinicalOrderRehab_DurationType_External = IIf(cbxDurationType.SelectedRow > 0, cbxDurationType.List(cbxDurationType.SelectedRow).Item(1), "").ToString

            ' Go to the OrderConfirm form
            FormLock()
            ' The order is handed to the confirmation form together with the caller, so the caller
            ' travels with the order.
            frmOrderConfirm.DisplayForm(myOrder, frmCallingForm)
        End If
    End Sub

#End Region

#Region "NumberPad"
    ''' <summary>
    ''' Places the pad below the target, with its right side 61 pixels left of the field's right
    ''' edge. Example: Left 100, Width 50, Top 200, Height 20 gives iLeft 89 and iTop 220; since 220
    ''' + 81 exceeds 267, the pad moves above the field to iTop 119.
    ''' </summary>
    Public Sub ActivateNumPad(ByVal ctl As TextBoxExt)
        txtNumPadTarget = ctl
        Dim iLeft As Integer
        Dim iTop As Integer = txtNumPadTarget.Top + txtNumPadTarget.Height
        iLeft = txtNumPadTarget.Left + txtNumPadTarget.Width - 61

        ' Keep the pad on screen
        If iLeft < 0 Then
            iLeft = 0
        End If
        If iTop + 81 > 267 Then
            iTop = txtNumPadTarget.Top - 81
        End If

        pbxNumPad.Top = iTop
        pbxNumPad.Left = iLeft
        pbxNumPad.Visible = True
        pbxNumPad.BringToFront()
    End Sub

    ''' <summary>
    ''' Edits the targeted box at its cursor. Any selection is deleted first, so a key replaces the
    ''' selection, and backspace with a selection only deletes that selection. Example: text "12.5"
    ''' with the cursor at 4 and input "&lt;" gives "12." with the cursor at 3.
    ''' </summary>
    Private Sub HandleInput(ByVal strInput As String)
        Dim iCursorPosition As Integer = txtNumPadTarget.SelectionStart
        Dim iSelectionLength As Integer = txtNumPadTarget.SelectionLength
        Dim iTextLength As Integer = txtNumPadTarget.TextLength

        ' Remove selected text, if any
        If iSelectionLength > 0 Then
            txtNumPadTarget.Text = txtNumPadTarget.Text.Remove(iCursorPosition, iSelectionLength)
        End If

        ' Handle incoming data
        If strInput = "<" Then
            ' Backspace - Remove character before cursor, if cursor is beyond position 0, and text exists
            If iSelectionLength > 0 Then
                txtNumPadTarget.SelectionStart = iCursorPosition
            ElseIf iTextLength > 0 And iCursorPosition > 0 Then
                txtNumPadTarget.Text = txtNumPadTarget.Text.Remove(iCursorPosition - 1, 1)
                txtNumPadTarget.SelectionStart = iCursorPosition - 1
            End If
        Else
            ' Ignore a period in an integer field or when the text already has one
            If strInput = "." And (txtNumPadTarget.Validation = "Int" Or InStr(txtNumPadTarget.Text, ".") <> 0) Then Exit Sub
            ' Insert the character at the cursor
            txtNumPadTarget.Text = txtNumPadTarget.Text.Insert(iCursorPosition, strInput)
            txtNumPadTarget.SelectionStart = iCursorPosition + 1
        End If
    End Sub

    ''' <summary>
    ''' Maps the press into a grid of 20-pixel cells, three across and four down. Any x of 40 or
    ''' more counts as the third column and any y of 60 or more as the bottom row of 0, "." and
    ''' backspace. Example: (25, 45) gives row three, column two, so "2".
    ''' </summary>
    Private Sub pbxNumPad_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbxNumPad.MouseDown
        bMouseDown = True
        Dim iX As Integer = e.X
        Dim iY As Integer = e.Y

        ' Find the pressed key from the position on the pad
        If iY < 20 Then
            If iX < 20 Then
                sNumKey = "7"
            ElseIf iX < 40 Then
                sNumKey = "8"
            Else
                sNumKey = "9"
            End If
        ElseIf iY < 40 Then
            If iX < 20 Then
                sNumKey = "4"
            ElseIf iX < 40 Then
                sNumKey = "5"
            Else
                sNumKey = "6"
            End If
        ElseIf iY < 60 Then
            If iX < 20 Then
                sNumKey = "1"
            ElseIf iX < 40 Then
                sNumKey = "2"
            Else
                sNumKey = "3"
            End If
        ElseIf iX < 20 Then
            sNumKey = "0"
        ElseIf iX < 40 Then
            sNumKey = "."
        Else
            sNumKey = "<"
        End If
        ' Repaints now so the pressed key is drawn while the button is held.
        pbxNumPad.Invalidate()
    End Sub

    ''' <summary>
    ''' Clears the pressed flag and repaints, then sends the key chosen on mouse down, so where the
    ''' release happens has no effect.
    ''' </summary>
    Private Sub pbxNumPad_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbxNumPad.MouseUp
        bMouseDown = False
        pbxNumPad.Invalidate()
        HandleInput(sNumKey)
    End Sub

    ''' <summary>
    ''' Each key's cell origin is its 20-pixel grid position plus 1; "5" maps to (21, 21) and "&lt;"
    ''' to (41, 61). While pressed, the 19 by 19 region at that spot of imgNumPad is drawn at the
    ''' same place on the pad. With no key matched, both offsets stay 0.
    ''' </summary>
    Private Sub pbxNumPad_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbxNumPad.Paint
        Dim iLeft, iTop As Integer
        Dim rectKey As Rectangle

        ' Locate the pressed key on the pad image
        Select Case sNumKey
            Case "7"
                iTop = 1
                iLeft = 1
            Case "8"
                iTop = 1
                iLeft = 21
            Case "9"
                iTop = 1
                iLeft = 41
            Case "4"
                iTop = 21
                iLeft = 1
            Case "5"
                iTop = 21
                iLeft = 21
            Case "6"
                iTop = 21
                iLeft = 41
            Case "1"
                iTop = 41
                iLeft = 1
            Case "2"
                iTop = 41
                iLeft = 21
            Case "3"
                iTop = 41
                iLeft = 41
            Case "0"
                iTop = 61
                iLeft = 1
            Case "."
                iTop = 61
                iLeft = 21
            Case "<"
                iTop = 61
                iLeft = 41
        End Select

        ' Draw the pressed key
        If bMouseDown Then
            rectKey = New Rectangle(iLeft, iTop, 19, 19)
            e.Graphics.DrawImage(imgNumPad, rectKey, rectKey, GraphicsUnit.Pixel)
        End If
    End Sub
#End Region

End Class
