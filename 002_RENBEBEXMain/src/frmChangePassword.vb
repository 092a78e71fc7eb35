' Form where the signed-in user picks a new password. Both boxes must hold at least 4 characters
' and match before a SessionChangePassword transaction is sent. On success, an integer from the
' response is passed to frmLogin.GoToNextLoginForm to continue the login sequence. Continue stays
' disabled until both boxes have text.
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu

Public Class frmChangePassword
    Inherits Classes.Controls.FormExt
    Implements IFormAfterDisplay, IMenuExitOnly

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Length is checked before matching, so "abc"/"abc" reports the length message; each failure
    ''' clears both boxes and shows a red alert.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click

        If txtNewPassword.Text.Length < 4 Or txtVerifyPassword.Text.Length < 4 Then
            lblAlert.Text = "The password you have entered must be at least 4 characters.  Please try again"
            lblAlert.ForeColor = Color.Red
            txtNewPassword.Text = ""
            txtVerifyPassword.Text = ""
            Exit Sub
        End If

        Dim PasswordsMatch As Boolean
        If txtNewPassword.Text = txtVerifyPassword.Text Then
            PasswordsMatch = True
        Else
            PasswordsMatch = False
        End If

        If PasswordsMatch = False Then
            lblAlert.Text = "The passwords you entered do not match.  Please try again."
            lblAlert.ForeColor = Color.Red
            txtNewPassword.Text = ""
            txtVerifyPassword.Text = ""
            Exit Sub
        End If

        PrepareForTrans("Changing Password...")
        Dim obj As New Transaction("SessionChangePassword", 4, 6)

        ' Only the new password is sent; the verify copy is used only for the local match check.
        obj.addParameter(txtNewPassword.Text)

        obj.run(Me, AddressOf PasswordUpdateResponseHandler)

    End Sub

    ''' <summary>
    ''' Ends the state begun by PrepareForTrans in btnContinue_Click before either branch runs.
    ''' </summary>
    Private Sub PasswordUpdateResponseHandler(ByVal trans As Transaction)
        FinishedTrans()
        ' Error_Code above 0 is a failure; a blank Error_Text gets a fallback message and
        ' FormUnlock lets the user retry.
        If trans.Error_Code > 0 Then
            Dim Text As String = trans.Error_Text
            If Text = "" Then Text = "Change password error not specified"
            FormUnlock()
            MsgBox(Text)
        Else
            ' Response parameter 3 is read as an integer, defaulting to 0, and passed on to choose
            ' the next login form.
            frmLogin.GoToNextLoginForm(trans.getIntParameter(3, 0))
        End If
    End Sub

    Private Sub txtNewPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewPassword.TextChanged
        VerifyContinueButton()
    End Sub

    Private Sub txtVerifyPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVerifyPassword.TextChanged
        VerifyContinueButton()
    End Sub

    ''' <summary>
    ''' Only checks for empty boxes; the 4-character minimum is enforced when Continue is clicked.
    ''' </summary>
    Private Sub VerifyContinueButton()
        If txtNewPassword.Text = "" Then
            btnContinue.Enabled = False
            Exit Sub
        End If
        If txtVerifyPassword.Text = "" Then
            btnContinue.Enabled = False
            Exit Sub
        End If
        btnContinue.Enabled = True
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtNewPassword.Text = ""
        txtVerifyPassword.Text = ""
        txtNewPassword.Focus()
    End Sub

    ''' <summary>
    ''' Focuses the first box and shows the current session user's name.
    ''' </summary>
    Public Sub AfterDisplay() Implements RENBEBEX.Classes.FormTypes.IFormAfterDisplay.AfterDisplay
        txtNewPassword.Focus()
        lblUser.Text = Classes.Session.Users_Name
    End Sub

End Class
