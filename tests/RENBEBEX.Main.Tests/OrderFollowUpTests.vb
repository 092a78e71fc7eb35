Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Main

Public Class OrderFollowUpTests
    Inherits ProgramTest
    Private Shared Function Store(name As String) As Stubs.Server.Table
        Return Program.Server.Store(name)
    End Function

    Private Shared Function List(form As Form, name As String) As Table.List
        Return Program.Read(form, Function() CType(Program.Find(form, name), ListBoxExt).List)
    End Function

    ''' <summary>Waits for the list to hold a row whose column has the value, and selects it.</summary>
    Private Shared Sub Pick(form As Form, name As String, col As Integer, value As String)
        Program.WaitUntil(Function() List(form, name) IsNot Nothing AndAlso List(form, name).Cast(Of Table.Row).Any(Function(r) CStr(r(col)) = value))
        Program.OnForm(form, Sub()
                                 Dim lbx = CType(Program.Find(form, name), ListBoxExt)
                                 Dim i = lbx.List.Cast(Of Table.Row).ToList().FindIndex(Function(r) CStr(r(col)) = value)
                                 If lbx.SelectedRow <> i Then lbx.ClickItem(i)
                             End Sub)
    End Sub

    ''' <summary>A form type the program keeps to itself.</summary>
    Private Shared Function Friendly(name As String) As Type
        Return GetType(frmHome).Assembly.GetType("RENBEBEX.Main." & name)
    End Function

    Private Shared Function Home() As Form
        Program.SignIn("nurse", "nurse1")
        Return Program.WaitFor(GetType(frmHome))
    End Function

    <Fact>
    Public Sub AnOrderRequestIsQueuedAndShownInItsDetails()
        Program.Menu(Home(), "Order Review")
        Dim lst = Program.WaitFor(Friendly("frmRequestList"))
        Pick(lst, "lbxResidents", 4, "1003")
        Program.Tap(lst, "btnNext")
        Dim det = Program.WaitFor(Friendly("frmRequestDetails"))
        Pick(det, "lbxOrders", 0, "6")
        Program.Tap(det, "btnNew")
        Dim req = Program.WaitFor(GetType(frmRequestNew))
        Program.Type(req, "txtFindings", "Swallowing is hard")
        Program.Tap(req, "btnQueue")
        det = Program.WaitFor(Friendly("frmRequestDetails"))
        Dim id = Store("orders").Rows.Last()("ClinicalOrder_ID")
        Pick(det, "lbxOrders", 0, id)
        Dim rows = List(det, "lbxOrders")
        Assert.Equal("Medication request: Swallowing is hard", CStr(rows(rows.Count - 1)(2)))
    End Sub

    <Fact>
    Public Sub TranscribingAnOrderLowersHomesCount()
        Dim h = Home()
        Program.WaitUntil(Function() Program.Read(h, Function() Program.Find(h, "lblNotChartedValue").Text) <> "")
        Dim count = CInt(Program.Read(h, Function() Program.Find(h, "lblNotChartedValue").Text))
        Program.Tap(h, "pictTranscribed")
        Dim lst = Program.WaitFor(GetType(frmTranscribedList))
        Pick(lst, "lbxResidents", 1, "1002")
        Program.Tap(lst, "btnNext")
        Dim det = Program.WaitFor(GetType(frmTranscribedDetails))
        Pick(det, "lbxOrders", 0, "5")
        Program.Tap(det, "btnTranscribe")
        Program.WaitUntil(Function() Store("orders").Find("ClinicalOrder_ID", "5")("Transcribed") = "1")
        Program.Tap(det, "btnBack")
        lst = Program.WaitFor(GetType(frmTranscribedList))
        Program.Tap(lst, "btnBack")
        h = Program.WaitFor(GetType(frmHome))
        Program.WaitUntil(Function() Program.Read(h, Function() Program.Find(h, "lblNotChartedValue").Text) = (count - 1).ToString())
    End Sub
End Class
