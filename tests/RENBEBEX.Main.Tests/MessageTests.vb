Imports RENBEBEX.Main

Public Class MessageTests
    Inherits ProgramTest
    ''' <summary>
    ''' Each test user's password is its name followed by "1".
    ''' </summary>
    Private Shared Function OpenMessages(user As String) As Form
        Program.SignIn(user, user & "1")
        ' The aide backs out of the assignment choice to reach Home.
        If user = "cna" Then Program.Tap(Program.WaitFor(GetType(frmSelectAssignment)), "btnBack")
        Program.Tap(Program.WaitFor(GetType(frmHome)), "pictMessages")
        Return Program.WaitFor(GetType(frmMessageList))
    End Function

    Private Shared Function Compose(list As Form, subject As String) As Form
        Program.Tap(list, "btnNew")
        Dim add = Program.WaitFor(GetType(frmMessageAdd))
        Program.Type(add, "txtSubject", subject)
        Program.Type(add, "txtDescription", "Please check the cart.")
        Return add
    End Function

    <Fact>
    Public Sub SentMessageIsReadRepliedToAndDeletedByTheAddressee()
        ' messages is the live rows list, so before is the index of the first message this test
        ' sends.
        Dim messages = Program.Server.Store("messages").Rows
        Dim before = messages.Count
        Dim add = Compose(OpenMessages("nurse"), "Cart")
        Dim users = Program.List(add, "cmbTo")
        ' The addressee is found by the id in column 0, not by a fixed place in the list.
        Program.Choose(add, "cmbTo", Enumerable.Range(0, users.Count).First(Function(i) users(i)(0) = "6"))
        Program.Tap(add, "btnSend")
        Program.WaitFor(GetType(frmMessageList))
        ' A message just sent is stored with Status "1".
        Assert.Equal({"1", "6", "Cart", "1"}, {"From_Users_ID", "To_Users_ID", "Subject", "Status"}.Select(Function(c) messages.Last()(c)))

        Dim list = OpenMessages("cna")
        Assert.Equal("Cart", Program.List(list, "lbxMessages")(0)(3))
        Program.Tap(list, "btnView")
        Dim detail = Program.WaitFor(GetType(frmMessageDetailStandard))
        Assert.Equal("Please check the cart.", Program.Read(detail, Function() Program.Find(detail, "txtMessage").Text))
        Program.Tap(detail, "btnReply")
        Dim reply = Program.WaitFor(GetType(frmMessageAdd))
        ' Once the addressee has opened the message, its Status is "2".
        Assert.Equal("2", messages(before)("Status"))
        Assert.Equal("Re: Cart", Program.Read(reply, Function() Program.Find(reply, "txtSubject").Text))
        Program.Type(reply, "txtDescription", "Done.")
        Program.Tap(reply, "btnSend")
        ' The reply makes two new rows in all, the message and its reply.
        Program.WaitUntil(Function() messages.Count = before + 2)
        Assert.Equal({"6", "1", "Re: Cart"}, {"From_Users_ID", "To_Users_ID", "Subject"}.Select(Function(c) messages.Last()(c)))

        list = Program.WaitFor(GetType(frmMessageList))
        ' Choosing status index 1 fills the list again, and the wait lets it load before View is
        ' tapped.
        Program.Choose(list, "cmbStatus", 1)
        Program.WaitUntil(Function() Program.List(list, "lbxMessages") IsNot Nothing)
        Program.Tap(Program.WaitFor(GetType(frmMessageList)), "btnView")
        detail = Program.WaitFor(GetType(frmMessageDetailStandard))
        Program.TapLater(detail, "btnDelete")
        ' Confirming the deletion sets the first message's Status to "4".
        Assert.Equal("Confirm Deletion", Program.Answer("Yes"))
        Program.WaitFor(GetType(frmMessageList))
        Assert.Equal("4", messages(before)("Status"))
    End Sub

    <Fact>
    Public Sub TheDetailsHeaderLabelsLowerThanALineShowTheirValue()
        Program.Tap(OpenMessages("nurse"), "btnView")
        Dim detail = Program.WaitFor(GetType(frmMessageDetailStandard))
        Dim lbl = Program.Find(detail, "lblMessageFromValue"), bmp As New Drawing.Bitmap(lbl.Width, lbl.Height)
        Program.OnForm(detail, Sub() lbl.DrawToBitmap(bmp, lbl.ClientRectangle))
        ' Pixel index i maps to column i Mod width and row i \ width. With width 100, i = 250 is
        ' pixel (50, 2). The assert needs at least one black pixel in the label.
        Assert.Contains(Enumerable.Range(0, bmp.Width * bmp.Height), Function(i) bmp.GetPixel(i Mod bmp.Width, i \ bmp.Width).ToArgb() = Drawing.Color.Black.ToArgb())
    End Sub

    <Fact>
    Public Sub MessageWithoutAddresseeIsNotSent()
        Dim count = Program.Server.Store("messages").Rows.Count
        Dim add = Compose(OpenMessages("nurse"), "Cart")
        ' With no addressee, the send is refused before any row is stored.
        Program.TapLater(add, "btnSend")
        Assert.Equal("Missing Information", Program.AnswerMessageBox())
        ' The same form instance stays up, not a new one.
        Assert.Same(add, Program.WaitFor(GetType(frmMessageAdd)))
        Assert.Equal(count, Program.Server.Store("messages").Rows.Count)

        ' A send the server refuses keeps the message on screen to send again.
        Dim users = Program.List(add, "cmbTo")
        Program.Choose(add, "cmbTo", Enumerable.Range(0, users.Count).First(Function(i) users(i)(0) = "6"))
        ' Changing the addressee's Account_Code to "OTHER" makes the server refuse the send.
        Program.Server.Store("users").Find("Users_ID", "6")("Account_Code") = "OTHER"
        Program.TapLater(add, "btnSend")
        Assert.Equal("Send Message Failed", Program.AnswerMessageBox())
        Assert.Same(add, Program.WaitFor(GetType(frmMessageAdd)))
        ' The typed text is still there after the refused send.
        Assert.Equal("Please check the cart.", Program.Read(add, Function() Program.Find(add, "txtDescription").Text))
    End Sub
End Class
