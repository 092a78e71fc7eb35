Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Main

''' <summary>
''' These tests drive the administration record screens through Program's helpers, then check the
''' stub server's "adminschedule" store for the documented values.
''' </summary>
Public Class AdminRecordTests
    Inherits ProgramTest
    ''' <summary>Selects the row whose first cell is the ID, once the list has it.</summary>
    Private Shared Sub Pick(form As Form, list As String, id As String)
        Dim lbx = CType(Program.Find(form, list), ListBoxExt)
        ' The range runs from -1 to Count-1, and -1 always matches. So Last gives the last row
        ' whose cell 0 equals id, or -1 if no row does, for example rows 0 to 2 with the ID in row
        ' 1 give 1. A list that is Nothing also gives -1.
        Dim index As Func(Of Integer) = Function() If(lbx.List Is Nothing, -1, Enumerable.Range(-1, lbx.List.Count + 1).Last(Function(i) i < 0 OrElse lbx.List(i)(0) = id))
        ' The list fills asynchronously, so the test polls until the row shows up before selecting
        ' it.
        Program.WaitUntil(Function() Program.Read(form, index) >= 0)
        ' The index is computed again on the form's side at the moment of selection, rather than
        ' reusing the polled value.
        Program.OnForm(form, Sub() lbx.SelectedRow = index())
    End Sub

    Private Shared Sub Choose(form As Form, combo As String, text As String)
        Dim cbx = CType(Program.Find(form, combo), ComboBoxExt)
        ' Rows are matched on the display text in cell 0. First throws if no row matches, which
        ' fails the test at this step.
        Program.OnForm(form, Sub() cbx.SelectedRow = Enumerable.Range(0, cbx.List.Count).First(Function(i) cbx.List(i)(0) = text))
    End Sub

    ''' <summary>Home, the administration list, the resident's list.</summary>
    Private Shared Function OpenResident(id As String) As Form
        ' The nurse sign-in, home, administration list, Next path brings the test to the
        ' resident's own list for the given resident ID.
        Program.SignIn("nurse", "nurse1")
        Program.Tap(Program.WaitFor(GetType(frmHome)), "pictAdminRecord")
        Dim list = Program.WaitFor(GetType(frmAdminRecordList))
        Pick(list, "lbxAdminRecord", id)
        Program.Tap(list, "btnNext")
        Return Program.WaitFor(GetType(frmAdminRecordResidentList))
    End Function

    ''' <summary>Waits for the resident's list to come back with the row's cell at the value.</summary>
    Private Shared Sub Listed(list As String, id As String, cell As Integer, value As String)
        Dim res = Program.WaitFor(GetType(frmAdminRecordResidentList))
        Dim lbx = CType(Program.Find(res, list), ListBoxExt)
        ' Only row 0 is checked. The wait ends once that row is the expected ID and the given cell
        ' holds the expected text, which is how a returned, refreshed list is recognised.
        Program.WaitUntil(Function() Program.Read(res, Function() lbx.List IsNot Nothing AndAlso lbx.List(0)(0) = id AndAlso lbx.List(0)(cell) = value))
    End Sub

    Private Shared Function Occurrence(id As String) As Stubs.Server.Rec
        ' Returns the stub server's schedule record for one occurrence ID, so the store's saved
        ' fields can be asserted directly.
        Return Program.Server.Store("adminschedule").Find("AdministrationRecord_ID", id)
    End Function

    Private Shared Function DocumentTab() As Form
        Dim doc = Program.WaitFor(GetType(frmAdminRecordDocument))
        ' Selects the last tab, whatever the tab count, before the document's fields are set.
        Program.OnForm(doc, Sub() CType(Program.Find(doc, "tabMain"), TabControl).SelectedIndex = CType(Program.Find(doc, "tabMain"), TabControl).TabCount - 1)
        Return doc
    End Function

    <Fact>
    Public Sub DocumentingADueMedicationTakesItOffTheDueList()
        Dim res = OpenResident("1001")
        ' Occurrence 8002 of order 7001 is documented with a site and a saved comment. "Left arm"
        ' is expected to be stored as "LA".
        Pick(res, "lbxSchedule", "7001")
        Program.Tap(res, "btnScheduleNextDoc")
        Dim detail = Program.WaitFor(GetType(frmAdminRecordDetailList))
        Pick(detail, "lbxARList", "8002")
        Program.Tap(detail, "btnDocument")
        Dim doc = DocumentTab()
        Choose(doc, "cbxSite", "Left arm")
        Program.Tap(doc, "btnComment")
        Program.Type(doc, "txtComment", "Taken with breakfast")
        Program.Tap(doc, "btnCommentSave")
        Program.Tap(doc, "btnSave")

        ' Cell 8 of the order's row reading "0" after the save is taken as the sign that the
        ' occurrence left the due list.
        Listed("lbxSchedule", "7001", 8, "0")
        Dim rec = Occurrence("8002")
        Assert.Equal({"3", "1", "LA", "Taken with breakfast"}, {rec("Status"), rec("Documentation"), rec("Site"), rec("Comment")})
    End Sub

    <Fact>
    Public Sub TheSummarysIconOpensTheResidentsList()
        Program.SignIn("nurse", "nurse1")
        Program.WaitFor(GetType(frmHome))
        ' A resident barcode scanned on the home screen opens that resident's summary, whose icon
        ' must be visible before it is tapped.
        RENBEBEX.Classes.Barcode.BarcodeReceiver.Scan("1100001001")
        Dim sum = Program.WaitFor(GetType(frmResidentSummary))
        Assert.True(Program.Read(sum, Function() Program.Find(sum, "pictAdminRecord").Visible))
        Program.Tap(sum, "pictAdminRecord")
        Listed("lbxSchedule", "7001", 0, "7001")
    End Sub

    <Fact>
    Public Sub APRNIsDocumentedWithAReasonAndStaysAvailable()
        Dim res = OpenResident("1002")
        ' PRN orders are on the second tab, so index 1 is selected before picking from lbxPRN.
        Program.OnForm(res, Sub() CType(Program.Find(res, "tabMain"), TabControl).SelectedIndex = 1)
        Pick(res, "lbxPRN", "7006")
        Program.Tap(res, "btnPRNNextDoc")
        Dim detail = Program.WaitFor(GetType(frmAdminRecordDetailList))
        Pick(detail, "lbxARList", "8008")
        Program.Tap(detail, "btnDocument")
        Dim doc = DocumentTab()
        Choose(doc, "cbxDocument", "Not Administered")
        Choose(doc, "cbxReason", "Resident refused")
        Program.Tap(doc, "btnSave")

        ' The server adds the documented copy to the table while it is read here.
        Program.WaitUntil(Function()
                              ' Locking the store keeps this read apart from the server's writes,
                              ' so Where does not run over a table that is changing under it.
                              SyncLock Program.Server.Store
                                  Return Program.Server.Store("adminschedule").Where(Function(a) a("ClinicalOrder_ID") = "7006" AndAlso a("Status") = "3").Any()
                              End SyncLock
                          End Function)
        ' Single expects exactly one documented copy. The original occurrence 8008 is then
        ' expected to end with status "4", while the copy holds "3".
        Dim given = Program.Server.Store("adminschedule").Where(Function(a) a("ClinicalOrder_ID") = "7006" AndAlso a("Status") = "3").Single()
        ' The PRN row's cell 9 must show the copy's DocOn value.
        Listed("lbxPRN", "7006", 9, given("DocOn"))
        Assert.Equal({"2", "2"}, {given("Documentation"), given("Reason")})
        Assert.Equal("4", Occurrence("8008")("Status"))
    End Sub

    <Fact>
    Public Sub NotAdministeredNeedsAReasonAndReasonOtherAComment()
        Dim res = OpenResident("1007")
        Pick(res, "lbxSchedule", "7012")
        Assert.Equal("Document", Program.Read(res, Function() Program.Find(res, "btnScheduleNextDoc").Text))
        Program.Tap(res, "btnScheduleNextDoc")
        Dim doc = DocumentTab()
        Choose(doc, "cbxDocument", "Not Administered")
        ' TapLater is used because the save raises a modal message box that AnswerMessageBox has
        ' to close. The occurrence must still be status "2" after both refused saves.
        Program.TapLater(doc, "btnSave")
        Assert.Equal("Missing Information", Program.AnswerMessageBox())
        Choose(doc, "cbxReason", "Other")
        Program.TapLater(doc, "btnSave")
        Assert.Equal("Missing Information", Program.AnswerMessageBox())
        Assert.Equal("2", Occurrence("8015")("Status"))
        ' A comment typed and then cancelled is no comment.
        Program.Tap(doc, "btnComment")
        Program.Type(doc, "txtComment", "Lab draw first")
        Program.Tap(doc, "btnCommentCancel")
        Program.TapLater(doc, "btnSave")
        Assert.Equal("Missing Information", Program.AnswerMessageBox())

        Program.Tap(doc, "btnComment")
        Program.Type(doc, "txtComment", "Lab draw first")
        Program.Tap(doc, "btnCommentSave")
        Program.Tap(doc, "btnSave")
        Listed("lbxSchedule", "7012", 8, "0")
        Assert.Equal({"3", "1", "Lab draw first"}, {Occurrence("8015")("Status"), Occurrence("8015")("Reason"), Occurrence("8015")("Comment")})
        ' With no occurrence left open, the order's list has nothing to document.
        Program.Tap(Program.WaitFor(GetType(frmAdminRecordResidentList)), "btnScheduleNextDoc")
        Dim detail = Program.WaitFor(GetType(frmAdminRecordDetailList))
        Assert.False(Program.Read(detail, Function() Program.Find(detail, "btnDocument").Enabled))
    End Sub
End Class
