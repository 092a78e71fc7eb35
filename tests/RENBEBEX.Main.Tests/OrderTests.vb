Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Main

Public Class OrderTests
    ''' <summary>Signs in and opens order entry for the resident as frmResidentSearch does after a pick.</summary>
    Private Shared Function OpenOrderSelect(id As String) As Form
        Program.SignIn("nurse", "nurse1")
        Dim home = Program.WaitFor(GetType(frmHome))
        Dim row = Program.Server.Store("residents").Find("Resident_ID", id)
        Program.OnForm(home, Sub()
                                 Dim r As New clsResident With {.Resident_ID = id, .Resident_Name = row("Last_Name"), .Resident_Status = row("Status"),
                                     .Facility_ID = row("Facility_ID"), .Unit_ID = row("Unit_ID"), .OrderLibrary_ID = "1", .Attending_ID = "5"}
                                 clsResident.Current = r
                                 CType(home, FormExt).FormLock()
                                 frmOrderSelect.DisplayForm()
                             End Sub)
        Return Program.WaitFor(GetType(frmOrderSelect))
    End Function

    Private Shared Function List(form As Form, name As String) As Table.List
        Return Program.Read(form, Function() CType(Program.Find(form, name), ListBoxExt).List)
    End Function

    ''' <summary>Waits for the list to fill, then taps the first row whose column holds the value.</summary>
    Private Shared Sub Pick(form As Form, name As String, Optional col As Integer = 0, Optional value As String = Nothing)
        Program.WaitUntil(Function() List(form, name) IsNot Nothing)
        Program.OnForm(form, Sub()
                                 Dim lbx = CType(Program.Find(form, name), ListBoxExt)
                                 For i = 0 To lbx.List.Count - 1
                                     If value Is Nothing OrElse lbx.List(i)(col) = value Then lbx.ClickItem(i) : Exit For
                                 Next
                             End Sub)
    End Sub

    ''' <summary>Finds a drug by name, picks it, fills the SIG, a schedule and a diagnosis and queues the order.</summary>
    Private Shared Function StartDrugOrder(text As String, medId As String) As Form
        Dim sel = OpenOrderSelect("1001")
        Program.Type(sel, "txtDrugSearch", text)
        Program.Tap(sel, "btnDrugSearch")
        Pick(sel, "lbxBasicSearch", 0, medId)
        Program.Tap(sel, "btnNext")
        Return Program.WaitFor(GetType(frmOrderDetail))
    End Function

    <Fact>
    Public Sub AnOrderIsSelectedDetailedConfirmedAndSaved()
        Dim det = StartDrugOrder("acet", "301")
        Dim draft = Program.Server.Store("orders").Rows.Last()
        Assert.Equal("0", draft("Status"))
        Pick(det, "lbxSIGSelect")
        Program.Tap(det, "btnSchedLibrarySearch")
        Pick(det, "lbxSchedLibrary", 1, "Three times daily")
        Program.WaitUntil(Function() List(det, "lbxSchedSelect") IsNot Nothing)
        Pick(det, "lbxDxHx")
        Program.Tap(det, "btnNext")
        Dim conf = Program.WaitFor(GetType(frmOrderConfirm))
        Program.OnForm(conf, Sub() CType(Program.Find(conf, "tabMain"), TabControl).SelectedIndex = 2)
        Assert.Equal("Queue", Program.Read(conf, Function() Program.Find(conf, "btnQueueComplete").Text))
        Program.Tap(conf, "btnQueueComplete")
        Program.WaitUntil(Function() draft("Status") <> "0")
        Assert.Equal({"1", "0", "Take 2 tablets by mouth every 6 hours as needed", "Every 1 Day(s) 08:00,14:00,20:00", "401.9,"},
                     {draft("Status"), draft("Transcribed"), draft("SIG"), draft("Schedule_Desc"), draft("DxList")})
    End Sub
End Class
