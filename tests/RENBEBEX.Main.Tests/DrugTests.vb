Imports RENBEBEX.Main

Public Class DrugTests
    Inherits ProgramTest
    Private Shared Function Search(form As Form, text As String) As RENBEBEX.Classes.Table.List
        Program.Type(form, "txtDrugSearch", text)
        Program.Tap(form, "btnDrugSearchGo")
        ' Waiting for a form of the same type lets the search finish before the list is read.
        Program.WaitFor(form.GetType())
        Return Program.List(form, "lbxDrugSearch")
    End Function

    Private Shared Function OpenReferences() As Form
        Program.SignIn("nurse", "nurse1")
        Program.Tap(Program.WaitFor(GetType(frmHome)), "pictReferences")
        Return Program.WaitFor(GetType(frmDrugSelect))
    End Function

    <Fact>
    Public Sub DrugFoundByPrefixShowsItsInfoAndPrintsIt()
        Dim drugs = OpenReferences()
        Dim found = Search(drugs, "war")
        Assert.Equal(1, found.Count)
        Assert.Equal("Warfarin 5 mg tablet", found(0)(1))
        Program.Tap(drugs, "btnNext")
        Dim info = Program.WaitFor(GetType(frmDrugInfo))
        Assert.Equal("Prevents and treats blood clots.", Program.Read(info, Function() Program.Find(info, "txtInfo").Text))
        ' The info screen offers three kinds of information.
        Assert.Equal(3, Program.List(info, "cboSelectInfo").Count)
        ' The trigger count is read before printing, so a rise in it shows that this print reached
        ' the server.
        Dim triggers = Program.Server.Triggers
        Program.Tap(info, "btnPrint")
        Program.Tap(info, "btnPOPrint")
        Program.WaitUntil(Function() Program.Server.Triggers > triggers)
        Dim job = Program.Server.Store("printjobs").Rows.Last()
        ' The last print job row is this one: printer 1 with the drug's id as Ref_ID, and Status
        ' "Printed".
        Assert.Equal({"1", "DrugInfo5", "101", "Printed"}, {"Printer_ID", "Type", "Ref_ID", "Status"}.Select(Function(c) job(c)))

        ' A drug without a patient leaflet prints all its other information.
        Program.Tap(info, "btnBack")
        drugs = Program.WaitFor(GetType(frmDrugSelect))
        Search(drugs, "aspirin")
        Program.Tap(drugs, "btnNext")
        info = Program.WaitFor(GetType(frmDrugInfo))
        triggers = Program.Server.Triggers
        Program.Tap(info, "btnPrint")
        Program.Tap(info, "btnPOPrint")
        Program.WaitUntil(Function() Program.Server.Triggers > triggers)
        job = Program.Server.Store("printjobs").Rows.Last()
        ' This drug's job gets a different Type from the first drug's job.
        Assert.Equal({"DrugInfo15", "102", "Printed"}, {"Type", "Ref_ID", "Status"}.Select(Function(c) job(c)))
    End Sub

    <Fact>
    Public Sub ScreeningTwoInteractingDrugsShowsTheInteraction()
        Dim drugs = OpenReferences()
        Program.Tap(drugs, "btnScreen")
        Dim screen = Program.WaitFor(GetType(frmDrugScreenSelect))
        Search(screen, "warf")
        Program.Tap(screen, "btnAdd")
        ' The only drug taken out of the panel can be added again.
        Program.Pick(screen, "lbxPanel")
        ' With warfarin picked in the panel, btnAdd takes it out.
        Program.Tap(screen, "btnAdd")
        ' Once the drug is out, the button reads Add again, and the next tap adds warfarin back.
        Assert.Equal("Add", Program.Read(screen, Function() Program.Find(screen, "btnAdd").Text))
        Program.Tap(screen, "btnAdd")
        Search(screen, "aspirin")
        Program.Tap(screen, "btnAdd")
        Program.Tap(screen, "btnNext")
        Dim result = Program.WaitFor(GetType(frmDrugScreenResult))
        Dim rows = Program.List(result, "lbxResults")
        Assert.Equal(1, rows.Count)
        ' The one result row pairs the two drugs in the order they were added.
        Assert.Equal({"1", "Warfarin 5 mg tablet / Aspirin 81 mg tablet"}, {rows(0)(0), rows(0)(1)})
    End Sub
End Class
