' Fetches license text from the server when the form is about to be shown, and lets the user
' accept or decline it. PreDisplay starts an asynchronous retrieve transaction, and its response
' handler fills the text box with either an error message or the decoded license text. Accepting
' sends a second transaction, and its response moves login to the form chosen by parameter 3.
' Declining asks for confirmation and then logs out. Each transaction opens with PrepareForTrans,
' and its response handler calls FinishedTrans.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Menu

Public Class frmEULA
    Inherits FormExt
    Implements IMenuExitOnly, FormTypes.IFormPreDisplay

    Public Sub New()
        MyBase.New()
        'this call required for the windows forms designer
        InitializeComponent()

    End Sub

    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        PerformSessionEULARetrieve()
    End Sub

    Private Sub PerformSessionEULARetrieve()

        ' Prepare for transaction, show hourglass
        PrepareForTrans()

        Dim trans As New Comm.Transaction("SessionEULARetrieve", 2, 4)

        trans.run(Me, AddressOf SessionEULARetrieveResponse)

    End Sub

    Private Sub SessionEULARetrieveResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)

        FinishedTrans()     'hourglass for waiting for transaction

        ' Any code other than "0" puts the failure message in the license box itself, so the user
        ' sees it where the agreement would be.
        If (trans.getErrorCode <> "0") Then
            'error
            If (trans.getErrorText <> "") Then
                txtLicense.Text = "EULA Retrieve failed - error was: " + trans.getErrorText
            Else
                txtLicense.Text = "EULA Retrieve failed - unknown error"
            End If
        Else
            'no error
            Dim strEULA As String
            strEULA = trans.getStringParameter(3)
            ' Doubles every line break so paragraphs get a blank line between them; for example
            ' "A" CRLF "B" becomes "A" CRLF CRLF "B".
            strEULA = Replace(strEULA, vbCrLf, vbCrLf & vbCrLf, , , CompareMethod.Binary)
            ' Turns the numeric character references in the received text into the characters they
            ' name, such as the registered sign.
            strEULA = Replace(strEULA, "&#174;", Chr(174), , , CompareMethod.Binary)     'registered
            strEULA = Replace(strEULA, "&#8482;", "™", , , CompareMethod.Binary) 'trademark
            strEULA = Replace(strEULA, "&#169;", Chr(169), , , CompareMethod.Binary)     'copyright
            'specific apostrophe characters
            strEULA = Replace(strEULA, "&#145;", Chr(145), , , CompareMethod.Binary)
            strEULA = Replace(strEULA, "&#146;", Chr(146), , , CompareMethod.Binary)

            txtLicense.Text = strEULA
        End If

    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        PerformSessionEULAAccept()
    End Sub

    Private Sub btnDecline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecline.Click
        Dim Resp As MsgBoxResult
        ' Only a Yes answer logs out; No leaves the form open with the agreement still shown.
        Resp = MsgBox("You have declined the End User License Agreement.  You will be logged out of the application.  Are you sure you want to continue?", MsgBoxStyle.YesNo, "Exit SigmaCare?")
        If Resp = MsgBoxResult.Yes Then
            Session.Logout()
        End If
    End Sub

    Private Sub PerformSessionEULAAccept()

        ' Prepare for transaction, show hourglass
        PrepareForTrans()

        Dim trans As New Comm.Transaction("SessionEULAAccept", 2, 6)

        trans.run(Me, AddressOf SessionEULAAcceptResponse)

    End Sub

    Private Sub SessionEULAAcceptResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)

        FinishedTrans()     'hourglass for waiting for transaction

        ' A positive code is a failure: the form is unlocked, the message is shown, and Return
        ' stops login from advancing.
        If (trans.Error_Code > 0) Then
            ' Transaction error
            Dim sErr As String
            sErr = trans.Error_Text
            If sErr = "" Then sErr = "Accept EULA error not specified"
            FormUnlock()
            MsgBox(sErr)
            Return
        End If

        ' Set next phase of login
        frmLogin.GoToNextLoginForm(trans.getIntParameter(3, 0))

    End Sub

End Class
