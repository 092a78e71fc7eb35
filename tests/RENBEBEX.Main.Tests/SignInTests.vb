Imports RENBEBEX.Main

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class SignInTests
    Inherits ProgramTest
    <Fact>
    Public Sub WrongPasswordShowsTheServersTextThenTheRightOneOpensHome()
        Dim login = Program.Start()
        Program.Type(login, "txtUserName", "nurse")
        Assert.False(Program.Read(login, Function() Program.Find(login, "btnLogin").Enabled))

        Program.Type(login, "txtPassword", "wrong")
        Program.Tap(login, "btnLogin")
        Dim alert = Program.Find(login, "lblAlert")
        ' Waits for the red colour, which appears once the server has refused the sign-in, and
        ' only then compares the text.
        Program.WaitUntil(Function() Program.Read(login, Function() alert.ForeColor = Drawing.Color.Red))
        Assert.Equal("Invalid user name or password.", Program.Read(login, Function() alert.Text))
        Assert.True(Program.Read(login, Function() Program.Find(login, "btnLogin").Enabled))

        Program.Type(login, "txtPassword", "nurse1")
        Program.Tap(login, "btnLogin")
        Dim home = Program.WaitFor(GetType(frmHome))
        Dim messages = Program.Find(home, "lblMessagesValue")
        ' The message count is filled in after home opens, so it is polled until non-empty before
        ' being checked against "2".
        Program.WaitUntil(Function() Program.Read(home, Function() messages.Text) <> "")
        Assert.Equal("2", Program.Read(home, Function() messages.Text))
        Assert.Equal("Nurse, N", RENBEBEX.Classes.Session.Users_LastFirstInitial)
    End Sub

    <Fact>
    Public Sub ExitFromTheMenuLogsOutAndEndsTheProgram()
        Program.SignIn("nurse", "nurse1")
        Dim home = Program.WaitFor(GetType(frmHome))
        ' Clicks item index 1 of the Exit menu directly, on the form's thread, to reach the exit
        ' confirmation.
        Program.OnForm(home, Sub() RENBEBEX.Classes.FormRunner.CurrentFormRunner().menuExit.MenuItems(1).PerformClick())
        Dim confirm = Program.WaitFor(GetType(frmExitConfirm))
        Program.Tap(confirm, "btnYes")
        Assert.True(Program.Ended(), "the program did not end")
        ' After exit, the encrypted session info must be empty, showing that the session was
        ' logged out.
        Assert.Equal("", RENBEBEX.Classes.Session.SessionInfoEncrypted)
    End Sub

End Class
