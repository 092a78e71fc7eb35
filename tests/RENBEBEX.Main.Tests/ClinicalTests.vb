Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Main

Public Class ClinicalTests
    Inherits ProgramTest
    ''' <summary>
    ''' From Home (signing in unless a session is open: under Mono a program run after the first
    ''' does not end), opens a screen of the resident summary as the resident search hands one over.
    ''' </summary>
    Private Shared Function Open(residentId As String, formType As Type, display As Action) As Form
        ' The session is empty or no form is up on the first run, and then the nurse signs in; on
        ' a later run, Home is displayed from the form that is up, with the last handler's Close
        ' passed along.
        Dim current = FormRunner.CurrentFormRunner()
        If Session.SessionInfoEncrypted = "" OrElse current Is Nothing Then
            Program.SignIn("nurse", "nurse1")
        Else
            Program.OnForm(current.form, Sub() FormRunner.DisplayForm(GetType(frmHome), FormRunner.LastHandler.Close))
        End If
        ' Both branches meet here, so the resident is only set once Home is the form that is up.
        Dim home = Program.WaitFor(GetType(frmHome))
        ' On Home's UI thread the resident is made current first: id 1002 gets the name "Resident
        ' 1002" and status "0". Only after that does display() run, in the same call.
        Program.OnForm(home, Sub()
                                 clsResident.SetCurrent(residentId, "Resident " & residentId, "0", "")
                                 clsResident.Current.Resident_Status = "0"
                                 display()
                             End Sub)
        ' The caller must pass the type of the form its display call shows, or this wait does not
        ' end on that screen.
        Return Program.WaitFor(formType)
    End Function

    ''' <summary>
    ''' A list that is still Nothing counts as 0 rows, so a wait for 0 rows can also pass before the
    ''' list has loaded.
    ''' </summary>
    Private Shared Function Rows(form As Form, name As String) As Integer
        Dim l = Program.List(form, name)
        Return If(l Is Nothing, 0, l.Count)
    End Function

    ''' <summary>Selects a row as a tap on it does.</summary>
    Private Shared Sub SelectRow(form As Form, name As String, row As Integer)
        Program.OnForm(form, Sub()
                                 Dim l = CType(Program.Find(form, name), ListBoxExt)
                                 ' A row that is already selected is left as it is, so selecting
                                 ' it again sends no new selection.
                                 If Not l.IsSelected(row) Then l.SelectRow(row)
                             End Sub)
    End Sub

    Private Shared Function Store(table As String) As Stubs.Server.Table
        ' The rows it returns are read again at each use, so later waits and asserts see the
        ' changes the server makes.
        Return Program.Server.Store(table)
    End Function

    <Fact>
    Public Sub AllergyIsAddedFromTheSearchEditedAndInactivated()
        ' The resident id is unique to this test, so the store rows it checks belong to it alone.
        Dim list = Open("1002", GetType(frmResidentAllergyList), Sub() frmResidentAllergyList.DisplayForm())
        ' Rows gives 0 for an unloaded list as well, so the test waits for lbxAllergy to be
        ' enabled before it asserts that the list is empty.
        Program.WaitUntil(Function() Program.Read(list, Function() Program.Find(list, "lbxAllergy").Enabled))
        Assert.Equal(0, Rows(list, "lbxAllergy"))
        Program.Tap(list, "btnAdd")
        Dim detail = Program.WaitFor(GetType(frmResidentAllergyDetail))
        Program.Choose(detail, "cbxType", 1)
        Program.Tap(detail, "btnSearch")
        Dim search = Program.WaitFor(GetType(frmResidentAllergySearch))
        Program.Type(search, "txtDesc", "lat")
        Program.Tap(search, "btnSearch")
        Program.WaitUntil(Function() Rows(search, "lbxAllergy") = 1)
        ' Saving on the search goes back to the detail screen, which shows the found allergen's
        ' name in txtAllergicTo.
        Program.Tap(search, "btnSave")
        detail = Program.WaitFor(GetType(frmResidentAllergyDetail))
        Assert.Equal("Latex", Program.Read(detail, Function() Program.Find(detail, "txtAllergicTo").Text))
        Program.Choose(detail, "cbxSeverity", 2)
        Program.Type(detail, "txtReaction", "Rash")
        Program.Tap(detail, "btnSave")
        list = Program.WaitFor(GetType(frmResidentAllergyList))
        Program.WaitUntil(Function() Rows(list, "lbxAllergy") = 1)
        Dim saved = Store("allergies").Find("Resident_ID", "1002")
        ' The stored fields follow the choices: type index 1 gives "1", severity index 2 gives
        ' "2", and Status "0" is active. AllergicTo holds "504" while the screen shows Latex.
        Assert.Equal({"1", "504", "2", "Rash", "0"}, {saved("Type"), saved("AllergicTo"), saved("Severity"), saved("Reaction"), saved("Status")})
        Assert.Equal(1, clsResident.Current.Resident_AllergyFlag)

        ' btnNext opens the selected row to edit it, and then the type can no longer be changed.
        Program.Tap(list, "btnNext")
        detail = Program.WaitFor(GetType(frmResidentAllergyDetail))
        Assert.False(Program.Read(detail, Function() Program.Find(detail, "cbxType").Enabled))
        Program.Type(detail, "txtReaction", "Hives")
        Program.Tap(detail, "btnSave")
        list = Program.WaitFor(GetType(frmResidentAllergyList))
        ' saved is read again at each poll, so the wait ends when the stored row itself reads
        ' Hives.
        Program.WaitUntil(Function() saved("Reaction") = "Hives")
        ' The edit updated the one row in place, with no second row added for the resident.
        Assert.Single(Store("allergies").Where(Function(a) a("Resident_ID") = "1002"))

        Program.WaitUntil(Function() Rows(list, "lbxAllergy") = 1)
        ' Inactivating sets Status to "1" and clears the allergy flag. The row also leaves the
        ' list, which shows active allergies until rdoAll is checked.
        Program.Tap(list, "btnInactivate")
        Program.WaitUntil(Function() Rows(list, "lbxAllergy") = 0)
        Assert.Equal("1", saved("Status"))
        Assert.Equal(0, clsResident.Current.Resident_AllergyFlag)
        ' Checking rdoAll fills the list again, with no search tap needed, and the inactive row
        ' comes back.
        Program.OnForm(list, Sub() CType(Program.Find(list, "rdoAll"), RadioButton).Checked = True)
        Program.WaitUntil(Function() Rows(list, "lbxAllergy") = 1)
        ' With an inactive row selected, the same button offers Activate.
        Assert.Equal("Activate", Program.Read(list, Function() Program.Find(list, "btnInactivate").Text))

        ' A type changed to Other after a search saves the typed text, not the allergen found.
        Program.Tap(list, "btnAdd")
        detail = Program.WaitFor(GetType(frmResidentAllergyDetail))
        Program.Choose(detail, "cbxType", 1)
        Program.Tap(detail, "btnSearch")
        search = Program.WaitFor(GetType(frmResidentAllergySearch))
        Program.Type(search, "txtDesc", "lat")
        Program.Tap(search, "btnSearch")
        Program.WaitUntil(Function() Rows(search, "lbxAllergy") = 1)
        Program.Tap(search, "btnSave")
        detail = Program.WaitFor(GetType(frmResidentAllergyDetail))
        Program.Choose(detail, "cbxType", 3)
        Program.Type(detail, "txtAllergicTo", "Feathers")
        Program.Choose(detail, "cbxSeverity", 2)
        Program.Tap(detail, "btnSave")
        Program.WaitFor(GetType(frmResidentAllergyList))
        ' Single also requires that the resident has exactly one row of Type "3".
        Assert.Equal("Feathers", Store("allergies").Where(Function(a) a("Resident_ID") = "1002" AndAlso a("Type") = "3").Single()("AllergicTo"))
    End Sub

    <Fact>
    Public Sub AllergySaveWithoutTypeOrSeverityIsRefused()
        Dim list = Open("1005", GetType(frmResidentAllergyList), Sub() frmResidentAllergyList.DisplayForm())
        Program.Tap(list, "btnAdd")
        Dim detail = Program.WaitFor(GetType(frmResidentAllergyDetail))
        ' TapLater is used where the tap brings up a modal box, so the boxes can be answered from
        ' here.
        Program.TapLater(detail, "btnSave")
        ' Two boxes come up for the one tap, one for each of the two missing fields the test name
        ' gives.
        Assert.Equal("Missing Information", Program.AnswerMessageBox())
        Assert.Equal("Missing Information", Program.AnswerMessageBox())
        ' The pause gives the detail screen time to close if it were going to, before the test
        ' checks that it is still the form that is up.
        Threading.Thread.Sleep(500)
        Assert.Same(detail, FormRunner.CurrentFormRunner().form)
        Assert.Empty(Store("allergies").Where(Function(a) a("Resident_ID") = "1005"))
        Program.Tap(detail, "btnCancel")
        Program.WaitFor(GetType(frmResidentAllergyList))
    End Sub

    <Fact>
    Public Sub DiagnosisIsAddedFromTheIcdSearchReorderedAndInactivated()
        Dim list = Open("1003", GetType(frmResidentDiagnosisList), Sub() frmResidentDiagnosisList.DisplayForm())
        For Each code In {"401.9", "250.00"}
            Program.Tap(list, "btnAdd")
            Dim detail = Program.WaitFor(GetType(frmResidentDiagnosisDetail))
            Program.Type(detail, "txtNotes", "Noted " & code)
            Program.Tap(detail, "btnSearch")
            Dim search = Program.WaitFor(GetType(frmResidentDiagnosisSearch))
            Program.Type(search, "txtCode", code)
            Program.Tap(search, "btnSearch")
            Program.WaitUntil(Function() Rows(search, "lbxDiagnosis") = 1)
            Program.Tap(search, "btnSave")
            detail = Program.WaitFor(GetType(frmResidentDiagnosisDetail))
            Program.Tap(detail, "btnSave")
            list = Program.WaitFor(GetType(frmResidentDiagnosisList))
        Next
        Program.WaitUntil(Function() Rows(list, "lbxDiagnosis") = 2)
        Dim added = Store("diagnoses").Where(Function(d) d("Resident_ID") = "1003").ToList()
        ' The two added rows are told apart by their codes, not by their order in the store.
        Dim first = added.Single(Function(d) d("ICD9_Code") = "401.9"), second = added.Single(Function(d) d("ICD9_Code") = "250.00")
        ' Val compares the sequence numbers as numbers, so "10" ranks above "9", where a string
        ' compare would not.
        Assert.True(Val(first("SequenceNumber")) < Val(second("SequenceNumber")))
        Assert.Equal("Noted 401.9", first("Comment"))

        ' The tap on column 3 of row 1 moves the second diagnosis above the first. The waits check
        ' both the stored sequence numbers and that the code column, 2, of row 0 reads 250.00.
        Program.TapCell(list, "lbxDiagnosis", 1, 3)
        Program.WaitUntil(Function() Val(first("SequenceNumber")) > Val(second("SequenceNumber")))
        Program.WaitUntil(Function() Program.List(list, "lbxDiagnosis")(0)(2) = "250.00")

        ' The list has to be the form that is up again before a row is selected on it.
        Program.WaitFor(GetType(frmResidentDiagnosisList))
        ' After the move, row 0 is 250.00, the second record, so that is the record inactivated.
        SelectRow(list, "lbxDiagnosis", 0)
        Program.Tap(list, "btnInactivate")
        Program.WaitUntil(Function() Rows(list, "lbxDiagnosis") = 1)
        Assert.Equal("1", second("Status"))

        ' In the list of all, a diagnosis activated there offers Inactivate when chosen again.
        Program.OnForm(list, Sub() CType(Program.Find(list, "rdoAllDx"), RadioButton).Checked = True)
        Program.WaitUntil(Function() Rows(list, "lbxDiagnosis") = 2)
        ' The row is found by its code, because its place in the list of all is not fixed here.
        Dim row = Program.List(list, "lbxDiagnosis").FindIndex(Function(r) r(2) = "250.00")
        SelectRow(list, "lbxDiagnosis", row)
        Program.Tap(list, "btnInactivate")
        Program.WaitUntil(Function() second("Status") = "0")
        Program.WaitFor(GetType(frmResidentDiagnosisList))
        ' With two rows, 1 - row is the other one. SelectRow skips a row already selected, so the
        ' test moves away and back to make the button text refresh from 250.00.
        SelectRow(list, "lbxDiagnosis", 1 - row)
        SelectRow(list, "lbxDiagnosis", row)
        Assert.Equal("Inactivate", Program.Read(list, Function() Program.Find(list, "btnInactivate").Text))
    End Sub

    <Fact>
    Public Sub MonitorRefusesAWeightOutOfItsFloatRangeThenSavesADecimalOne()
        Dim list = Open("1004", GetType(frmResidentClinicalMonitorList), Sub() frmResidentClinicalMonitorList.DisplayForm())
        Program.Tap(list, "btnAdd")
        Dim detail = Program.WaitFor(GetType(frmResidentClinicalMonitorDetail))
        ' Type index 9 with unit index 1 is stored as Type "9" and Unit "kg".
        Program.Choose(detail, "cbxType", 9)
        Program.Choose(detail, "cbxUnit", 1)
        Dim value = CType(Program.Find(detail, "txtValue1"), TextBoxExt)
        ' BeginInvoke posts the change without waiting, which leaves this thread free to answer
        ' the Validation Error box the change brings up.
        detail.BeginInvoke(New MethodInvoker(Sub() value.strExternal = "1000.5"))
        Assert.Equal("Validation Error", Program.AnswerMessageBox())
        ' A refused value leaves objInternal Nothing, and that is why the later save counts the
        ' value as missing.
        Assert.Null(Program.Read(detail, Function() value.objInternal))
        Program.TapLater(detail, "btnSave")
        Assert.Equal("Missing Information", Program.AnswerMessageBox())
        Assert.Empty(Store("monitors").Where(Function(m) m("Resident_ID") = "1004"))

        ' A value in range brings up no box, so OnForm can wait for the change to finish.
        Program.OnForm(detail, Sub() value.strExternal = "150.5")
        Program.Tap(detail, "btnSave")
        list = Program.WaitFor(GetType(frmResidentClinicalMonitorList))
        Program.WaitUntil(Function() Rows(list, "lbxClinical") = 1)
        Dim saved = Store("monitors").Find("Resident_ID", "1004")
        ' "150.5" is saved with two decimals as "150.50".
        Assert.Equal({"9", "150.50", "kg", "0"}, {saved("Type"), saved("Value1"), saved("Unit"), saved("Status")})
        ' Column 7 of the list shows the value followed by its unit.
        Assert.Equal("150.50 kg", Program.List(list, "lbxClinical")(0)(7))

        ' An inactivated monitor is listed among the inactive ones until it is activated there.
        Program.Tap(list, "btnInactivate")
        Program.WaitUntil(Function() Rows(list, "lbxClinical") = 0)
        Program.OnForm(list, Sub() CType(Program.Find(list, "rdoInactive"), RadioButton).Checked = True)
        ' Unlike rdoAll on the allergy list, checking rdoInactive fills nothing until btnSearch is
        ' tapped.
        Program.Tap(list, "btnSearch")
        Program.WaitUntil(Function() Rows(list, "lbxClinical") = 1)
        ' On an inactive row the same button activates it, so the row leaves the inactive list.
        Program.Tap(list, "btnInactivate")
        Program.WaitUntil(Function() Rows(list, "lbxClinical") = 0)
        Assert.Equal("0", saved("Status"))
    End Sub

    <Fact>
    Public Sub ProgressNoteOfTodayIsRead()
        ' The list starts with two notes, and choosing discipline index 1 narrows it to one.
        Dim list = Open("1001", GetType(frmProgressNoteList), Sub() frmProgressNoteList.DisplayForm(True))
        Program.WaitUntil(Function() Rows(list, "lbxProgNotes") = 2)
        Program.Choose(list, "cmbDiscipline", 1)
        Program.Tap(list, "btnSearch")
        Program.WaitUntil(Function() Rows(list, "lbxProgNotes") = 1)
        Program.Tap(list, "btnNext")
        Dim detail = Program.WaitFor(GetType(frmProgressNoteDetail))
        Assert.StartsWith("Walked 30 feet", Program.Read(detail, Function() Program.Find(detail, "txtProgressNote").Text))
        ' The note shows btnOriginal, and the label holds the original author's name at its end.
        Assert.True(Program.Read(detail, Function() Program.Find(detail, "btnOriginal").Visible))
        Assert.EndsWith("Morgan, L", Program.Read(detail, Function() Program.Find(detail, "lblOriginalValue").Text))
        Program.Tap(detail, "btnBack")
        list = Program.WaitFor(GetType(frmProgressNoteList))
        ' Going back keeps the discipline chosen on the list.
        Assert.Equal("Physical Therapy", Program.Read(list, Function() Program.Find(list, "cmbDiscipline").Text))
    End Sub

    <Fact>
    Public Sub OrderHistoryListsTheCurrentOrdersAndOpensDrugInfoAndDur()
        Program.Server.Store("allergies").Add("Resident_ID", "1001", "Status", "0", "AllergicTo", "603") ' Codeine: the oxycodone order's DUR alert
        ' The order history has no DisplayForm of its own here, so it is shown by its type through
        ' FormRunner.
        Dim history = Open("1001", GetType(frmResidentOrderHistory), Sub() FormRunner.DisplayForm(GetType(frmResidentOrderHistory)))
        ' Three orders are listed for the resident, and the first row is selected, so btnDrugInfo
        ' is enabled.
        Program.WaitUntil(Function() Rows(history, "lbxOrders") = 3)
        Assert.True(Program.Read(history, Function() Program.Find(history, "btnDrugInfo").Enabled))
        Program.Tap(history, "btnDrugInfo")
        Program.Tap(Program.WaitFor(GetType(frmDrugInfo)), "btnBack")
        history = Program.WaitFor(GetType(frmResidentOrderHistory))
        ' The DUR icon of the selected row opens the DUR view alone: the tap does not also open the order.
        Program.TapCell(history, "lbxOrders", 0, 0)
        ' Only the DUR view came up, and its Back returns straight to the history.
        Program.Tap(Program.WaitFor(GetType(frmDURAlert)), "btnBack")
        Program.WaitFor(GetType(frmResidentOrderHistory))
    End Sub
End Class
