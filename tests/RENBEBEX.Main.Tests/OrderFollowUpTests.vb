Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Main

''' <summary>
''' Drives the running program through follow-up work on existing orders and checks the server's
''' tables afterwards. As a ProgramTest, each test's store changes are dropped on dispose, because
''' Dispose reloads the store from the data file.
''' </summary>
Public Class OrderFollowUpTests
    Inherits ProgramTest
    ''' <summary>
    ''' Goes through Program.Server on every call, so it reads whichever store is loaded at that
    ''' moment, including the one Dispose reloads between tests.
    ''' </summary>
    Private Shared Function Store(name As String) As Stubs.Server.Table
        Return Program.Server.Store(name)
    End Function

    ''' <summary>A form type the program keeps to itself.</summary>
    Private Shared Function Friendly(name As String) As Type
        ' Looks the form up by its full name in the program's assembly, because the test cannot
        ' name that type directly; e.g. "frmRequestList" becomes "RENBEBEX.Main.frmRequestList".
        Return GetType(frmHome).Assembly.GetType("RENBEBEX.Main." & name)
    End Function

    Private Shared Function Home() As Form
        ' SignIn restarts the program, so every test that starts here begins at the login with a
        ' fresh session.
        Program.SignIn("nurse", "nurse1")
        Return Program.WaitFor(GetType(frmHome))
    End Function

    <Fact>
    Public Sub AnOrderRequestIsQueuedAndShownInItsDetails()
        Program.Menu(Home(), "Order Review")
        Dim lst = Program.WaitFor(Friendly("frmRequestList"))
        ' Pick waits until a row whose column 4 is "1003" is listed, then taps it.
        Program.Pick(lst, "lbxResidents", 4, "1003")
        Program.Tap(lst, "btnNext")
        Dim det = Program.WaitFor(Friendly("frmRequestDetails"))
        Program.Pick(det, "lbxOrders", 0, "6")
        Program.Tap(det, "btnNew")
        Dim req = Program.WaitFor(GetType(frmRequestNew))
        Program.Type(req, "txtFindings", "Swallowing is hard")
        Program.Tap(req, "btnQueue")
        det = Program.WaitFor(Friendly("frmRequestDetails"))
        ' The queued request is taken to be the last row of the orders table, so its ID is known
        ' only after the queue.
        Dim id = Store("orders").Rows.Last()("ClinicalOrder_ID")
        ' Waiting for that ID in the list keeps the read below from running before the details
        ' list reloads.
        Program.Pick(det, "lbxOrders", 0, id)
        Dim rows = Program.List(det, "lbxOrders")
        ' The newest row's third column is expected to hold the typed findings behind the
        ' "Medication request: " prefix.
        Assert.Equal("Medication request: Swallowing is hard", CStr(rows(rows.Count - 1)(2)))
    End Sub

    <Fact>
    Public Sub TranscribingAnOrderLowersHomesCount()
        Dim h = Home()
        ' The count label fills in after Home shows, and CInt on its empty text would throw, so
        ' the test waits for text first.
        Program.WaitUntil(Function() Program.Read(h, Function() Program.Find(h, "lblNotChartedValue").Text) <> "")
        Dim count = CInt(Program.Read(h, Function() Program.Find(h, "lblNotChartedValue").Text))
        Program.Tap(h, "pictTranscribed")
        Dim lst = Program.WaitFor(GetType(frmTranscribedList))
        Program.Pick(lst, "lbxResidents", 1, "1002")
        Program.Tap(lst, "btnNext")
        Dim det = Program.WaitFor(GetType(frmTranscribedDetails))
        Program.Pick(det, "lbxOrders", 0, "5")
        ' Pick leaves order 5 selected, and a second ClickItem on a selected row opens it,
        ' bringing up the order info; Back then returns to the details.
        Program.OnForm(det, Sub() CType(Program.Find(det, "lbxOrders"), ListBoxExt).ClickItem(0))
        Program.Tap(Program.WaitFor(GetType(frmOrderInfo)), "btnBack")
        det = Program.WaitFor(GetType(frmTranscribedDetails))
        Program.Tap(det, "btnTranscribe")
        ' Polling the store for order 5's Transcribed value of "1" means the test does not depend
        ' on when the handler's server call ends.
        Program.WaitUntil(Function() Store("orders").Find("ClinicalOrder_ID", "5")("Transcribed") = "1")
        Program.Tap(det, "btnBack")
        lst = Program.WaitFor(GetType(frmTranscribedList))
        Program.Tap(lst, "btnBack")
        h = Program.WaitFor(GetType(frmHome))
        ' Home's count must fall by exactly one, e.g. 7 before becomes "6" after; the wait allows
        ' the label to refresh after Home comes back.
        Program.WaitUntil(Function() Program.Read(h, Function() Program.Find(h, "lblNotChartedValue").Text) = (count - 1).ToString())
    End Sub

    ''' <summary>Opens order select for resident 1001 on its History tab and picks the order.</summary>
    Private Shared Function HistoryRow(id As String) As Form
        ' Index 2 of tabMain is the History tab, and the order is matched on column 7 of
        ' lbxHxSearch.
        Dim sel = OrderTests.OpenOrderSelect("1001")
        Program.OnForm(sel, Sub() CType(Program.Find(sel, "tabMain"), TabControl).SelectedIndex = 2)
        Program.Pick(sel, "lbxHxSearch", 7, id)
        Return sel
    End Function

    <Fact>
    Public Sub ADiscontinueNeedingASignatureIsSentAgainOnceSigned()
        Program.Tap(HistoryRow("4"), "btnDiscontinue")
        Dim dc = Program.WaitFor(GetType(frmOrderDC))
        Program.Choose(dc, "cboDCReason", 1)
        Program.Tap(dc, "chkPhone")
        Program.Tap(dc, "btnComplete")
        ' The warning is closed with its first answer, after which the signature form is expected.
        Assert.Equal("Order Confirmation Warning", Program.AnswerMessageBox())
        Dim sig = Program.WaitFor(GetType(frmOrderSignature))
        Program.OnForm(sig, Sub()
                                ' Each entry is "kind x y". The kind picks Control.OnMouseDown,
                                ' OnMouseMove or OnMouseUp, which is called through reflection
                                ' with the left button at (x, y). For example, "Move 40 20" moves
                                ' the pen to 40,20. Together the entries draw one stroke on
                                ' pnlSign.
                                For Each s In {"Down 10 40", "Move 40 20", "Move 70 45", "Up 70 45"}
                                    Dim p = s.Split(" "c)
                                    GetType(Control).GetMethod("OnMouse" & p(0), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Program.Find(sig, "pnlSign"), {New MouseEventArgs(MouseButtons.Left, 1, CInt(p(1)), CInt(p(2)), 0)})
                                Next
                            End Sub)
        Program.Tap(sig, "btnContinue")
        Program.WaitFor(GetType(frmOrderSelect))
        ' Order 4 keeps its ID and its status becomes "4". The discontinue itself is added as a
        ' new last row whose detail names the drug.
        Assert.Equal("4", Store("orders").Find("ClinicalOrder_ID", "4")("Status"))
        Assert.Equal("D/C Oxycodone 5 mg tablet", Store("orders").Rows.Last()("Detail"))
    End Sub

    <Fact>
    Public Sub ADiscontinueGoesToThePharmacyTickedInItsList()
        Program.Tap(HistoryRow("1"), "btnDiscontinue")
        Dim dc = Program.WaitFor(GetType(frmOrderDC))
        Program.Choose(dc, "cboDCReason", 1)
        Program.Type(dc, "txtFindings", "Rash")
        ' Taps row 1, column 1 of the vendor list to tick a pharmacy; the new row's destinations
        ' are then expected to read "1,2".
        Program.TapCell(dc, "lbxVendor", 1, 1)
        Program.Tap(dc, "btnComplete")
        Dim sel = Program.WaitFor(GetType(frmOrderSelect))
        Assert.Equal("1,2", Store("orders").Rows.Last()("Destinations"))

        ' The queued discontinue opens again with its findings.
        Program.Pick(sel, "lbxHxSearch", 7, "1")
        Program.Tap(sel, "btnDiscontinue")
        dc = Program.WaitFor(GetType(frmOrderDC))
        ' The text is read on the form's thread through Program.Read, as control text must be.
        Assert.Equal("Rash", Program.Read(dc, Function() Program.Find(dc, "txtFindings").Text))
    End Sub

    <Fact>
    Public Sub DiscontinuingWithoutAReasonIsRefused()
        Program.Tap(HistoryRow("4"), "btnDiscontinue")
        Dim dc = Program.WaitFor(GetType(frmOrderDC))
        ' TapLater posts the tap, because the message box it opens would keep Tap's Invoke from
        ' returning. After the answer the same form instance must still be current.
        Program.TapLater(dc, "btnComplete")
        Assert.Equal("Discontinue Order", Program.AnswerMessageBox())
        Assert.Same(dc, Program.WaitFor(GetType(frmOrderDC)))
        ' A refused discontinue leaves order 4's status at "2".
        Assert.Equal("2", Store("orders").Find("ClinicalOrder_ID", "4")("Status"))
    End Sub

    <Fact>
    Public Sub AnOrderIsPutOnHoldAndReleased()
        Dim sel = HistoryRow("1")
        ' old keeps the list object as it was; the wait below compares references, so it ends once
        ' a reload replaces the list.
        Dim old = Program.List(sel, "lbxHxSearch")
        Program.Tap(sel, "btnHold")
        Dim hold = Program.WaitFor(GetType(frmOrderHold))
        Assert.True(Program.Read(hold, Function() Program.Find(hold, "DrugBarCurrent").Visible))
        Program.Choose(hold, "cbxReason", 3)
        ' Dates are written MM/dd/yyyy in the invariant culture, so neither the typed text nor the
        ' expected store text depends on the machine's culture.
        Dim day = Date.Today.AddDays(1).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
        For Each f In {"txtStartDate", "txtEndDate"}
            Program.Type(hold, f, day)
        Next
        Program.Type(hold, "txtStartTime", "9:00 AM")
        ' An end given as a date alone is taken as that day's midnight.
        Dim endDay = Date.Today.AddDays(2).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
        ' Overwrites the end date typed in the loop with a later day and gives no end time, so the
        ' hold is expected to end at that day's "12:00 AM".
        Program.Type(hold, "txtEndDate", endDay)
        Program.TapLater(hold, "btnQueueComplete")
        sel = Program.WaitFor(GetType(frmOrderSelect))
        Program.WaitUntil(Function() Program.List(sel, "lbxHxSearch") IsNot old)
        ' o is the store's record itself and is read again after the release below, which relies
        ' on the store updating that record in place.
        Dim o = Store("orders").Find("ClinicalOrder_ID", "1")
        Assert.Equal({day & " 9:00 AM", endDay & " 12:00 AM"}, {o("HoldStart"), o("HoldEnd")})
        Program.Pick(sel, "lbxHxSearch", 7, "1")
        Program.Tap(sel, "btnHold")
        hold = Program.WaitFor(GetType(frmOrderHold))
        Program.Choose(hold, "cbxReason", 3)
        ' Ticking chkCancel with a reason releases the hold, which is expected to clear HoldStart
        ' to "".
        Program.Tap(hold, "chkCancel")
        Program.Tap(hold, "btnQueueComplete")
        Program.WaitFor(GetType(frmOrderSelect))
        Assert.Equal("", o("HoldStart"))
    End Sub

    <Fact>
    Public Sub AFailedTransmissionIsResentAndAnotherCancelled()
        Program.Menu(Home(), "Transmissions")
        Dim lst = Program.WaitFor(GetType(frmTransmissionList))
        ' Batch 2 is resent as a whole and its status is then expected to be "20"; batch 3 is
        ' cancelled below and expected to read "11".
        Program.Pick(lst, "lbxBatches", 0, "2")
        Program.Tap(lst, "btnNext")
        Program.Tap(Program.WaitFor(GetType(frmTransmissionDetails)), "btnResendAll")
        lst = Program.WaitFor(GetType(frmTransmissionList))
        Assert.Equal("20", Store("transmissions").Find("Batch_ID", "2")("Status"))
        Program.Pick(lst, "lbxBatches", 0, "3")
        Program.Tap(lst, "btnNext")
        Program.Tap(Program.WaitFor(GetType(frmTransmissionDetails)), "btnCancel")
        ' The cancel's message box is closed with its first answer before the list comes back.
        Assert.Equal("Transmission Canceled", Program.AnswerMessageBox())
        Program.WaitFor(GetType(frmTransmissionList))
        Assert.Equal("11", Store("transmissions").Find("Batch_ID", "3")("Status"))
    End Sub
End Class
