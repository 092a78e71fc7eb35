Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Main

''' <summary>
''' These tests drive the ADT, census and admissions screens and check the stub server's
''' "residents", "transfers", "adminschedule" and "printjobs" stores.
''' </summary>
Public Class AdtTests
    Inherits ProgramTest
    Private Shared Function Resident(id As String) As Stubs.Server.Rec
        ' Returns the stub server's resident record. The admission test writes through it to set
        ' up its data.
        Return Program.Server.Store("residents").Find("Resident_ID", id)
    End Function

    ''' <summary>Signs in, opens ADT and the screen for the resident as the resident search does after a pick.</summary>
    Private Shared Function OpenForResident(id As String, screen As Type) As Form
        Program.SignIn("nurse", "nurse1")
        Dim home = Program.WaitFor(GetType(frmHome))
        Program.Tap(home, "pictADT")
        Dim adt = Program.WaitFor(GetType(frmADT))
        Dim r = Resident(id)
        ' The current resident is set on the form's side, and the screen is opened the way a
        ' search pick would, with FormLock before FormRunner.DisplayForm.
        Program.OnForm(adt, Sub()
                                Dim c As New clsResident
                                c.SetResidentBarFields(id, r("Last_Name") & ", " & r("First_Name"), r("AllergyFlag"), r("MedicalAlerts"))
                                c.PopulateOtherFields(r("Gender"), r("Birth_Date"), "", "", r("Room"), r("Bed"), "", r("Admission_Date"), "", r("Attending_ID"),
                                                      r("Facility_ID"), r("Unit_ID"), r("Room"), r("Room") & r("Bed"), "", r("Status"), "0")
                                clsResident.Current = c
                                CType(adt, FormExt).FormLock()
                                FormRunner.DisplayForm(screen)
                            End Sub)
        Return Program.WaitFor(screen)
    End Function

    <Fact>
    Public Sub TodaysAdmissionIsListedAndOpensItsSummary()
        ' Resident 1005's admission date is set to today, written in invariant MM/dd/yyyy. The
        ' list is then expected to hold just this one admission.
        Resident("1005")("Admission_Date") = Date.Today.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
        Program.SignIn("nurse", "nurse1")
        Program.Tap(Program.WaitFor(GetType(frmHome)), "pictADT")
        Program.Tap(Program.WaitFor(GetType(frmADT)), "pictAdmissions")
        Dim adm = Program.WaitFor(GetType(frmAdmissions))
        Dim list = Program.List(adm, "lbxAdmissions")
        Assert.Equal(1, list.Count)
        Assert.Equal("1005", list(0)(1))
        Assert.Equal("202-A", list(0)(3))
        Program.Tap(adm, "btnNext")
        Program.WaitFor(GetType(frmResidentSummary))
        Assert.Equal("1005", clsResident.Current.Resident_ID)
    End Sub

    <Fact>
    Public Sub BedChangeToAFreeBedMovesTheResident()
        Dim tr = OpenForResident("1003", GetType(frmTransfer))
        Program.Choose(tr, "cbxType", 1)
        Dim rooms = Program.List(tr, "cbxRoom")
        ' The room is chosen by its number in cell 1, not by its position. Bed row 1 must show "B"
        ' with the combined code "102B".
        Program.Choose(tr, "cbxRoom", Enumerable.Range(0, rooms.Count).First(Function(i) rooms(i)(1) = "102"))
        Assert.Equal({"B", "102B"}, {Program.List(tr, "cbxBed")(1)(0), Program.List(tr, "cbxBed")(1)(1)})
        Program.Choose(tr, "cbxBed", 1)
        Program.Type(tr, "txtReason", "Closer to the station")
        Dim today = Program.Read(tr, Function() Program.Find(tr, "txtDateValue").Text)
        ' An unreadable date only raises "Invalid Data". The prefilled text is typed back before
        ' the real save.
        Program.Type(tr, "txtDateValue", "abc")
        Program.TapLater(tr, "btnSave")
        Assert.Equal("Invalid Data", Program.AnswerMessageBox())
        Program.Type(tr, "txtDateValue", today)
        Program.Tap(tr, "btnSave")
        Program.WaitFor(GetType(frmADT))
        Assert.Equal({"102", "B"}, {Resident("1003")("Room"), Resident("1003")("Bed")})
    End Sub

    <Fact>
    Public Sub BedChangeToAnOccupiedBedIsRefused()
        Dim tr = OpenForResident("1003", GetType(frmTransfer))
        Program.Choose(tr, "cbxType", 1)
        Dim rooms = Program.List(tr, "cbxRoom")
        Program.Choose(tr, "cbxRoom", Enumerable.Range(0, rooms.Count).First(Function(i) rooms(i)(1) = "101"))
        ' Bed row 0 of room 101 is labelled as occupied. Saving to it is answered, the transfer
        ' form stays open, and the room is unchanged.
        Assert.Equal("A (occupied)", Program.List(tr, "cbxBed")(0)(0))
        Program.Choose(tr, "cbxBed", 0)
        Program.Type(tr, "txtReason", "Move")
        Program.Tap(tr, "btnSave")
        Program.AnswerMessageBox()
        Assert.Same(tr, Program.WaitFor(GetType(frmTransfer)))
        Assert.Equal("102", Resident("1003")("Room"))
    End Sub

    <Fact>
    Public Sub DischargeSetsTheStatusFreesTheBedAndPrints()
        ' The trigger count is taken before the discharge so the test can wait later for the print
        ' job's trigger to run.
        Dim triggers = Program.Server.Triggers
        Dim dc = OpenForResident("1002", GetType(frmDischarge))
        Program.Choose(dc, "cbxDisp", 3)
        Program.Choose(dc, "cbxFacility", 0)
        Program.Choose(dc, "cbxAssess", 1)
        Program.OnForm(dc, Sub() CType(Program.Find(dc, "tabMain"), TabControl).SelectedIndex = 1)
        Program.OnForm(dc, Sub() CType(Program.Find(dc, "chkPrint"), CheckBox).Checked = True)
        Program.Choose(dc, "cboPrinter", 0)
        Dim time = Program.Read(dc, Function() Program.Find(dc, "txtTimeValue").Text)
        Program.Type(dc, "txtTimeValue", "xyz")
        Program.TapLater(dc, "btnSave")
        ' An unreadable time gives "Invalid Information". After the time is restored, the save
        ' asks to discontinue orders and is answered OK.
        Assert.Equal("Invalid Information", Program.AnswerMessageBox())
        Program.Type(dc, "txtTimeValue", time)
        Program.TapLater(dc, "btnSave")
        Assert.Equal("Discontinue Order", Program.Answer("OK"))
        Program.WaitFor(GetType(frmADT))
        Assert.Equal("11", Resident("1002")("Status"))
        Assert.Equal("", Resident("1002")("Bed"))
        Assert.Equal("4:1", Program.Server.Store("transfers").Rows.Last()("To"))
        ' After discharge, no schedule row for resident 1002 may remain at status "2".
        Assert.DoesNotContain(Program.Server.Store("adminschedule").Where(Function(a) a("Resident_ID") = "1002"), Function(a) a("Status") = "2")
        Program.WaitUntil(Function() Program.Server.Triggers > triggers)
        Assert.Equal("Printed", Program.Server.Store("printjobs").Rows.Last()("Status"))
    End Sub

    <Fact>
    Public Sub CensusCountsOccupiedBedsAndOpensTheSearchForAUnit()
        Program.SignIn("nurse", "nurse1")
        Program.Tap(Program.WaitFor(GetType(frmHome)), "pictCensus")
        Dim census = Program.WaitFor(GetType(frmCensusSummary))
        ' Totals are checked as displayed text, with 8 occupied beds at "66%". Row 0 of the unit
        ' list must carry East Wing's five values.
        Assert.Equal("8", Program.Read(census, Function() Program.Find(census, "lblTotalValue").Text))
        Assert.Equal("66%", Program.Read(census, Function() Program.Find(census, "lblRateValue").Text))
        Dim units = Program.List(census, "lbxUnits")
        Assert.Equal({"East Wing", "10", "5", "71%", "1"}, Enumerable.Range(0, 5).Select(Function(i) units(0)(i)))
        Program.Tap(census, "btnNext")
        Dim search = Program.WaitFor(GetType(frmResidentSearch))
        ' The search fills its facility and unit boxes asynchronously, so each is polled until it
        ' holds the census unit.
        Program.WaitUntil(Function() Program.Read(search, Function() Program.Find(search, "cbxFacility").Text) <> "")
        Program.WaitUntil(Function() Program.Read(search, Function() Program.Find(search, "cbxUnit").Text) = "East Wing")
    End Sub
End Class
