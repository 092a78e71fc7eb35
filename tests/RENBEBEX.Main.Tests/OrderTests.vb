Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Main

''' <summary>
''' Drives order entry for resident 1001 through drug search, order detail, DUR alerts,
''' alternatives, schedules and order info. It checks both the forms and the server's orders and
''' orderschedules tables, and each test's store changes are reloaded away on dispose.
''' </summary>
Public Class OrderTests
    Inherits ProgramTest
    ''' <summary>Signs in, opens the resident search as a resident screen's Order item does, and picks the resident.</summary>
    Friend Shared Function OpenOrderSelect(id As String) As Form
        Program.SignIn("nurse", "nurse1")
        Dim home = Program.WaitFor(GetType(frmHome))
        Program.OnForm(home, Sub()
                                 ' The home form is locked before the search opens, as the Order
                                 ' item does. WaitFor only returns a current form that is
                                 ' displayed and unlocked, so the search form is the one it finds
                                 ' next.
                                 CType(home, FormExt).FormLock()
                                 frmResidentSearch.DisplayResidentSearchForm("Next", "Order")
                             End Sub)
        Dim search = Program.WaitFor(GetType(frmResidentSearch))
        ' The last name is read from the residents table by ID, so the search matches whatever
        ' name the data file gives that resident.
        Program.Type(search, "txtLast", Program.Server.Store("residents").Find("Resident_ID", id)("Last_Name"))
        Program.Tap(search, "btnSearch")
        Program.Pick(search, "lbxResident", 0, id)
        Program.Tap(search, "btnNext")
        Return Program.WaitFor(GetType(frmOrderSelect))
    End Function

    ''' <summary>Finds a drug by name, picks it, fills the SIG, a schedule and a diagnosis and queues the order.</summary>
    Private Shared Function StartDrugOrder(text As String, medId As String) As Form
        ' Searches for the drug, picks the row whose column 0 equals medId and moves on to the
        ' detail form. The SIG, schedule and diagnosis are filled by the callers.
        Dim sel = OpenOrderSelect("1001")
        Program.Type(sel, "txtDrugSearch", text)
        Program.Tap(sel, "btnDrugSearch")
        Program.Pick(sel, "lbxBasicSearch", 0, medId)
        Program.Tap(sel, "btnNext")
        Return Program.WaitFor(GetType(frmOrderDetail))
    End Function

    <Fact>
    Public Sub AnOrderIsSelectedDetailedConfirmedAndSaved()
        Dim det = StartDrugOrder("acet", "105")
        ' Entering the detail already adds a draft row with status "0". The test holds that record
        ' and checks it again after queueing, relying on the store updating it in place.
        Dim draft = Program.Server.Store("orders").Rows.Last()
        Assert.Equal("0", draft("Status"))
        ' With no value given, Pick taps the first row once the list has any.
        Program.Pick(det, "lbxSIGSelect")
        Program.Tap(det, "btnSchedLibrarySearch")
        Program.Pick(det, "lbxSchedLibrary", 1, "Three times daily")
        ' Choosing a library schedule fills the selected-schedule list later, so the test waits
        ' for that before tapping Next.
        Program.WaitUntil(Function() Program.List(det, "lbxSchedSelect") IsNot Nothing)
        Program.Pick(det, "lbxDxHx")
        Program.Tap(det, "btnNext")
        Dim conf = Program.WaitFor(GetType(frmOrderConfirm))
        Program.OnForm(conf, Sub() CType(Program.Find(conf, "tabMain"), TabControl).SelectedIndex = 2)
        ' On the third tab the button is expected to read "Queue"; tapping it leads to the
        ' resident summary.
        Assert.Equal("Queue", Program.Read(conf, Function() Program.Find(conf, "btnQueueComplete").Text))
        Program.Tap(conf, "btnQueueComplete")
        Program.WaitFor(GetType(frmResidentSummary))
        ' After queueing, the draft's status becomes "1" while Transcribed stays "0", and the
        ' diagnosis list keeps a trailing comma.
        Assert.Equal({"1", "0", "Take 2 tablets by mouth every 6 hours as needed", "Every 1 Day(s) 08:00,14:00,20:00", "401.9,"},
                     {draft("Status"), draft("Transcribed"), draft("SIG"), draft("Schedule_Desc"), draft("DxList")})
    End Sub

    <Fact>
    Public Sub ADrugTheResidentIsAllergicToShowsTheDURAlertAndItsAlternatives()
        Dim sel = OpenOrderSelect("1001")
        Program.Type(sel, "txtDrugSearch", "amox")
        Program.Tap(sel, "btnDrugSearch")
        ' The drug row is found by column 6 being "3", and the first row's column 4 is expected to
        ' read "1".
        Program.Pick(sel, "lbxBasicSearch", 6, "3")
        Assert.Equal("1", Program.List(sel, "lbxBasicSearch")(0)(4))
        Program.Tap(sel, "btnDUR")
        Dim dur = Program.WaitFor(GetType(frmDURAlert))
        Dim alert = Program.List(dur, "lbxDURAlerts")(0)
        ' The first alert row's first three columns are checked together.
        Assert.Equal({"1", "Allergy", "Penicillin"}, {alert(0), alert(1), alert(2)})
        Program.Tap(dur, "btnAlt")
        Dim alt = Program.WaitFor(GetType(frmDrugAlt))
        Program.WaitUntil(Function() Program.List(alt, "lbxAlternatives") IsNot Nothing)
        ' Alternatives are expected in the order 114 first, then 113.
        Assert.Equal({"114", "113"}, Program.List(alt, "lbxAlternatives").Cast(Of Table.Row).Select(Function(r) r(0)).ToArray())

        ' A tap on the current drug's bar after an alternative shows the current drug's DUR again.
        Program.Pick(alt, "lbxAlternatives", 0, "114")
        Program.OnForm(alt, Sub()
                                Dim bar = Program.Find(alt, "DrugBarCurrent")
                                ' Presses the middle of the current drug's bar, 5 pixels down,
                                ' which switches back from the picked alternative to the current
                                ' drug, as the DUR check below confirms.
                                Program.Press(bar, bar.Width \ 2, 5)
                            End Sub)
        Program.Tap(alt, "btnDUR")
        dur = Program.WaitFor(GetType(frmDURAlert))
        Assert.Equal("Amoxicillin 500 mg capsule", Program.Read(dur, Function() CType(CType(Program.Find(dur, "DrugBarCurrent"), DrugBar).DrugData, Order).DrugDesc))
    End Sub

    <Fact>
    Public Sub SchedulesAreSavedToTheDraftAndDeleted()
        Dim det = StartDrugOrder("amox", "103")
        Dim id = Program.Server.Store("orders").Rows.Last()("ClinicalOrder_ID")
        ' The drug's Rx note goes into the SIG and comes out again with the caret at its start.
        Program.Pick(det, "lbxSIGSelect")
        Program.Tap(det, "btnRxNotes")
        ' sig is the SIG with its surrounding blanks trimmed, the base that the note is appended
        ' to and removed from.
        Dim sig = Program.Read(det, Function() Program.Find(det, "txtSIG").Text.Trim)
        ' note checks or unchecks the first Rx note on the form's thread; the note list's check
        ' handling edits the SIG.
        Dim note = Sub(check As Boolean) Program.OnForm(det, Sub() CType(Program.Find(det, "lvwRxNotes"), ListView).Items(0).Checked = check)
        note(True)
        Assert.Equal(sig & " Take with water.", Program.Read(det, Function() Program.Find(det, "txtSIG").Text))
        Program.OnForm(det, Sub() CType(Program.Find(det, "txtSIG"), TextBox).SelectionStart = 0)
        note(False)
        Assert.Equal(sig, Program.Read(det, Function() Program.Find(det, "txtSIG").Text))
        Program.Tap(det, "btnAlt")
        Dim alt = Program.WaitFor(GetType(frmDrugAlt))
        Program.Pick(alt, "lbxAlternatives", 0, "114")
        Program.Tap(alt, "btnDUR")
        Program.Tap(Program.WaitFor(GetType(frmDURAlert)), "btnBack")
        ' Back from the DUR alert must return to the same detail instance, not a new one.
        Assert.Same(det, Program.WaitFor(GetType(frmOrderDetail)))
        ' groups queries the orderschedules table again on each call, so every check sees the
        ' current rows for this order.
        Dim groups = Function() Program.Server.Store("orderschedules").Where(Function(g) g("ClinicalOrder_ID") = id).ToList()
        Program.OnForm(det, Sub() CType(Program.Find(det, "tabMain"), TabControl).SelectedIndex = 1)
        Program.Tap(det, "btnSchedLibrarySearch")
        Program.Pick(det, "lbxSchedLibrary", 1, "Daily at 9 AM")
        Program.WaitUntil(Function() Program.List(det, "lbxSchedSelect") IsNot Nothing)
        ' In build mode, add-type row 2 and schedule-type row 3 produce a second group stored as
        ' "Then" and "PRN".
        Program.Tap(det, "rdoBuildSched")
        Program.Choose(det, "cbxSchedAdd", 2)
        Program.Choose(det, "cbxSchedType", 3)
        Program.Tap(det, "btnSchedAdd")
        Program.WaitUntil(Function() Program.List(det, "lbxSchedSelect").Count = 2)
        Assert.Equal({"Then", "PRN"}, {groups()(1)("AddType"), groups()(1)("Rotation")})
        ' The removal goes through the form's private UpdateScheduleListRemoveItem with the second
        ' group's Group_ID, called by reflection on the form's thread.
        Program.OnForm(det, Sub() GetType(frmOrderDetail).GetMethod("UpdateScheduleListRemoveItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(det, {groups()(1)("Group_ID")}))
        Program.WaitUntil(Function() Program.List(det, "lbxSchedSelect").Count = 1)
        ' After the removal, the order's description names only the first schedule and a single
        ' group row is left.
        Assert.Equal("Every 1 Day(s) 09:00", Program.Server.Store("orders").Find("ClinicalOrder_ID", id)("Schedule_Desc"))
        Assert.Single(groups())
    End Sub

    <Fact>
    Public Sub NextWithoutSIGScheduleOrDiagnosisShowsMissingInformation()
        Dim det = StartDrugOrder("acet", "105")
        ' The tap is posted: the message box it opens holds the form's thread until answered.
        CType(det, Control).BeginInvoke(New MethodInvoker(Sub() Program.Tap(det, "btnNext")))
        Assert.Equal("Missing Information", Program.AnswerMessageBox())
        ' After the answer, the same detail form is expected back.
        Assert.Same(det, Program.WaitFor(GetType(frmOrderDetail)))
    End Sub

    <Fact>
    Public Sub AStandingOrderShowsInHistoryAndOrderInfo()
        Dim sel = OpenOrderSelect("1001")
        Program.OnForm(sel, Sub() CType(Program.Find(sel, "tabMain"), TabControl).SelectedIndex = 2)
        Program.Pick(sel, "lbxHxSearch", 7, "1")
        Program.Tap(sel, "btnDetails")
        Dim info = Program.WaitFor(GetType(frmOrderInfo))
        ' The three texts are read in one call on the form's thread; the findings are trimmed of
        ' surrounding blanks.
        Assert.Equal({"Lisinopril 10 mg tablet", "Standing", "401.9-Essential hypertension"},
                     Program.Read(info, Function() {Program.Find(info, "txtOrderValue").Text, Program.Find(info, "lblStatusValue").Text, Program.Find(info, "txtFindingsValue").Text.Trim()}))
    End Sub

    <Fact>
    Public Sub TheIconLegendOpensFromOrderSelectAndBackReturns()
        Dim sel = OpenOrderSelect("1001")
        Program.Menu(sel, "Icon Legend")
        Program.Tap(Program.WaitFor(GetType(frmRxIcons)), "btnBack")
        ' Back from the legend must return to the same order select instance.
        Assert.Same(sel, Program.WaitFor(GetType(frmOrderSelect)))
    End Sub
End Class
