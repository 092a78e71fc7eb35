Imports RENBEBEX.Classes
Imports RENBEBEX.Main
Imports P = RENBEBEX.Main.Tests.Program

Public Class CnaTests
    Inherits ProgramTest
    ''' <summary>Signs in the aide and takes Maple Grove, East Wing, day shift, assignment A as frmSelectAssignment does.</summary>
    Private Shared Function Home() As Form
        ' The aide's sign-in leads to the assignment choice, not to Home.
        P.SignIn("cna", "cna1")
        Dim sel = P.WaitFor(GetType(frmSelectAssignment))
        P.OnForm(sel, Sub()
                          ' The assignment is set on the session fields directly on the select
                          ' form's thread, and Home is displayed from there.
                          Session.Facility_ID = "1" : Session.Facility_Desc = "Maple Grove Care Center"
                          Session.Unit_ID = "10" : Session.Unit_Desc = "East Wing" : Session.Unit_Code = "EW"
                          Session.Shift_ID = "1" : Session.Shift_Desc = "Day" : Session.Shift_StartTime = "7:00 AM"
                          Session.CNAGroupCount = "3" : Session.CNAIncludeAllDaysFlag = False : Session.CNAGroupCode = "A"
                          FormRunner.DisplayForm(GetType(frmHome), FormRunner.LastHandler.Close)
                      End Sub)
        Return P.WaitFor(GetType(frmHome))
    End Function

    Private Shared Function DueCount(home As Form) As String
        Dim lbl = P.Find(home, "lblCNADueValue")
        ' Home fills the due count after it is shown, so an empty label means the count is not
        ' ready yet.
        P.WaitUntil(Function() P.Read(home, Function() lbl.Text) <> "")
        Return P.Read(home, Function() lbl.Text)
    End Function

    Private Shared Function Residents(log As Form) As Controls.ListBoxExt
        Dim lbx = CType(P.Find(log, "lbxResident"), Controls.ListBoxExt)
        ' lbx.List stays Nothing until the residents have loaded, so rows can only be read after
        ' this wait.
        P.WaitUntil(Function() P.Read(log, Function() lbx.List IsNot Nothing))
        Return lbx
    End Function

    Private Shared Function Categories(log As Form, r As Integer) As Form
        Dim lbx = Residents(log)
        ' Setting SelectedRow picks resident r before btnNext opens its category list.
        P.OnForm(log, Sub() lbx.SelectedRow = r)
        P.Tap(log, "btnNext")
        Return P.WaitFor(GetType(frmResidentCNACategoryList))
    End Function

    ''' <summary>From the CNA log, opens question slot q of category button c for resident row r.</summary>
    Private Shared Function Question(log As Form, r As Integer, c As Integer, q As Integer) As Form
        ' Category and question buttons are named pict_ followed by their index, so c = 1 and q =
        ' 0 tap pict_1 and then pict_0.
        Dim cat = Categories(log, r)
        P.Tap(cat, "pict_" & c)
        Dim dc = P.WaitFor(GetType(frmResidentCNADocCategory))
        P.Tap(dc, "pict_" & q)
        Return P.WaitFor(GetType(frmResidentCNADocQuestion))
    End Function

    Private Shared Function OpenQuestion(c As Integer, q As Integer) As Form
        Dim h = Home()
        ' The count itself is not used; the wait only lets Home finish loading before pictCNA is
        ' tapped.
        DueCount(h)
        P.Tap(h, "pictCNA")
        Return Question(P.WaitFor(GetType(frmResidentCNALog)), 0, c, q)
    End Function

    Private Shared Function Schedule(id As String) As Stubs.Server.Rec
        ' Each schedule row is found by its ResidentCNADoc_ID, so a test checks the one row the
        ' question it documented writes to.
        Return P.Server.Store("cnaschedule").Find("ResidentCNADoc_ID", id)
    End Function

    Private Shared Sub Keys(f As Form, keys As String)
        For Each k In keys
            ' Each character taps its keypad key, and "." taps ButtonExt_Dec, so "98.6" taps
            ' ButtonExt_9, ButtonExt_8, ButtonExt_Dec and ButtonExt_6.
            P.Tap(f, If(k = "."c, "ButtonExt_Dec", "ButtonExt_" & k))
        Next
    End Sub

    <Fact>
    Public Sub DocumentingAQuestionStoresItShowsInTheSummaryAndLowersHomesDueCount()
        Dim home = CnaTests.Home()
        ' The count is read before documenting, so the end of the test can compare it.
        Dim before = CInt(DueCount(home))
        P.Tap(home, "pictCNA")
        Dim log = P.WaitFor(GetType(frmResidentCNALog))
        Assert.Equal("Adams, Alice", P.Read(log, Function() Residents(log).List(0)(1)))
        Dim dq = Question(log, 0, 1, 0)
        Assert.Equal("Bathing", P.Read(dq, Function() P.Find(dq, "lblQuestionName").Text))
        ' Neither scroll bar is shown, so the whole question fits the screen.
        Assert.False(P.Read(dq, Function() dq.HorizontalScroll.Visible OrElse dq.VerticalScroll.Visible))

        ' A single-answer choice returns to the question as soon as it is tapped.
        P.Tap(dq, "btn_0")
        Dim one = P.WaitFor(GetType(frmResidentCNADocAnswerSingle))
        P.Tap(one, "btn_0")
        dq = P.WaitFor(GetType(frmResidentCNADocQuestion))
        P.Tap(dq, "btn_1")
        Dim multi = P.WaitFor(GetType(frmResidentCNADocAnswerMulti))
        P.Tap(multi, "btn_0")
        ' btnNext pages the multiple answers, and the item on btn_1 of the next page is numbered
        ' 10.
        P.Tap(multi, "btnNext")
        Assert.Equal("10. Combed hair", P.Read(multi, Function() P.Find(multi, "btn_1").Text))
        P.Tap(multi, "btn_1")
        P.Tap(multi, "btnSave")
        dq = P.WaitFor(GetType(frmResidentCNADocQuestion))
        Assert.False(P.Read(dq, Function() dq.HorizontalScroll.Visible OrElse dq.VerticalScroll.Visible))
        P.Tap(dq, "btnSave")

        Dim dc = P.WaitFor(GetType(frmResidentCNADocCategory))
        ' Status "0" and the stored answers are read from schedule row 1, the one this question
        ' wrote to.
        Assert.Equal("0", Schedule("1")("Status"))
        Assert.Equal("111^1|112^1^10", Schedule("1")("Answers"))
        P.Tap(dc, "btnSummary")
        Dim sum = P.WaitFor(GetType(frmResidentCNASummary))
        ' The summary line holds the question name, its time window, and the chosen answers' text
        ' in the order they were picked.
        Assert.Contains("Bathing (7:00 AM - 11:00 AM): Type of bath: Shower; Help given: Washed back, Combed hair", P.Read(sum, Function() P.Find(sum, "txtInstruction").Text))

        P.Tap(sum, "btnBack")
        P.Tap(P.WaitFor(GetType(frmResidentCNADocCategory)), "btnCNALog")
        P.Tap(P.WaitFor(GetType(frmResidentCNALog)), "btnBack")
        ' Documenting one question lowers Home's due count by exactly one.
        Assert.Equal(before - 1, CInt(DueCount(P.WaitFor(GetType(frmHome)))))
    End Sub

    <Fact>
    Public Sub ACategoryButtonIsPaintedInTheColourOfItsQuestionsState()
        Dim h = Home()
        DueCount(h)
        P.Tap(h, "pictCNA")
        Dim cat = Categories(P.WaitFor(GetType(frmResidentCNALog)), 0)
        ' The bitmap is 66 by 60, and the centre pixel at 30, 30 is the one checked.
        Dim pic = P.Find(cat, "pict_1"), bmp As New Drawing.Bitmap(66, 60)
        P.OnForm(cat, Sub() pic.DrawToBitmap(bmp, pic.ClientRectangle))
        Assert.Equal(Drawing.Color.FromArgb(255, 255, 0).ToArgb(), bmp.GetPixel(30, 30).ToArgb())
    End Sub

    <Fact>
    Public Sub AnIntegerOutsideItsRangeIsRefused()
        Dim dq = OpenQuestion(1, 1)
        P.Tap(dq, "btn_0")
        Dim f = P.WaitFor(GetType(frmResidentCNADocAnswerInteger))
        Keys(f, "600")
        P.TapLater(f, "btnSave")
        Assert.Equal("Validation Error", P.AnswerMessageBox())
        ' After btnDel and 250, the button reads exactly 250, so nothing of the refused 600 is
        ' left in the entry.
        P.Tap(f, "btnDel")
        Keys(f, "250")
        P.Tap(f, "btnSave")
        dq = P.WaitFor(GetType(frmResidentCNADocQuestion))
        ' The question button shows its name, a line break, and then the answer.
        Assert.Equal("Distance walked (ft)" & vbCrLf & "250", P.Read(dq, Function() P.Find(dq, "btn_0").Text))
    End Sub

    <Fact>
    Public Sub AFloatOutsideItsRangeIsRefusedAndOneInsideKeepsTwoDecimals()
        Dim dq = OpenQuestion(4, 0)
        P.Tap(dq, "btn_0")
        Dim f = P.WaitFor(GetType(frmResidentCNADocAnswerFloat))
        Keys(f, "110")
        P.TapLater(f, "btnSave")
        Assert.Equal("Validation Error", P.AnswerMessageBox())
        P.Tap(f, "btnDel")
        Keys(f, "98.6")
        P.Tap(f, "btnSave")
        dq = P.WaitFor(GetType(frmResidentCNADocQuestion))
        ' 98.6 is shown with two decimals as 98.60.
        Assert.Equal("Temperature (F)" & vbCrLf & "98.60", P.Read(dq, Function() P.Find(dq, "btn_0").Text))
    End Sub

    <Fact>
    Public Sub NotPerformedSavesTheReasonWithoutAnswers()
        Dim dq = OpenQuestion(2, 0)
        P.Tap(dq, "btnNotPerformed")
        Dim f = P.WaitFor(GetType(frmResidentCNADocAnswerNotPerform))
        ' btnNext pages the reasons and btnBack returns to the first page, where btn_0 is tapped.
        P.Tap(f, "btnNext")
        Assert.Equal("9. Equipment unavailable", P.Read(f, Function() P.Find(f, "btn_0").Text))
        P.Tap(f, "btnBack")
        P.Tap(f, "btn_0")
        dq = P.WaitFor(GetType(frmResidentCNADocQuestion))
        ' Once a reason is given, the question's answer button is disabled.
        Assert.False(P.Read(dq, Function() P.Find(dq, "btn_0").Enabled))
        P.Tap(dq, "btnSave")
        P.WaitFor(GetType(frmResidentCNADocCategory))
        ' The row is saved with an empty answer string and reason code "1".
        Assert.Equal({"0", "", "1"}, {Schedule("3")("Status"), Schedule("3")("Answers"), Schedule("3")("CNAConfigNotPerformed_Code")})
    End Sub

    <Fact>
    Public Sub LeaveOfAbsenceMarksTheResidentsDueQuestionsNotPerformed()
        Dim h = Home()
        DueCount(h)
        P.Tap(h, "pictCNA")
        Dim log = P.WaitFor(GetType(frmResidentCNALog))
        Dim lbx = Residents(log)
        ' The resident on row 1 is the one whose due questions are rows 8 and 9.
        P.OnForm(log, Sub() lbx.SelectedRow = 1)
        Assert.True(P.Read(log, Function() P.Find(log, "btnLOA").Enabled))
        ' The LOA tap brings up a box, so it is posted and answered with OK.
        P.TapLater(log, "btnLOA")
        P.Answer("OK")
        P.WaitUntil(Function() Schedule("9")("Status") = "0")
        log = P.WaitFor(GetType(frmResidentCNALog))
        ' Both due questions get reason code "7", and columns 3 and 4 of the resident's row read
        ' "0" afterwards.
        Assert.Equal({"7", "7"}, {Schedule("8")("CNAConfigNotPerformed_Code"), Schedule("9")("CNAConfigNotPerformed_Code")})
        Assert.Equal({"0", "0"}, P.Read(log, Function() {lbx.List(1)(3), lbx.List(1)(4)}))
    End Sub
End Class
