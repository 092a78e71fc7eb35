Imports System.Reflection
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Main

Public Class SessionTests
    Inherits ProgramTest
    Private Shared Function User(login As String) As Stubs.Server.Rec
        Return Program.Server.Store("users").Find("Users_Login", login)
    End Function

    ' A control of a library dialog (C# fields, not properties).
    Private Shared Function Field(form As Form, name As String) As Control
        ' Reads a private instance field by its exact name through reflection and casts it to
        ' Control. If the field is renamed, GetField returns Nothing and the GetValue call throws
        ' NullReferenceException.
        Return CType(form.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), Control)
    End Function

    ' Draws one stroke on the form's signature panel.
    Private Shared Sub Sign(form As Form)
        ' The panel is looked up once, before the stroke is run inside Program.OnForm.
        Dim pnl = Program.Find(form, "pnlSign")
        Program.OnForm(form, Sub()
                                 For Each ev In {"OnMouseDown", "OnMouseMove", "OnMouseUp"}
                                     ' The protected OnMouseDown, OnMouseMove and OnMouseUp
                                     ' methods are called through reflection, in that array order.
                                     ' X is 10 for the down event and 60 for move and up, while Y
                                     ' stays 40. The stroke is therefore a 50-pixel horizontal
                                     ' line from (10,40) to (60,40), so the panel receives some
                                     ' ink.
                                     GetType(Control).GetMethod(ev, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pnl, {New MouseEventArgs(MouseButtons.Left, 1, If(ev = "OnMouseDown", 10, 60), 40, 0)})
                                 Next
                             End Sub)
    End Sub

    <Fact>
    Public Sub ForcedPasswordChangeIsCheckedAndStored()
        ' The record is fetched before sign-in, but the assertions at the end read this same
        ' record after the flow.
        Dim u = User("changepw")
        Program.SignIn("changepw", "changepw1")
        Dim f = Program.WaitFor(GetType(frmChangePassword))
        Assert.Equal(u("Users_Name"), Program.Read(f, Function() Program.Find(f, "lblUser").Text))
        Program.Type(f, "txtNewPassword", "secret2")
        Program.Type(f, "txtVerifyPassword", "secret3")
        Program.Tap(f, "btnContinue")
        ' The expected text has a double space after the full stop, so any change to the form's
        ' wording breaks this assertion.
        Assert.Equal("The passwords you entered do not match.  Please try again.", Program.Read(f, Function() Program.Find(f, "lblAlert").Text))
        Program.Type(f, "txtNewPassword", "secret2")
        Program.Type(f, "txtVerifyPassword", "secret2")
        Program.Tap(f, "btnContinue")
        Program.WaitFor(GetType(frmHome))
        ' Compares against the server helper's Md5 of the plain text, so the column must hold the
        ' hash of "secret2", not the password itself.
        Assert.Equal(Stubs.Server.StandInServer.Md5("secret2"), u("Password_MD5"))
        Assert.Equal("", u("Pending"))
    End Sub

    <Fact>
    Public Sub EulaDeclinedLogsOutAndKeepsTheStep()
        Dim u = User("eula")
        Program.SignIn("eula", "eula1")
        Dim f = Program.WaitFor(GetType(frmEULA))
        Program.WaitUntil(Function() Program.Read(f, Function() Program.Find(f, "txtLicense").Text).Contains("©"))
        ' TapLater is used because pressing Decline raises a message box. Program.Answer then
        ' presses "Yes" and returns the box's text, which must start with "Exit ".
        Program.TapLater(f, Program.Find(f, "btnDecline"))
        Assert.StartsWith("Exit ", Program.Answer("Yes"))
        Assert.True(Program.Ended(), "the program did not end")
        ' The program has ended, yet the user's Pending value is still "FORCE_EULA", so the step
        ' remains pending.
        Assert.Equal("FORCE_EULA", u("Pending"))
    End Sub

    <Fact>
    Public Sub NewHireGoesThroughEveryStepAndTheInkIsStored()
        Dim u = User("newhire")
        Program.SignIn("newhire", "newhire1")
        Dim f = Program.WaitFor(GetType(frmChangePassword))
        Program.Type(f, "txtNewPassword", "hired")
        Program.Type(f, "txtVerifyPassword", "hired")
        Program.Tap(f, "btnContinue")
        Program.Tap(Program.WaitFor(GetType(frmEULA)), "btnAccept")
        f = Program.WaitFor(GetType(frmSignature))
        Sign(f)
        Program.Tap(f, "btnContinue")
        f = Program.WaitFor(GetType(frmDAW))
        ' The doubled quotes are VB's escape, so the message must contain: handwrite "D.A.W." with
        ' the quotes.
        Assert.Contains("handwrite ""D.A.W.""", Program.Read(f, Function() Program.Find(f, "lblMessage").Text))
        Sign(f)
        Program.Tap(f, "btnContinue")
        Program.WaitFor(GetType(frmHome))
        ' Only checks that both ink columns are non-empty, not what the ink holds.
        Assert.NotEqual("", u("Signature"))
        Assert.NotEqual("", u("DAWSignature"))
        Assert.Equal("", u("Pending"))
    End Sub

    <Fact>
    Public Sub AssignmentChosenIsKeptAndShownInTheMenu()
        Program.SignIn("cna", "cna1")
        Dim f = Program.WaitFor(GetType(frmSelectAssignment))
        ' Choosing facility index 1 refills the dependent lists.
        Program.Choose(f, "cbxFacility", 1)
        ' Waits for the form again so the refill after the facility choice can finish before the
        ' unit list is counted.
        Program.WaitFor(GetType(frmSelectAssignment))
        ' Facility index 1 must yield exactly 3 units.
        Assert.Equal(3, Program.Read(f, Function() CType(Program.Find(f, "cbxUnit"), ComboBoxExt).List.Count))
        Program.Choose(f, "cbxUnit", 1)
        Program.Choose(f, "cbxShift", 2)
        Program.Choose(f, "cbxAssign", 2)
        Program.Tap(f, "btnNext")
        Dim home = Program.WaitFor(GetType(frmHome))
        ' After Next, the menu caption reads "EW/B" and the session holds shift ID "2" for the
        ' shift chosen at index 2.
        Assert.Equal("EW/B", Program.Read(home, Function() FormRunner.CurrentFormRunner().menuAssignment.Text))
        Assert.Equal("2", Session.Shift_ID)

        ' The menu item is found by its caption, so the caption set above is also the way back
        ' into the selection.
        Program.Menu(home, "EW/B")
        f = Program.WaitFor(GetType(frmSelectAssignment))
        ' Reopening shows the saved unit, shift and assignment texts, joined with "|" for one
        ' comparison.
        Assert.Equal("East Wing|Evening|B", Program.Read(f, Function() String.Join("|", {"cbxUnit", "cbxShift", "cbxAssign"}.Select(Function(n) Program.Find(f, n).Text))))
        Program.Tap(f, "btnBack")
        Program.WaitFor(GetType(frmHome))
    End Sub

    <Fact>
    Public Sub PrinterChosenFromTheMenuBecomesTheSessionPrinter()
        ' The current printer shown at first is "Nurses Station East". Clicking list item 1 and
        ' Next makes printer 2, "Pharmacy Office", the session's printer.
        Program.SignIn("nurse", "nurse1")
        Program.Menu(Program.WaitFor(GetType(frmHome)), "Printer")
        Dim f = Program.WaitFor(GetType(frmPrinterSelect))
        Dim list = CType(Program.Find(f, "lbxPrinters"), ListBoxExt)
        ' The list is Nothing until the printer answer arrives, so the test waits before reading
        ' the label or clicking an item.
        Program.WaitUntil(Function() Program.Read(f, Function() list.List IsNot Nothing))
        Assert.Equal("Nurses Station East", Program.Read(f, Function() Program.Find(f, "lblCurrentValue").Text))
        Program.OnForm(f, Sub() list.ClickItem(1))
        Program.Tap(f, "btnNext")
        Program.WaitFor(GetType(frmHome))
        Assert.Equal("2|Pharmacy Office", Session.Printer_ID & "|" & Session.Printer_Desc)
    End Sub

    <Fact>
    Public Sub LockedSessionOpensOnlyWithTheRightPassword()
        Program.SignIn("nurse", "nurse1")
        Program.Menu(Program.WaitFor(GetType(frmHome)), "Lock Session")
        Dim f = Program.WaitFor(GetType(frmSessionLocked))
        Assert.True(Program.Server.Sessions(RENBEBEX.Classes.Session.SessionInfoEncrypted).Locked)
        ' This dialog's controls are private fields, so Field is used instead of Program.Find.
        Program.OnForm(f, Sub() Field(f, "txtPassword").Text = "wrong")
        Program.OnForm(f, Sub() Program.Click(Field(f, "btnReLogin")))
        ' The alert appears only after the password check completes, so it is polled rather than
        ' read once.
        Program.WaitUntil(Function() Program.Read(f, Function() Field(f, "lblAlert").Text) = "Invalid password.")
        Program.OnForm(f, Sub() Field(f, "txtPassword").Text = "nurse1")
        Program.OnForm(f, Sub() Program.Click(Field(f, "btnReLogin")))
        Program.WaitFor(GetType(frmHome))
        Assert.False(Program.Server.Sessions(RENBEBEX.Classes.Session.SessionInfoEncrypted).Locked)
    End Sub

    <Fact>
    Public Sub ServerLockReRunsTheInterruptedTransactionAfterUnlock()
        Program.SignIn("nurse", "nurse1")
        Dim home = Program.WaitFor(GetType(frmHome))
        Program.Server.Sessions(RENBEBEX.Classes.Session.SessionInfoEncrypted).Locked = True
        Program.Menu(home, "Printer")
        Dim f = Program.WaitFor(GetType(frmSessionLocked))
        Program.OnForm(f, Sub() Field(f, "txtPassword").Text = "nurse1")
        Program.OnForm(f, Sub() Program.Click(Field(f, "btnReLogin")))
        Dim p = Program.WaitFor(GetType(frmPrinterSelect))
        Program.WaitUntil(Function() Program.List(p, "lbxPrinters") IsNot Nothing)
    End Sub

    <Fact>
    Public Sub SessionUnknownToTheServerShowsSessionInvalid()
        Program.SignIn("nurse", "nurse1")
        Dim home = Program.WaitFor(GetType(frmHome))
        ' Clears the sessions while holding the lock on Store, as the delay insertion below also
        ' does.
        SyncLock Program.Server.Store
            Program.Server.Sessions.Clear()
        End SyncLock
        ' The next transaction carries a session the server no longer knows.
        Program.Menu(home, "Printer")
        Dim f = Program.WaitFor(GetType(frmSessionInvalid))
        Program.OnForm(f, Sub() Program.Click(Field(f, "btnExit")))
        Assert.True(Program.Ended(), "the program did not end")
    End Sub

    <Fact>
    Public Sub UnreachableServerShowsConnectionErrorAndRetryRunsAgain()
        Program.SignIn("nurse", "nurse1")
        Dim home = Program.WaitFor(GetType(frmHome))
        ' A listener on port 0 gets a free port from the system. Stopping it at once leaves a port
        ' with nothing listening, so connecting to it fails.
        Dim l = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim url = Setup.ServerURL
        Setup.ServerURL = "127.0.0.1:" & port
        Setup.CurrentMainURL = "/main/"
        Program.Menu(home, "Lock Session")
        Dim f = Program.WaitFor(GetType(frmConnectionError))
        ' Restores the real address before Retry, so the retried Lock Session reaches the server
        ' and opens the locked form.
        Setup.ServerURL = url
        Setup.CurrentMainURL = "/main/"
        Program.OnForm(f, Sub() Program.Click(Field(f, "btnRetry")))
        Program.WaitFor(GetType(frmSessionLocked))
    End Sub

    <Fact>
    Public Sub SlowAnswerShowsTheTimeoutDialogAndCancelEndsTheWait()
        Dim delays = Program.Server.Store("delays")
        Program.SignIn("nurse", "nurse1")
        Dim home = Program.WaitFor(GetType(frmHome))
        SyncLock Program.Server.Store
            ' Delays the server's PrinterQuery answer by 15 seconds, long enough for the timeout
            ' dialog to appear.
            delays.Add("Transaction", "PrinterQuery", "Seconds", "15")
        End SyncLock
        Program.Menu(home, "Printer")
        ' Passes 30 instead of the default wait, since the dialog shows up only after the client
        ' gives up waiting.
        Dim f = Program.WaitFor(GetType(frmConnectionTimeout), 30)
        ' Cancel raises a message box, so the tap is deferred and the box is answered on the next
        ' line.
        Program.TapLater(f, Field(f, "btnCancel"))
        Program.AnswerMessageBox()
        Dim p = Program.WaitFor(GetType(frmPrinterSelect))
        ' The wait was cancelled before the answer came, so the list stays Nothing.
        Assert.Null(Program.List(p, "lbxPrinters"))
    End Sub

    <Fact>
    Public Sub NewerServerVersionOffersTheUpdateAndLaterEndsTheProgram()
        Dim v = Program.Server.Store("settings").Find("Name", "ClientVersion")
        ' A required client version of "5" makes the sign-in offer the update screen instead of
        ' going home.
        v("Value") = "5"
        Program.SignIn("nurse", "nurse1")
        Dim f = Program.WaitFor(GetType(frmUpdateNotify))
        Program.Tap(f, "btnUpdateAS")
        Program.Tap(Program.WaitFor(GetType(frmUpdateManual)), "btnBack")
        f = Program.WaitFor(GetType(frmUpdateNotify))
        ' Later shows an "Exit Application" box; answering OK must end the program.
        Program.TapLater(f, Program.Find(f, "btnUpdateLater"))
        Assert.Equal("Exit Application", Program.Answer("OK"))
        Assert.True(Program.Ended(), "the program did not end")
    End Sub
End Class
