' Drives the login screen. Loading fills in the stored account code and starts a one-shot timer.
' The timer's tick checks the device clock and server settings, sets focus and prefetches the home
' form. The login button is enabled only while the account, user name and password are all
' non-empty. Clicking it calls Session.PerformLogin with three callbacks: success passes the
' returned status to GoToNextLoginForm to pick the next form, failure shows the error and
' re-enables the button, and a version mismatch opens the update notice.
Option Strict On
Option Explicit On

Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.[Event]

Partial Public Class frmLogin
    Implements RENBEBEX.Classes.Menu.IMenuExitOnly

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        ImageLoader.AssemblyDLL = GetType(frmLogin).Assembly
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub MenuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemExit.Click
        Session.Logout()
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Menu = MainMenu
        txtAccount.Text = RENBEBEX.Classes.Setup.Account_Code

        'Kick start a timer so that OnLoad code is run after initial form is displayed
        Timer.Interval = 1
        Timer.Enabled = True
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' Disabling the timer first makes this a one-shot run, so the checks and the prefetch
        ' happen once per load.
        Timer.Enabled = False

        'test current date
        Dim tVar As Date = Date.Now
        Dim earliestTransition As New Date(2007, 4, 11)
        ' A clock earlier than the fixed cutoff means the device date is wrong, so the user is
        ' told how to correct it and logged out before any login can start.
        If tVar < earliestTransition Then
            Dim msg As String = "The date on your device is incorrect.  Please correct this before logging into SigmaCare."
            msg &= vbCr & "To correct the date:"
            msg &= vbCr & "1. Select Settings from the Start menu"
            msg &= vbCr & "2. Select the System tab and click on the Clock program"
            msg &= vbCr & "3. Select the Time tab"
            msg &= vbCr & "4. Correct the date and click OK"

            MsgBox(msg, MsgBoxStyle.OkOnly, "Incorrect Date")
            Session.Logout()
            Exit Sub
        End If

        ' Any non-default server gets only a warning, because ElseIf is skipped when the first
        ' test matches. The insecure-transport block therefore applies only to the default server.
        If Setup.ServerURL <> Setup.DefaultServerURL Then
            MsgBox("The system you are using is not a production system.  You should not enter any confidential information such as real patient data into this system.", MsgBoxStyle.OkOnly, "Test Environment")
        ElseIf Setup.SuppressSecuredTransport = True Then
            MsgBox("You are not permitted to log into the production system with http instead of https.  Please correct this using the SigmaCare Setup program before using the application.", MsgBoxStyle.Critical, "Unsecured Session")
            ' The session is marked terminated and logged out, and the rest of the tick is
            ' skipped, so no field gets focus and the home form is not prefetched.
            Session.SessionState = SessionStates.Terminated
            Session.Logout()
            Exit Sub
        End If

        ' Focus goes to the first field still needing input: the account if it is blank, otherwise
        ' the user name.
        If txtAccount.Text = "" Then
            txtAccount.Focus()
        Else
            txtUserName.Focus()
        End If

        Me.Update()

        ' Prefetch the home form
        FormRunner.PrefetchForm(GetType(frmHome))

    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        verifyLoginButton()
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged
        verifyLoginButton()
    End Sub

    Private Sub verifyLoginButton()
        ' Any blank field disables the button. For example, with the account and user name filled
        ' but the password empty, Enabled becomes False.
        If txtAccount.Text = "" Then
            btnLogin.Enabled = False
        ElseIf txtUserName.Text = "" Then
            btnLogin.Enabled = False
        ElseIf txtPassword.Text = "" Then
            btnLogin.Enabled = False
        Else
            btnLogin.Enabled = True
        End If
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        lblAlert.Text = "Logging In..."
        lblAlert.ForeColor = Color.Gray

        TextBoxExt.HideSIP()
        ' Disabling the button blocks a second submit while the request runs. Update repaints so
        ' the gray status text shows before the call.
        btnLogin.Enabled = False
        Me.Update()

        PrepareForTrans()
        ' Results arrive through these invokers rather than a return value, and each wraps one of
        ' this form's handlers.
        Session.PerformLogin( _
            New TransactionEventInvoker(Me, AddressOf Me.OnLoginSuccess), _
            New StringEventInvoker(Me, AddressOf Me.OnLoginFailure), _
            New NoParamEventInvoker(Me, AddressOf Me.OnNewVersionRequired), _
            txtAccount.Text, _
            txtUserName.Text, _
            txtPassword.Text)
    End Sub

    ''' <summary>
    ''' Maps the login status to the next form: the password change, EULA, signature or DAW screen
    ''' when forced. On READY it opens the assignment picker when CNAPreference is "1" and the home
    ''' form for any other value. An unknown status shows a message and opens nothing.
    ''' </summary>
    Public Shared Sub GoToNextLoginForm(ByVal Session_Status As Integer)
        Dim runner As FormRunner    ' The next form to run

        Select Case Session_Status

            Case POCKET.Session_Status.FORCE_CHANGE_PW
                runner = FormRunner.GetFormRunner(GetType(frmChangePassword))

            Case POCKET.Session_Status.FORCE_EULA
                runner = FormRunner.GetFormRunner(GetType(frmEULA))

            Case POCKET.Session_Status.FORCE_SIG
                runner = FormRunner.GetFormRunner(GetType(frmSignature))

            Case POCKET.Session_Status.FORCE_DAW
                runner = FormRunner.GetFormRunner(GetType(frmDAW))

            Case POCKET.Session_Status.READY

                Dim cnaPreference As String = Session.CNAPreference
                If cnaPreference = "1" Then
                    runner = FormRunner.GetFormRunner(GetType(frmSelectAssignment))
                Else
                    runner = FormRunner.GetFormRunner(GetType(frmHome))
                End If

            Case Else
                MsgBox("Unexpected status returned during login: " & Session_Status.ToString(), , "Login Error")
                Exit Sub
        End Select

        runner.DisplayForm()
    End Sub

    Private Sub OnLoginSuccess(ByVal trans As Transaction)
        FinishedTrans()
        ' The status comes from integer parameter 4 of the returned transaction.
        GoToNextLoginForm(trans.getIntParameter(4, 0))
    End Sub

    Private Sub OnLoginFailure(ByVal strError As String)
        FinishedTrans()
        ' The button is re-enabled and then recomputed, so it stays off if a field has since been
        ' cleared.
        btnLogin.Enabled = True
        lblAlert.Text = strError
        lblAlert.ForeColor = Color.Red

        verifyLoginButton()
    End Sub

    Private Sub OnNewVersionRequired()
        ' A required new version shows the update notice instead of continuing the login.
        frmUpdateNotify.DisplayForm()
    End Sub
End Class
