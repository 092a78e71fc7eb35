Option Explicit On 

Public Class frmMessageList
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.Toolbar.IToolbarHome, RENBEBEX.Classes.FormTypes.IFormReusable


    ' The row chosen to view
    Private m_SelectedMessage_Row As RENBEBEX.Classes.Table.Row


    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."

    ' Enums for listing-level transactions
    Private Enum listEnumRow
        MessageID = 0
        Message_SendDateTime = 1
        MessageSender = 2
        MessageSubject = 3
        MessagePriority = 4
        MessageType = 5
        NumFields = 6
    End Enum

    'Holds the type of messages that are displayed in the list box
    Public Enum MessageListStatus
        MessageListUnviewed = 1
        MessageListViewed = 2
        MessageListSent = 100
    End Enum

    'parameter indexes for MessageQuery transaction parameters
    Public Enum MessageQueryResponseParams
        ErrorCode = 0
        ErrorText
        SessionStatus
        MoreFlag
        MessageData
        WritePermissionStr
        NumFields
    End Enum

    Private bSuppressAutoTrans As Boolean = False
    Private bOpeningNoTrans As Boolean = False
    ' Keeps track of if the form is being opened for the first time 
    Private openingFromHome As Boolean = True
    Private pageNumber As Integer
    Private moreFlag As Boolean

    'Shared data tracking if user has write permission
    Public Shared writePermissionStr As String
    ' Inner class which does actual opening
    Private Class FormOpener
        Private dontRunTrans As Boolean

        Public Sub New(ByVal dontRunTrans As Boolean)
            Me.dontRunTrans = dontRunTrans
            Dim formRunner As Classes.FormRunner = Classes.FormRunner.GetFormRunner(GetType(frmMessageList))
            ' The callback receives the displayed form, so the flag is set on that instance.
            formRunner.SetOnFormDisplay(AddressOf OnFormDisplay)
            formRunner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As Classes.FormRunner)
            Dim newForm As frmMessageList = CType(formRunner.GetForm, frmMessageList)
            newForm.bSuppressAutoTrans = dontRunTrans
        End Sub
    End Class

    ' Column that shows the message status icon.  Set the image if high priority.
    Private Class ColumnStatusIcon
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String

            ' Only priority "1" gets an icon. A missing or other value shows none.
            If IsNothing(row(listEnumRow.MessagePriority)) Then
                Return Nothing
            End If

            Dim strPriority As String = row(listEnumRow.MessagePriority)

            Select Case strPriority
                Case "1" 'High Priority
                    Return "IconDur2.gif"
                Case Else
                    Return Nothing
            End Select

        End Function

        ' Column -- For status
        Private Sub Status_ColumnMouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            ' Don't change the highlight
            e.Cancel = True

            ' Get the priority type
            Dim row As RENBEBEX.Classes.Table.Row = e.List.Item(e.RowPointer)
            Dim iMsgPriority As Integer = CInt(row(4))
            Dim strPriorityText As String = ""
            Select Case iMsgPriority
                Case 1
                    strPriorityText = "High Priority"
            End Select

            ' If it's high priority, show a message box 
            If strPriorityText <> "" Then
                MsgBox(strPriorityText, MsgBoxStyle.OkOnly, "Message Priority")
                e.lbxControl.Focus()
                Return
            End If
        End Sub
    End Class


    ' Autofit will automatically set the size of the column
    ' There ia no need to set a specific width
    Public Class ColumnDisplayDate
        Inherits RENBEBEX.Classes.Table.ColumnTextRowBased
        Public Sub New()
            MyBase.New("Date", 36)
        End Sub

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String

            Dim strDate As String = RENBEBEX.Classes.Helper.ConvString(row(1), "")
            If strDate <> "" Then
                ' The list shows only month and day. The full time is shown in the detail panel.
                strDate = DateTime.Parse(strDate).ToString("MM/dd")
            End If
            Return strDate
        End Function
    End Class

    Public Shared Sub DisplayForm(ByVal dontRunTrans As Boolean)
        Dim opener As New FormOpener(dontRunTrans)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call


        lbxMessages.Columns = New Classes.Table.Columns
        lbxMessages.Columns.Add(New ColumnStatusIcon)
        lbxMessages.Columns.Add(New ColumnDisplayDate)
        lbxMessages.Columns.Add(New Classes.Table.ColumnTextSimple("Message Sender", 2, 84))
        ' With the designer width of 232, this leaves 63 pixels for the subject.
        lbxMessages.Columns.Add(New Classes.Table.ColumnTextSimple("Message Subject", 3, CInt(lbxMessages.Width - 169)))

        cmbStatus.Columns = New Classes.Table.Columns
        ' Both combos are 144 wide, so this gives the same 122-pixel column as the date-period
        ' combo.
        cmbStatus.Columns.Add(New Classes.Table.ColumnTextSimple("Date Period", 0, CInt(cmbDatePeriod.Width - 22)))

        Dim options() As String = New String(2) {"Unviewed", "Viewed", "Sent"}
        cmbStatus.List = New Classes.Table.List(options)
        ' PreDisplay resets this to the first row when the form is opened from home.
        cmbStatus.SelectedRow = 1

        cmbDatePeriod.Columns = New Classes.Table.Columns
        cmbDatePeriod.Columns.Add(New Classes.Table.ColumnTextSimple("Date Period", 0, CInt(cmbDatePeriod.Width - 22)))

        options = New String(3) {"Today", "Yesterday", "This week", "Last week"}
        cmbDatePeriod.List = New Classes.Table.List(options)
        cmbDatePeriod.SelectedRow = 1
    End Sub

    ' Gets called when we return from a form covering us,
    ' but we didn't leave the form.
    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

    ' We're about to be displayed.  Do a transaction.
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay

        ' When the opener asked for no transaction, nothing is queried and openingFromHome is left
        ' as it was.
        If bSuppressAutoTrans Then
            Return
        End If

        ' perform new message query search for home
        If openingFromHome Then
            ' Set things to unsearched
            bOpeningNoTrans = True
            cmbStatus.SelectedRow = 0
            cmbDatePeriod.SelectedRow = 0
            bOpeningNoTrans = False

            cmbDatePeriod.Hide()
            lblDatePeriod.Hide()
        End If

        PerformNewMessageQuery()

        ' Change so form no longer being opened
        openingFromHome = False
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        RENBEBEX.Classes.FormRunner.DisplayForm(GetType(frmHome))
        ' form being re-opened
        openingFromHome = True
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        ' No row is selected, so there is nothing to view.
        If lbxMessages.SelectedRow = -1 Then
            Return
        End If

        PerformView()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' if they have no error immediately display, otherwise
        ' tell them that they don't have write permissions
        If writePermissionStr = "" Then
            FormLock()
            frmMessageAdd.DisplayForm()
        Else
            MainHelper.PermissionDenied(writePermissionStr)
        End If
    End Sub

    '  If the first status is selected, the date period is hidden;
    '  for the other statuses it is shown.
    Private Sub cmbStatus_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStatus.ItemActivated

        Dim iRow As Integer = CType(e, RENBEBEX.Classes.Controls.ItemEventArgs).iRowPointer
        If iRow = 0 Then
            ' Hide the date period
            cmbDatePeriod.Hide()
            lblDatePeriod.Hide()
        Else
            cmbDatePeriod.Show()
            lblDatePeriod.Show()
        End If

        If Not bOpeningNoTrans Then
            PerformNewMessageQuery()
        End If
    End Sub

    Private Sub cmbDatePeriod_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatePeriod.ItemActivated
        If Not bOpeningNoTrans Then
            PerformNewMessageQuery()
        End If
    End Sub

    ' Does the transaction for something new
    Private Sub PerformNewMessageQuery()
        lbxMessages.DisplayHelperText("")
        ' Resetting to page 0 makes the response replace the list instead of appending to the old
        ' results.
        pageNumber = 0
        PrepareForTrans()
        PerformMessageQuery()
    End Sub

    ' Actually query for the thing
    Private Sub PerformMessageQuery()

        Dim iDatePeriod As Integer
        Dim iFolder As Integer
        Dim trans As RENBEBEX.Classes.Comm.Transaction = New RENBEBEX.Classes.Comm.Transaction("MessageQuery", 5, 6)

        trans.setParameter(2, pageNumber)

        ' Combo rows map to server folder codes. Sent is 100, not 3, and an unknown row falls back
        ' to Unviewed.
        Select Case cmbStatus.SelectedRow
            Case 0
                iFolder = MessageListStatus.MessageListUnviewed
            Case 1
                iFolder = MessageListStatus.MessageListViewed
            Case 2
                iFolder = MessageListStatus.MessageListSent
            Case Else
                iFolder = MessageListStatus.MessageListUnviewed
        End Select
        trans.setParameter(3, iFolder)

        ' The date-period row index is sent as is, so reordering the options changes what the
        ' server receives. No selection is sent as 0, the first option.
        If cmbDatePeriod.SelectedRow = -1 Then
            iDatePeriod = 0
        Else
            iDatePeriod = cmbDatePeriod.SelectedRow
        End If
        trans.setParameter(4, iDatePeriod)

        ' Each returned row carries NumFields (6) fields, read by position through listEnumRow.
        trans.setParamIn(4, New Classes.Comm.ParamList(50, listEnumRow.NumFields))
        trans.run(Me, AddressOf MessageQueryResponse)

    End Sub

    Private Sub MessageQueryResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)

        ' If an error occurred inform the user
        If trans.getErrorCode() <> "0" Then

            ' Finished transaction
            FinishedTrans()

            ' Flag the error to the user 
            If trans.getErrorText() <> "" Then
                MsgBox("Message search failed - error was: " & trans.getErrorText, Nothing, "Message Query Failed")
            Else
                MsgBox("Message search failed - unknown error", Nothing, "Message Query Failed")
            End If

            Return
        End If

        ' Transaction Succeeded; check the session status
        If (trans.getSessionInvalid() = "3") Then
            FinishedTrans()

            MainHelper.PermissionDenied(trans.getErrorText)
            ' Return to Home form
            FormLock()
            RENBEBEX.Classes.FormRunner.DisplayForm(GetType(frmHome))
            Return
        End If

        ' Interpret the contents
        writePermissionStr = trans.getParameter(MessageQueryResponseParams.WritePermissionStr).ToString()
        moreFlag = trans.getBoolParameter(MessageQueryResponseParams.MoreFlag, False)

        Dim theList As RENBEBEX.Classes.Table.List = trans.getParameter(MessageQueryResponseParams.MessageData)
        ' On an empty first page the helper text is shown and the detail panel is cleared. An empty
        ' later page only drops the searching row. moreFlag is not acted on.
        If theList.Count <= 0 Then
            If pageNumber > 0 Then
                'Get rid of the 'searching message row
                lbxMessages.List.RemoveAt(lbxMessages.List.Count - 1)
                lbxMessages.List = lbxMessages.List
            Else
                SetMessageSearchHelper(strNoResults)
            End If
            FinishedTrans()
            Return
        End If

        If moreFlag Then
            ' The count handed to the list is derived from this page's size, not reported by the
            ' server. A 60-row page gives 60 - 25 = 35, while a 40-row page gives 15, which is
            ' under 25, so half the page (20) is used instead. Rows already shown are added on
            ' later pages.
            Dim count As Integer = theList.Count - 25
            If count < 25 Then
                count = CInt(0.5 * theList.Count)
            End If
            If Not IsNothing(lbxMessages.List) Then
                count += lbxMessages.List.Count
            End If

            lbxMessages.SetAdditionalRowsAvailable(count, AddressOf MessageQueryRequestNewPage)
            ' The placeholder row is appended only when more pages exist, so it is always the last
            ' row whenever a next page is requested.
            theList.Add(New Classes.Table.RowMessage("Searching Message", CInt(lbxMessages.Width - 20), strSearching))
        End If

        ' Page 0 replaces the list and selects its first row. Later pages append to what is
        ' already shown.
        If pageNumber = 0 Then
            'update them to the message list
            lbxMessages.List = theList
            lbxMessages.ClickItem(0)
            lbxMessages.Focus()
        Else
            'Get rid of the 'searching message row
            lbxMessages.List.RemoveAt(lbxMessages.List.Count - 1)
            lbxMessages.AddList(theList)
        End If
        FinishedTrans()
    End Sub

    Private Sub MessageQueryRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)
        pageNumber += 1
        PerformMessageQuery()
    End Sub

    Private Sub SetMessageSearchHelper(ByVal strText As String)
        lbxMessages.DisplayHelperText(strText)
        SetMessageDetailData(Nothing)
    End Sub

    'get the data about the selected message.
    Private Sub SetMessageDetailData(ByVal Row As RENBEBEX.Classes.Table.Row)

        m_SelectedMessage_Row = Row

        If IsNothing(Row) Then
            lblMessageTimeValue.Text = ""
            lblMessageSubjectValue.Text = ""
            btnView.Enabled = False
        Else
            If Row(1) <> "" Then
                ' An empty send time leaves the label blank instead of parsing.
                lblMessageTimeValue.Text = DateTime.Parse(Row(1)).ToString("h:mm tt MM/dd/yy")
            Else
                lblMessageTimeValue.Text = ""
            End If
            lblMessageSubjectValue.Text = Row(3)
            btnView.Enabled = True
        End If

    End Sub

    Private Sub lbxMessages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxMessages.SelectedIndexChanged
        Dim iRowPointer As Integer = CType(e, RENBEBEX.Classes.Controls.ItemEventArgs).iRowPointer
        ' A negative pointer leaves the detail panel showing the previous row.
        If iRowPointer < 0 Then
            Return
        End If

        m_SelectedMessage_Row = lbxMessages.List(iRowPointer)
        SetMessageDetailData(m_SelectedMessage_Row)

    End Sub

    'Open the Standard Message View screen to view the selected message
    Private Sub PerformView()
        Dim dontRunTrans As Boolean
        FormLock()

        ' Column 5 holds the message type. Only Standard and Broadcast have a view form.
        Dim mType As MessageType = CType(CInt(m_SelectedMessage_Row(5)), MessageType)

        Select Case mType
            Case MessageType.Standard, MessageType.Broadcast
                ' Messages opened from the Sent folder are viewed without running a transaction.
                If (cmbStatus.SelectedRow = 2) Then
                    dontRunTrans = True
                Else
                    dontRunTrans = False
                End If

                frmMessageDetailStandard.DisplayForm(Convert.ToInt64(m_SelectedMessage_Row(0)), RENBEBEX.Classes.Helper.ConvBool(m_SelectedMessage_Row(4), False), CInt(m_SelectedMessage_Row(5)), dontRunTrans)
            Case Else
                ' The lock taken above is released only here, since no other form is opened.
                FormUnlock()
                MsgBox("No form for message type " & CStr(CInt(mType)))
        End Select


    End Sub

End Class
