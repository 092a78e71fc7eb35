' Shows one message fetched from the server and lets the user go back, move on, delete it or reply
' to it. The shared DisplayForm builds a FormOpener, which hands the message ID, priority flag,
' type and sent flag to the form instance that the FormRunner supplies. PreDisplay then runs the
' MessageGetStandard transaction, and its response handler fills the labels and enables the
' buttons. Next, Delete and Reply can first send a MessageUpdateStatus transaction and set
' gotoMessageList or gotoMessageAdd. The status response handler reads those flags to pick the
' form to open once the status is saved.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Table


Public Class frmMessageDetailStandard
    Inherits FormExt
    Implements IFormPreDisplay
    Implements IFormReusable
    Implements IToolbarHome
    Implements IMenuStandard

    ''' <summary>
    ''' These four fields are filled by FormOpener.OnFormDisplay before PreDisplay runs, so the
    ''' fetch and status transactions see the values passed to DisplayForm.
    ''' </summary>
    Private Message_ID As Long
    Private Message_Priority As Boolean
    Private Message_Type As Integer
    Private sent As Boolean

    'Other variables
    Private Message_SentOn_External As String
    ''' <summary>
    ''' Although it is named for the recipient, this is loaded from the sender columns of the
    ''' fetched row. A reply is addressed back to the original sender through
    ''' frmMessageAdd.DisplayForm.
    ''' </summary>
    Private Users_ID_Recipient As String
    Private Users_ID_Recipient_External As String
    ''' <summary>
    ''' Comes from the Message_Viewable column. It decides whether Next and Reply send a status
    ''' update before leaving the form.
    ''' </summary>
    Private viewable As Boolean
    ''' <summary>
    ''' Set by the buttons and read in MessageUpdateStatusResponse. PreDisplay clears both, so a
    ''' reused form does not carry a previous choice.
    ''' </summary>
    Private gotoMessageAdd As Boolean
    Private gotoMessageList As Boolean

    ''' <summary>
    ''' Column positions in the row returned by MessageGetStandard, so the order must match the
    ''' server's columns. NumFields ends up as 12 and sizes the list requested for the response.
    ''' </summary>
    Private Enum bodyEnumRow
        Message_SentOn_External
        Users_ID_Sender_External
        Users_ID_Sender
        Users_ID_Recipient_External
        Users_ID_Recipient
        Message_Priority
        Message_Subject
        Message_Desc
        Message_Type
        Message_Deletable
        Message_Replyable
        Message_Viewable

        NumFields
    End Enum

    ''' <summary>
    ''' The opener is not used after construction because its constructor does all the work. The
    ''' delegate passed to SetOnFormDisplay refers to the opener, so its copies of the arguments are
    ''' still there when OnFormDisplay runs.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal Message_ID As Long, ByVal Message_Priority As Boolean, ByVal Message_Type As Integer, ByVal sent As Boolean)
        Dim opener As FormOpener = New FormOpener(Message_ID, Message_Priority, Message_Type, sent)
    End Sub

    Private Class FormOpener
        Private Message_ID As Long
        Private Message_Priority As Boolean
        Private Message_Type As Integer
        Private sent As Boolean

        Public Sub New(ByVal Message_ID As Long, ByVal Message_Priority As Boolean, ByVal Message_Type As Integer, ByVal sent As Boolean)
            Me.Message_ID = Message_ID
            Me.Message_Priority = Message_Priority
            Me.Message_Type = Message_Type
            Me.sent = sent

            Dim formRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmMessageDetailStandard))
            formRunner.SetOnFormDisplay(AddressOf OnFormDisplay)
            formRunner.DisplayForm()
        End Sub

        ''' <summary>
        ''' The nested class can write the form's private fields directly. This is how the arguments
        ''' reach the form without a public setter.
        ''' </summary>
        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim frmMessageDetailStandard As frmMessageDetailStandard = formRunner.GetForm

            frmMessageDetailStandard.Message_ID = Message_ID
            frmMessageDetailStandard.Message_Priority = Message_Priority
            frmMessageDetailStandard.Message_Type = Message_Type
            frmMessageDetailStandard.sent = sent
        End Sub

    End Class

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

    ''' <summary>
    ''' The fetch is started first. The priority icon depends only on the flag passed to
    ''' DisplayForm, not on the fetched row.
    ''' </summary>
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        PerformMessageGetStandard()
        If Message_Priority Then
            pictPriority.Show()
        Else
            pictPriority.Hide()
        End If
        gotoMessageAdd = False
        gotoMessageList = False
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Get Standard Message

    Private Sub PerformMessageGetStandard()
        PrepareForTrans()

        ' Param3 carries the message type in and is also given a ParamList of 1 row by NumFields
        ' columns. The response reads the returned list back from that same position.
        Dim trans As New Transaction("MessageGetStandard", ParamType.ParamNumInSame, ParamReturnType.List)
        trans.setParameter(ParamPosition.Param2, Message_ID)
        trans.setParameter(ParamPosition.Param3, Message_Type)
        trans.setParamIn(ParamPosition.Param3, New RENBEBEX.Classes.Comm.ParamList(1, bodyEnumRow.NumFields))

        trans.run(Me, New TransactionEvent(AddressOf MessageGetStandardResponse))
    End Sub

    Private Sub MessageGetStandardResponse(ByVal trans As Transaction)
        ' The error code is compared as text, and "0" means success. Every path calls
        ' FinishedTrans before any message box, which ends the PrepareForTrans state.
        If trans.getErrorCode <> "0" Then
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Message get standard failed - error was: " + trans.getErrorText, MsgBoxStyle.OkOnly, "Message Get Failed")
            Else
                MsgBox("Message get standard failed - unknown error", MsgBoxStyle.OkOnly, "Message Get Failed")
            End If
        Else
            Dim recipientsList As RENBEBEX.Classes.Table.List = trans.getParameter(ParamPosition.Param3)
            ' With an empty list the controls keep whatever they showed before, and only a notice
            ' is displayed.
            If recipientsList.Count <= 0 Then
                FinishedTrans()
                MsgBox("Message get standard failed - no message data found", MsgBoxStyle.OkOnly, "No Message Found")
            Else
                ' Only the first row is used, even if more come back.
                Dim dataRow As RENBEBEX.Classes.Table.Row = recipientsList(0)

                Message_SentOn_External = dataRow.Item(bodyEnumRow.Message_SentOn_External)
                ' An empty sent-on value hides both the caption and the value label instead of
                ' showing a blank date.
                If Message_SentOn_External <> "" Then
                    lblMessageDateTimeValue.Text = Message_SentOn_External
                    lblMessageDateTime.Visible = True
                    lblMessageDateTimeValue.Visible = True
                Else
                    lblMessageDateTimeValue.Text = ""
                    lblMessageDateTime.Visible = False
                    lblMessageDateTimeValue.Visible = False
                End If

                lblMessageFromValue.Text = dataRow.Item(bodyEnumRow.Users_ID_Sender_External)

                lblMessageToValue.Text = dataRow.Item(bodyEnumRow.Users_ID_Recipient_External)

                txtMessage.Text = dataRow.Item(bodyEnumRow.Message_Desc)
                lblMessageSubjectValue.Text = dataRow.Item(bodyEnumRow.Message_Subject)

                ' ConvBool falls back to False, so a missing or unreadable flag leaves the button
                ' disabled. The same applies to Reply and to viewable.
                If RENBEBEX.Classes.Helper.ConvBool(dataRow.Item(bodyEnumRow.Message_Deletable), False) Then
                    btnDelete.Enabled = True
                Else
                    btnDelete.Enabled = False
                End If

                If RENBEBEX.Classes.Helper.ConvBool(dataRow.Item(bodyEnumRow.Message_Replyable), False) Then
                    btnReply.Enabled = True
                Else
                    btnReply.Enabled = False
                End If

                Users_ID_Recipient = dataRow.Item(bodyEnumRow.Users_ID_Sender)
                Users_ID_Recipient_External = dataRow.Item(bodyEnumRow.Users_ID_Sender_External)
                viewable = RENBEBEX.Classes.Helper.ConvBool(dataRow.Item(bodyEnumRow.Message_Viewable), False)
                FinishedTrans()
                txtMessage.Update()
            End If
        End If
    End Sub

    'Leave Update Status
    Private Sub PerformMessageUpdateStatus(ByVal status As Integer)
        PrepareForTrans()

        Dim trans As New Transaction("MessageUpdateStatus", ParamType.ParamNumIn)
        trans.setParameter(ParamPosition.Param2, Message_ID)
        trans.setParameter(ParamPosition.Param3, status)
        trans.setParameter(ParamPosition.Param4, Message_Type)

        trans.run(Me, New TransactionEvent(AddressOf MessageUpdateStatusResponse))
    End Sub

    Private Sub MessageUpdateStatusResponse(ByVal trans As Transaction)
        ' FinishedTrans runs before any branch, so the form is released even when the update
        ' fails.
        FinishedTrans()

        If trans.getErrorCode <> "0" Then
            If trans.getErrorText <> "" Then
                ' Codes of 10 or more show the server's text as is. Lower codes get the generic
                ' prefix.
                If CInt(trans.getErrorCode) >= 10 Then
                    MsgBox(trans.getErrorText, MsgBoxStyle.OkOnly, "Message Update Failed")
                Else
                    MsgBox("Message update status failed - error was: " + trans.getErrorText, MsgBoxStyle.OkOnly, "Message Update Failed")
                End If
            Else
                MsgBox("Message update status failed - unknown error", MsgBoxStyle.OkOnly, "Message Update Failed")
            End If
        Else
            ' check if session value invalid
            If trans.getSessionInvalid = "3" Then
                ' A session value of "3" in an otherwise successful response shows a permission
                ' denial and returns to the list. This skips any pending navigation.
                MainHelper.PermissionDenied(trans.getErrorText)
                FormLock()
                frmMessageList.DisplayForm(True)
                Exit Sub
            End If

            ' If both flags were set, the list wins over the reply form.
            If gotoMessageList Then
                FormLock()
                frmMessageList.DisplayForm(False)
            ElseIf gotoMessageAdd Then
                FormLock()
                frmMessageAdd.DisplayForm("Re: " + lblMessageSubjectValue.Text, Users_ID_Recipient, Users_ID_Recipient_External)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Back leaves without any status transaction and passes True to the list.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        frmMessageList.DisplayForm(True)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' A Message_ID of 0 has nothing to update, so the list opens at once. Only a viewable
        ' message gets status 2 before leaving. In that case navigation waits for
        ' MessageUpdateStatusResponse.
        If Me.Message_ID = 0 Then
            FormLock()
            frmMessageList.DisplayForm(False)
        ElseIf viewable Then
            PerformMessageUpdateStatus(2)
            gotoMessageList = True
        Else
            FormLock()
            frmMessageList.DisplayForm(False)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim response As MsgBoxResult = MsgBox("Are you sure you want to delete the message?", MsgBoxStyle.YesNo, "Confirm Deletion")

        If response = MsgBoxResult.Yes Then
            ' Only a Yes answer sends status 4. No leaves the form unchanged.
            PerformMessageUpdateStatus(4)
            gotoMessageList = True
        End If
    End Sub

    Private Sub btnReply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReply.Click
        ' An empty writePermissionStr means replying is allowed. Any other text is shown through
        ' PermissionDenied instead of opening the reply form.
        If frmMessageList.writePermissionStr = "" Then
            If viewable Then
                gotoMessageAdd = True
                PerformMessageUpdateStatus(2)
            Else
                FormLock()
                frmMessageAdd.DisplayForm("Re: " + lblMessageSubjectValue.Text, Users_ID_Recipient, Users_ID_Recipient_External)
            End If
        Else
            MainHelper.PermissionDenied(frmMessageList.writePermissionStr)
        End If
    End Sub

    ''' <summary>
    ''' Focus is pushed back to the form, so the message box can be read but never keeps the input
    ''' focus.
    ''' </summary>
    Private Sub txtMessage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMessage.GotFocus
        Me.Focus()
    End Sub


End Class
