Imports System.Reflection
Imports RENBEBEX.Classes
Imports RENBEBEX.Main

''' <summary>
''' Drives resident search, wristband scans, the resident summary and its record screens, checking
''' what each shows against the server's data. Denials are added to the store per test and are
''' dropped with it on dispose.
''' </summary>
Public Class ResidentTests
    Inherits ProgramTest
    ''' <summary>
    ''' Taps the control, then waits until a form of nextForm's type is current, displayed and
    ''' unlocked, and returns it.
    ''' </summary>
    Private Shared Function Go(form As Form, control As String, nextForm As Type) As Form
        Program.Tap(form, control)
        Return Program.WaitFor(nextForm)
    End Function

    ''' <summary>
    ''' Reads the text on the form's thread, as control text must be.
    ''' </summary>
    Private Shared Function Text(form As Form, name As String) As String
        Return Program.Read(form, Function() Program.Find(form, name).Text)
    End Function

    ''' <summary>Rows the list shows once it has any (0 while it shows a helper text).</summary>
    Private Shared Function Rows(form As Form, list As String, Optional count As Integer = -1) As Table.List
        ' A list that is still Nothing counts as 0 rows, so the wait can start before the list
        ' exists. A negative count skips the wait and returns the list as it stands.
        If count >= 0 Then Program.WaitUntil(Function() If(Program.List(form, list)?.Count, 0) = count)
        Return Program.List(form, list)
    End Function

    Private Shared Function Search() As Form
        Program.SignIn("nurse", "nurse1")
        Return Go(Program.WaitFor(GetType(frmHome)), "pictResidentInfo", GetType(frmResidentSearch))
    End Function

    ''' <summary>Signs in and scans the resident's wristband on Home.</summary>
    Private Shared Function Summary(id As String) As Form
        Program.SignIn("nurse", "nurse1")
        Program.WaitFor(GetType(frmHome))
        ' The scanned code is "11" followed by the ID zero-padded to eight digits; e.g. "1005"
        ' gives "1100001005".
        Barcode.BarcodeReceiver.Scan("11" & id.PadLeft(8, "0"c))
        Return Program.WaitFor(GetType(frmResidentSummary))
    End Function

    Private Shared Function Deny(permission As String) As Stubs.Server.Rec
        ' Adds a denial row for Users_ID 1 with the text its message box shows; the store reload
        ' in Dispose removes it again.
        Return Program.Server.Store("denials").Add("Users_ID", "1", "Permission", permission, "Text", "Not for you.")
    End Function

    <Fact>
    Public Sub SearchFiltersByNamePrefixAndFetchesTheNextPageOnScroll()
        Dim form = Search()
        ' The facility is cleared, so only the name prefix filters; "mar" is expected to match
        ' three residents in the order shown.
        Program.Type(form, "cbxFacility", "")
        Program.Type(form, "txtLast", "mar")
        Program.Tap(form, "btnSearch")
        Assert.Equal({"Marshall, Martha", "Martin, Mary", "Martinez, Miguel"}, Rows(form, "lbxResident", 3).Select(Function(r) r(1)))
        Program.Type(form, "txtLast", "")
        Program.Tap(form, "btnSearch")
        ' An empty name is expected to give a first page of 51 rows.
        Rows(form, "lbxResident", 51)
        Dim lbx = CType(Program.Find(form, "lbxResident"), Controls.ListBoxExt)
        ' Selecting row 49, near the end of that page, is expected to fetch the rest, until the
        ' list holds every resident whose status is "0" or "1".
        Program.OnForm(form, Sub() lbx.SelectRow(49))
        Dim active = Program.Server.Store("residents").Where(Function(r) r("Status") = "0" OrElse r("Status") = "1").Count()
        Assert.Equal(active, Rows(form, "lbxResident", active).Count)
    End Sub

    <Fact>
    Public Sub AnUnknownNameFindsNoResidents()
        Dim form = Search()
        Program.Type(form, "txtLast", "Zzz")
        Program.Tap(form, "btnSearch")
        ' ListData is the list's private data object. Its HelperText field is read by reflection
        ' on the form's thread, and the wait ends when the field reads "No results found.".
        Dim data = GetType(Controls.ListBoxExt).GetField("ListData", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Program.Find(form, "lbxResident"))
        Program.WaitUntil(Function() Program.Read(form, Function() CStr(data.GetType().GetField("HelperText").GetValue(data))) = "No results found.")
        ' With no row to choose, Next must stay disabled.
        Assert.False(Program.Read(form, Function() Program.Find(form, "btnNext").Enabled))
    End Sub

    <Fact>
    Public Sub WithoutSummaryPermissionNextShowsTheDenialAndLeavesTheSearchUsable()
        ' The denial is stored before signing in. Next's tap is posted with TapLater so the
        ' denial's message box does not block the test; after the answer the search must be
        ' current again.
        Deny("ResidentSummary")
        Dim form = Search()
        Program.Type(form, "txtLast", "Adams")
        Program.Tap(form, "btnSearch")
        Rows(form, "lbxResident", 1)
        Program.TapLater(form, "btnNext")
        Assert.Equal("Permission Denied", Program.AnswerMessageBox())
        Program.WaitFor(GetType(frmResidentSearch))
    End Sub

    <Fact>
    Public Sub NextOpensTheChosenResidentsSummaryWithTheServersIconPermissions()
        ' Only the diagnosis icon is denied: the summary still opens, but tapping that icon raises
        ' the denial.
        Deny("DiagnosisIcon")
        Dim form = Search()
        Program.Type(form, "txtFirst", "Clara")
        Program.Tap(form, "btnSearch")
        Rows(form, "lbxResident", 1)
        Dim summary = Go(form, "btnNext", GetType(frmResidentSummary))
        ' clsResident.Current follows the resident chosen in the search.
        Assert.Equal("1003", clsResident.Current.Resident_ID)
        Program.TapLater(summary, "pictDiagnosis")
        Assert.Equal("Permission Denied", Program.AnswerMessageBox())
    End Sub

    <Fact>
    Public Sub AWristbandScannedOnHomeOpensThatResidentsSummary()
        Dim sum = Summary("1005")
        Assert.Equal("Evans, Edith", clsResident.Current.Resident_Name)
        ' On the resident search for an order, a wristband opens order entry for its resident.
        Program.OnForm(sum, Sub()
                                ' Locking the summary and opening the search with "Next", "Order"
                                ' matches what OpenOrderSelect does from Home.
                                CType(sum, Controls.FormExt).FormLock()
                                frmResidentSearch.DisplayResidentSearchForm("Next", "Order")
                            End Sub)
        Program.WaitFor(GetType(frmResidentSearch))
        ' A scan on that search opens order selection for resident 1003 and makes that resident
        ' current.
        Barcode.BarcodeReceiver.Scan("1100001003")
        Program.WaitFor(GetType(frmOrderSelect))
        Assert.Equal("1003", clsResident.Current.Resident_ID)
    End Sub

    <Fact>
    Public Sub AClickOnTheHomeButtonOfTheToolbarAtTheSummarysFootGoesHome()
        Dim form = Summary("1001")
        Program.OnForm(form, Sub()
                                 ' The control 8 pixels in from the client area's bottom left,
                                 ' skipping invisible ones, is taken as the toolbar. Pressing 8
                                 ' pixels in from the toolbar's own bottom left taps its first
                                 ' button.
                                 Dim tb = CType(form.GetChildAtPoint(New Drawing.Point(8, form.ClientSize.Height - 8), GetChildAtPointSkip.Invisible), System.Windows.Forms.ToolBar)
                                 Program.Press(tb, 8, tb.Height - 8)
                             End Sub)
        Program.WaitFor(GetType(frmHome))
    End Sub

    <Fact>
    Public Sub ADischargedUnknownOrForeignCodeIsRefused()
        Program.SignIn("nurse", "nurse1")
        ' Codes and captions pair by index. Waiting for Home before each scan checks that a
        ' refused code leaves Home current.
        Dim codes = {"1100001008", "1100009999", "12345"}, captions = {"Resident Not Active", "Resident Not Found", "Bar Code Not Recognized"}
        For i = 0 To 2
            Program.WaitFor(GetType(frmHome))
            Barcode.BarcodeReceiver.Scan(codes(i))
            Assert.Equal(captions(i), Program.AnswerMessageBox())
        Next
    End Sub

    <Fact>
    Public Sub DemographicsShowTheRecordWithPrefixAndSuffixInPlace()
        ' The summary's Demographics icon opens a hub, and the hub's own Demographics icon opens
        ' the record.
        Dim hub = Go(Summary("1006"), "pictDemographics", GetType(frmResidentSummaryDemographics))
        Dim form = Go(hub, "pictDemographics", GetType(frmResidentDemographics))
        ' The labels fill after the form shows, so the test waits for the last name before reading
        ' the others.
        Program.WaitUntil(Function() Text(form, "lblLastValue") = "Foster")
        Assert.Equal({"Mr.", "Jr.", "88 River Road"}, {Text(form, "lblPrefixValue"), Text(form, "lblSuffixValue"), Text(form, "lblAddressValue")})
    End Sub

    <Fact>
    Public Sub TheDemographicsHubOpensTheGuarantor()
        Dim hub = Go(Summary("1001"), "pictDemographics", GetType(frmResidentSummaryDemographics))
        Dim form = Go(hub, "pictGuarantor", GetType(frmResidentGuarantor))
        Assert.Equal({"Daughter", "Adams-Cole"}, {Text(form, "lblRelatnValue"), Text(form, "lblLastValue")})
    End Sub

    <Fact>
    Public Sub EmployerListNewestFirstToDetail()
        Dim list = Go(Go(Summary("1001"), "pictDemographics", GetType(frmResidentSummaryDemographics)), "pictEmployer", GetType(frmEmployerList))
        ' The first of the two rows is expected to be the newest employer.
        Assert.Equal("Springfield Public Schools", Rows(list, "lbxEmployer", 2)(0)(2))
        Dim form = Go(list, "btnNext", GetType(frmEmployerDetail))
        Assert.Equal("Teacher", Text(form, "lblTitleValue"))
        ' Makes 1006 current and redisplays the list in place; the gray status label is then
        ' expected to be empty.
        clsResident.SetCurrent("1006")
        Program.OnForm(form, Sub() frmEmployerList.DisplayForm(True))
        Program.WaitUntil(Function() Text(list, "lblGrayStatusValue") = "")
    End Sub

    <Fact>
    Public Sub InsuranceListLeavesOutExpiredPoliciesUntilAllThenShowsTheChosenOne()
        ' Insurance 3's sequence is changed in the store before the list loads, and the value
        ' shown for it is later expected to be that "4".
        Program.Server.Store("insurances").Find("ResidentInsurance_ID", "3")("SequenceNumber") = "4"
        Dim list = Go(Go(Summary("1001"), "pictDemographics", GetType(frmResidentSummaryDemographics)), "pictInsurance", GetType(frmInsuranceList))
        ' The default view is expected to show two policies; checking All adds a third, Illinois
        ' Medicaid, as row 2.
        Rows(list, "lbxInsurance", 2)
        Program.OnForm(list, Sub() CType(Program.Find(list, "rdoAll"), RadioButton).Checked = True)
        Assert.Equal("Illinois Medicaid", Rows(list, "lbxInsurance", 3)(2)(0))
        Dim lbx = CType(Program.Find(list, "lbxInsurance"), Controls.ListBoxExt)
        Program.OnForm(list, Sub() lbx.SelectRow(2))
        ' RetrieveExternal gives the value that column 1 shows for row 2 of the list.
        Assert.Equal("4", Program.Read(list, Function() lbx.Columns(1).RetrieveExternal(lbx.List, 2, lbx.List(2))))
        Dim form = Go(list, "btnNext", GetType(frmInsuranceDetail))
        Assert.Equal({"Illinois Medicaid", "Alice Adams", "Self"}, {Text(form, "lblCarrierValue"), Text(form, "lblNameValue"), Text(form, "lblRelatnValue")})
    End Sub

    <Fact>
    Public Sub ContactListOfActiveContactsToDetail()
        Dim hub = Go(Summary("1001"), "pictContacts", GetType(frmResidentSummaryContacts))
        Dim list = Go(hub, "pictContacts", GetType(frmResidentContactList))
        Assert.Equal("Adams, Robert", Rows(list, "lbxResidentContact", 2)(0)(1))
        Dim form = Go(list, "btnNext", GetType(frmResidentContactDetail))
        Assert.Equal({"Adams, Robert", "Chicago, IL 60601"}, {Text(form, "lblNameValue"), Text(form, "lblCSZValue")})
    End Sub

    <Fact>
    Public Sub PrivatePhysicianListToDetail()
        Dim hub = Go(Summary("1001"), "pictContacts", GetType(frmResidentSummaryContacts))
        Dim list = Go(hub, "pictPrivatePhysician", GetType(frmPrivatePhysicianList))
        Assert.Equal("Morgan, Lee", Rows(list, "lbxPhysician", 2)(0)(0))
        Assert.Equal("Cardiology", Text(Go(list, "btnNext", GetType(frmPrivatePhysicianDetail)), "lblSpecialityValue"))
    End Sub

    <Fact>
    Public Sub ADTHistoryNewestFirstToDetail()
        Dim list = Go(Summary("1001"), "pictADTInfo", GetType(frmResidentADTList))
        ' The ADT history is expected to list the leave of absence first, in column 8.
        Assert.Equal("Leave of Absence", Rows(list, "lbxResidentADT", 3)(0)(8))
        Dim form = Go(list, "btnNext", GetType(frmResidentADTDetail))
        Assert.Equal({"Reason:", "Home"}, {Text(form, "lblNotes"), Text(form, "lblADTToValue")})
        ' The same in-place redisplay as the employer list, now for resident 1006, which is
        ' expected to clear the gray From label.
        clsResident.SetCurrent("1006")
        Program.OnForm(form, Sub() frmResidentADTList.DisplayForm(True))
        Program.WaitUntil(Function() Text(list, "lblGrayFromValue") = "")
    End Sub

    <Fact>
    Public Sub ARefusedRecordQueryShowsTheDenialAndGoesBackToTheHub()
        ' The denial is raised by the employer query, and answering it must leave the demographics
        ' hub current.
        Deny("ResidentEmployerQuery")
        Dim hub = Go(Summary("1001"), "pictDemographics", GetType(frmResidentSummaryDemographics))
        Program.Tap(hub, "pictEmployer")
        Assert.Equal("Permission Denied", Program.AnswerMessageBox())
        Program.WaitFor(GetType(frmResidentSummaryDemographics))
    End Sub

    <Fact>
    Public Sub ATapOnTheBarsAlertIconOpensTheDetailsOnTheAlertsTab()
        Dim hub = Summary("1003")
        Dim bar = Program.Find(hub, "ResidentBar")
        ' Only OnMouseUp is raised, 5 pixels in from the bar's right edge and 5 down from its top,
        ' where the alert icon is tapped.
        Program.OnForm(hub, Sub() GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance) _
                       .Invoke(bar, New Object() {New MouseEventArgs(MouseButtons.Left, 1, bar.Width - 5, 5, 0)}))
        Dim form = Program.WaitFor(GetType(frmResidentDetails))
        Assert.Equal({"East Wing", "Blue River Shield"}, {Text(form, "lblUnitValue"), Text(form, "lblInsuranceValue")})
        ' Details must open with the Medical Alerts tab selected.
        Assert.Same(Program.Find(form, "tabMedicalAlerts"), Program.Read(form, Function() CType(Program.Find(form, "tabControl"), TabControl).SelectedTab))
        ' Without a count, Rows returns the list at once.
        Assert.Equal(2, Rows(form, "lbxAlerts").Count)
    End Sub
End Class
