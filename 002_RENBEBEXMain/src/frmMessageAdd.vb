' Lets the user compose a message to another user and send it to a server. A nested opener shows
' the form through the shared FormRunner and uses a display callback to copy the subject and
' recipient onto it. AfterDisplay then fills the subject, applies the recipient and asks the
' server for the list of possible recipients. When that list arrives, the recipient is applied
' again so it can be matched to a row. Send validates the page and posts a MessageAdd transaction,
' and a successful reply returns the user to the message list.
Imports RENBEBEX.Classes

Partial Public Class frmMessageAdd
    Inherits Classes.Controls.FormExt
    Implements Classes.FormTypes.IFormAfterDisplay
    Implements Classes.FormTypes.IFormReusable
    Implements Classes.FormTypes.IFormFullScreenEdit
    Implements Classes.Menu.IMenuStandard
    Implements Classes.Toolbar.IToolbarHome

    ''' <summary>
    ''' Holds the opening values until the runner has the form instance, since the shared
    ''' DisplayForm methods have no form to write to yet.
    ''' </summary>
    Private Class FormOpener
        Private strSubject As String
        Private Users_ID_Recipient As String
        Private Users_ID_Recipient_External As String
        Public Sub New(ByVal strSubject As String, _
                       ByVal Users_ID_Recipient As String, _
                       ByVal Users_ID_Recipient_External As String)

            Me.strSubject = strSubject
            Me.Users_ID_Recipient = Users_ID_Recipient
            Me.Users_ID_Recipient_External = Users_ID_Recipient_External

            Dim formRunner As Classes.FormRunner = Classes.FormRunner.GetFormRunner(GetType(frmMessageAdd))
            ' The callback must be registered before DisplayForm runs so that OnFormDisplay can
            ' copy the values onto the instance the runner hands back.
            formRunner.SetOnFormDisplay(AddressOf OnFormDisplay)
            formRunner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As Classes.FormRunner)
            Dim form As frmMessageAdd = CType(formRunner.GetForm(), frmMessageAdd)

            ' These copies are the values that AfterDisplay later reads, so the subject and
            ' recipient survive the move from the opener to the form.
            form.strSubject = strSubject
            form.Users_ID_Recipient = Users_ID_Recipient
            form.Users_ID_Recipient_External = Users_ID_Recipient_External
        End Sub
    End Class

    Public Shared Sub DisplayForm(ByVal strSubject As String, _
                                  ByVal Users_ID_Recipient As String, _
                                  ByVal Users_ID_Recipient_External As String)
        Dim form As New FormOpener(strSubject, Users_ID_Recipient, Users_ID_Recipient_External)
    End Sub

    Public Shared Sub DisplayForm()
        ' Opens the form with empty values, which leaves the subject blank and the recipient
        ' unset, so Send starts disabled.
        Dim form As New FormOpener("", "", "")
    End Sub

    ''' <summary>
    ''' Because the form is reused, this clears the previous message's text and sets the priority
    ''' back to normal before the form is shown again.
    ''' </summary>
    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
        Me.txtSubject.Text = ""
        Me.txtDescription.Text = ""
        Me.cmbTo.Text = ""
        Me.rdoNormal.Checked = True
    End Sub

    Public Sub AfterDisplay() Implements RENBEBEX.Classes.FormTypes.IFormAfterDisplay.AfterDisplay
        Me.txtSubject.Text = strSubject
        ' On first display the combo list may still be empty, so this call may only set the text
        ' and the Send state; the response handler repeats it once the list has loaded.
        Me.SetRecipient(Users_ID_Recipient, Users_ID_Recipient_External)
        Me.PerformMessageRetrieveToUsers()
    End Sub

    Private strSubject As String
    Private Users_ID_Recipient As String
    Private Users_ID_Recipient_External As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialize the cmbTo combo column.
        Dim cols As New Classes.Table.Columns
        ' The single visible column reads field 1 of each row, which is the external recipient
        ' value, and is made 22 pixels narrower than the combo.
        cols.Add(New Classes.Table.ColumnTextSimple("Recipient", 1, Me.cmbTo.Width - 22))
        Me.cmbTo.Columns = cols
        Me.cmbTo.TextColumnPointer = 1
        Me.cmbTo.ListBoxHeight = 200
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If Me.PageIsValid() = True Then

            Me.PerformMessageAdd()

        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim Response As MsgBoxResult = MsgBoxResult.Yes
        ' Only the description is checked, so a message with just a subject is discarded without a
        ' prompt, because Response starts as Yes.
        If Not (Me.txtDescription.Text = Nothing Or Me.txtDescription.Text = "") Then

            Response = MsgBox("You have entered text.  Are you sure you want to discard the message?", _
                              MsgBoxStyle.YesNo, _
                              "Discard Message?")
        End If

        If Response = MsgBoxResult.Yes Then

            Me.FormLock()

            frmMessageList.DisplayForm(False)

        End If
    End Sub

    ''' <summary>
    ''' Field positions inside each row of the recipient list. SetRecipient also compares against
    ''' field 0 by its literal index.
    ''' </summary>
    Private Enum listEnumRow
        Users_ID_Recipient = 0
        Users_ID_Recipient_External = 1
        NumFields
    End Enum

    Private Sub cmbTo_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTo.ItemActivated
        Dim eventargs As Classes.Controls.ItemEventArgs = CType(e, Classes.Controls.ItemEventArgs)
        Dim iRowPointer As Integer = eventargs.iRowPointer

        Dim senderRow As RENBEBEX.Classes.Table.Row
        senderRow = Me.cmbTo.List(iRowPointer)

        ' Taking both values from the activated row keeps the stored recipient ID in step with
        ' what the combo shows.
        Me.Users_ID_Recipient = senderRow(listEnumRow.Users_ID_Recipient)
        Me.Users_ID_Recipient_External = senderRow(listEnumRow.Users_ID_Recipient_External)

        Me.btnSend.Enabled = True

    End Sub

    Public Sub SetRecipient(ByVal Users_ID_Recipient As String, _
                            ByVal Users_ID_Recipient_External As String)
        Dim list As Classes.Table.List
        list = Me.cmbTo.List
        ' Matching is skipped when no list is loaded or the ID is empty, but the stored values and
        ' combo text are still updated below.
        If IsNothing(list) = False And Users_ID_Recipient <> "" Then
            Dim iRow As Integer
            Dim iRowMatch As Integer = -1
            ' A linear search that stops at the first row whose field 0 equals the ID. For
            ' example, with IDs "A" and "B" and a target of "B", iRowMatch becomes 1 and row 1 is
            ' selected. With no match, the selection is left as it was.
            While iRow < list.Count And iRowMatch < 0
                Dim senderRow As Classes.Table.Row = list(iRow)
                If senderRow(0) = Users_ID_Recipient Then
                    iRowMatch = iRow
                End If
                iRow += 1
            End While
            If iRowMatch >= 0 Then
                Me.cmbTo.SelectedRow = iRowMatch
            End If
        End If

        Me.Users_ID_Recipient = Users_ID_Recipient
        Me.Users_ID_Recipient_External = Users_ID_Recipient_External
        Me.cmbTo.Text = Users_ID_Recipient_External

        ' Send is enabled only when an internal recipient ID is known, whatever text the combo
        ' shows.
        If Users_ID_Recipient = "" Then
            Me.btnSend.Enabled = False

        Else
            Me.btnSend.Enabled = True

        End If

    End Sub

    Public Function PageIsValid() As Boolean
        Dim blnOK As Boolean = True

        ' Checks are made in order and stop at the first failure, so the user sees one message at
        ' a time. The recipient check uses the combo text, not the stored ID.
        If Me.cmbTo.Text = "" Then
            MsgBox("Please select a message recipient before sending.", MsgBoxStyle.OkOnly, "Missing Information")
            blnOK = False
        ElseIf Me.txtSubject.Text = "" Then
            MsgBox("Please enter a Subject before sending.", MsgBoxStyle.OkOnly, "Missing Information")
            blnOK = False
        ElseIf Me.txtDescription.Text = "" Then
            MsgBox("Please enter a Description before sending.", MsgBoxStyle.OkOnly, "Missing Information")
            blnOK = False

        End If

        PageIsValid = blnOK
    End Function


    Private Sub PerformMessageRetrieveToUsers()

        Me.PrepareForTrans()
        Dim trans As New Classes.Comm.Transaction("MessageRetrieveToUsers", _
                                                  2, _
                                                  3)
        ' The recipient list is requested through parameter 3, and the response reads the result
        ' back from the same index.
        trans.setParamIn(3, New Classes.Comm.ParamList(20, 2))
        trans.run(Me, AddressOf MessageRetrieveToUsersResponse)

    End Sub

    Private Sub MessageRetrieveToUsersResponse(ByVal trans As Classes.Comm.Transaction)
        Dim returnCode As String

        returnCode = trans.getErrorCode()
        ' Any code other than "0" is treated as failure, and FinishedTrans is called on every path
        ' so the form is never left waiting.
        If returnCode <> "0" Then
            Me.FinishedTrans()

            If trans.getErrorText <> "" Then
                MsgBox("Message retrieve to users failed - error was: " & trans.getErrorText, MsgBoxStyle.OkOnly, "Retrieve Users Failed")
            Else
                MsgBox("Message retrieve to users - unknown error", MsgBoxStyle.OkOnly, "Retrieve Users Failed")
            End If
        Else
            Dim list As Classes.Table.List = trans.getParameter(3)

            ' An empty result leaves the combo's previous list in place and only informs the user.
            If list.Count <= 0 Then
                Me.FinishedTrans()

                MsgBox("No users to send to", MsgBoxStyle.OkOnly, "No Other Users Found")
            Else
                Me.cmbTo.List = list

                MainHelper.SetDropDownHeight(Me.cmbTo)

                ' Repeats the recipient match now that rows exist, then ends the transaction.
                Me.SetRecipient(Me.Users_ID_Recipient, Me.Users_ID_Recipient_External)
                Me.FinishedTrans()

            End If
        End If

    End Sub

    Private Sub PerformMessageAdd()


        Me.PrepareForTrans()
        Dim trans As New Classes.Comm.Transaction("MessageAdd", _
                                                  6, _
                                                  3)
        trans.setParameter(2, Users_ID_Recipient)
        ' Priority is sent as 1 for high and 0 otherwise, so the normal option needs no separate
        ' check.
        If Me.rdoHigh.Checked = True Then
            trans.setParameter(3, 1)
        Else
            trans.setParameter(3, 0)
        End If
        trans.setParameter(4, Me.txtSubject.Text)
        trans.setParameter(5, Me.txtDescription.Text)
        trans.run(Me, AddressOf MessageAddResponse)
    End Sub

    Private Sub MessageAddResponse(ByVal trans As Classes.Comm.Transaction)
        Dim returnCode As String

        ' The transaction is ended before any message box, so the form is released whatever the
        ' outcome.
        Me.FinishedTrans()

        returnCode = trans.getErrorCode()
        If returnCode <> "0" Then

            If trans.getErrorText <> "" Then
                MsgBox("Message send failed - error was: " & trans.getErrorText, MsgBoxStyle.OkOnly, "Send Message Failed")
            Else
                MsgBox("Message send failed - unknown error", MsgBoxStyle.OkOnly, "Send Message Failed")
            End If
        Else
            Dim sessionReturnCode As String = trans.getSessionInvalid()
            ' Session code "3" means permission was denied. Either way the user is returned to the
            ' message list; a failed send stays on this form so it can be sent again.
            If sessionReturnCode = "3" Then
                MainHelper.PermissionDenied(trans.getErrorText)
            End If

            Me.FormLock()

            frmMessageList.DisplayForm(False)

        End If
    End Sub

    ''' <summary>
    ''' Acts only while this form is the current one. Showing the input panel saves the
    ''' description's bounds and enlarges it to the visible area if it has focus. Hiding the panel
    ''' restores the saved bounds unless Helper.IsPanasonic is True.
    ''' </summary>
    Public Sub SIPEnabledChanged() Implements Classes.FormTypes.IFormFullScreenEdit.SIPEnabledChanged
        If TypeOf Classes.FormRunner.CurrentFormRunner.form Is frmMessageAdd Then
            If Me.inputPanel1.Enabled = True Then
                ' The bounds are saved each time the panel appears, even when the description is
                ' not focused.
                oldBounds = Me.txtDescription.Bounds
                If Me.txtDescription.Focused = True Then
                    Me.txtDescription.Bounds = Me.inputPanel1.VisibleDesktop
                    Me.txtDescription.BringToFront()
                End If
            Else
                If Helper.IsPanasonic = False Then
                    Me.txtDescription.Bounds = oldBounds
                    Me.txtDescription.SendToBack()
                    Me.Focus()
                    Me.Update()
                End If
            End If
        End If
    End Sub

    Private Sub txtDescription_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.LostFocus
        ' When Helper.IsPanasonic is True, the bounds are restored here on focus loss instead of
        ' when the panel is hidden.
        If Helper.IsPanasonic = True Then
            Me.txtDescription.Bounds = oldBounds
            Me.txtDescription.SendToBack()
            Me.Focus()
            Me.Update()
        End If
    End Sub

    ''' <summary>
    ''' Pairs a display text with a row index. ToString returns the text, so list controls that call
    ''' ToString show the description.
    ''' </summary>
    Public Class ToUser

        Private mySenderRow As Integer
        Private mySenderDesc As String

        Public Sub New(ByVal desc As String, ByVal row As Integer)
            Me.mySenderRow = row
            Me.mySenderDesc = desc
        End Sub

        '
        ' Public properties
        '
        Public ReadOnly Property Row() As Integer
            Get
                Return Me.mySenderRow
            End Get
        End Property

        Public ReadOnly Property Desc() As String
            Get
                Return Me.mySenderDesc
            End Get
        End Property

        Public Overrides Function ToString() As String
            ToString = Me.mySenderDesc
        End Function

    End Class

    ''' <summary>
    ''' Holds the description box's normal bounds while it is enlarged for the input panel. It is
    ''' written only when the panel becomes enabled.
    ''' </summary>
    Private oldBounds As Rectangle
End Class
