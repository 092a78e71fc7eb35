Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Table

''' <summary>
''' Shows one data point's answer choices eight per page, keeps the marks from every page and saves
''' them as one caret-joined string.
''' </summary>
Public Class frmResidentCNADocAnswerMulti
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay, _
               RENBEBEX.Classes.Menu.IMenuStandard, _
               RENBEBEX.Classes.Menu.IMenuResident, _
               RENBEBEX.Classes.Toolbar.IToolbarHome, _
               RENBEBEX.Classes.Menu.IMenuUsesAssignment, _
               RENBEBEX.Classes.Toolbar.IToolbarChangeResident

    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    Private frmRunnerBack As FormRunner
    Private CNAData As New clsCNAData
    Private CurrentPanelID As Integer
    Private listDataPointAnswer As List
    Private CurrentPanelAnswerHash As New Hashtable ' Current Page

    'Acrosspage AnswerHash Table key=uniq combination of BtnPrefix+CurrentpanelID; value=answercode plus AnswerFormat
    'only include the answered ones
    Private CurrentAnsweredHash As New Hashtable ' Answered


    ''' <summary>
    ''' The displayer's constructor opens the form, so creating it is the whole call.
    ''' </summary>
    Public Shared Sub DisplayResidentCNADocAnswerMultiForm(ByVal cnadata As clsCNAData)
        Dim displayer As New ResidentCNADocAnswerMultiFormDisplayer(cnadata)
    End Sub

#Region "Nested Class - Form Displayer"

    Private Class ResidentCNADocAnswerMultiFormDisplayer

        Private cnadata As clsCNAData

        Public Sub New(ByVal cnadata As clsCNAData)
            Me.cnadata = cnadata
            Dim frmRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentCNADocAnswerMulti))
            ' The callback must be registered before DisplayForm, so that CNAData is set before
            ' PreDisplay reads it.
            frmRunner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnResidentCNADocAnswerMultiFormDisplay))
            frmRunner.SetLastHandler(FormRunner.LastHandler.Close)
            frmRunner.DisplayForm()
        End Sub

        Private Sub OnResidentCNADocAnswerMultiFormDisplay(ByVal formRunner As FormRunner)
            With CType(formRunner.GetForm(), frmResidentCNADocAnswerMulti)
                .CNAData = cnadata
            End With
        End Sub

    End Class

#End Region

#Region "Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay"

    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        Me.Text = clsCNAHelper.CNAQuestionHash(CNAData.CNAQuestion_Code).ToString
        lblDataPoint.Text = clsCNAHelper.ResidentCNADataPointHash(CNAData.CNADataPoint_Code).ToString

        listDataPointAnswer = CType(clsCNAHelper.ResidentCNADataPointAnswerCollection(CNAData.CNADataPoint_Code), List)

        CurrentPanelAnswerHash.Clear()
        CurrentPanelID = 0

        DisplayAnswers(CurrentPanelID)

    End Sub

#End Region

#Region "Implements RENBEBEX.Classes.Menu.IMenuUsesAssignment"

    Public Sub AssignmentChanged() Implements RENBEBEX.Classes.Menu.IMenuUsesAssignment.AssignmentChanged
        'Global level variable used by the listbox on the formResidentCNADocQuestions.
        'Indicates to reset this stored lisbox index value to nothing.
        clsCNACurrent.CNALog_lbxResidentIndex = -5  ' -5 = Nothing
        clsCNACurrent.CNALog_ResidentListPageIndex = 0                            ' return page to first page 
    End Sub

#End Region

    'showing answer choice and set Answered_list 
    Private Sub DisplayAnswers(ByVal PanelID As Integer)
        Dim answerCode As String
        Dim dpAnswer As Row
        Dim answerText As String
        Dim startRow As Integer
        Dim endRow As Integer

        ' Added to give the user the ability to close form when there are no answers
        btnCancel.Enabled = True

        'first disable all controls
        DisableControls()

        ' Cancel was enabled above, so the form can still close when there are no choices.
        If IsNothing(listDataPointAnswer) Then Exit Sub
        If listDataPointAnswer.Count <= 0 Then Exit Sub

        ' Pages hold eight rows. For example, with 19 answers, page 2 asks for rows 16 to 23 and
        ' is clipped to 16 to 18.
        startRow = PanelID * 8
        endRow = startRow + 7
        If endRow > listDataPointAnswer.Count - 1 Then endRow = listDataPointAnswer.Count - 1

        ' These button "colors" are assigned according to PROGEN-8060
        Dim TempColor As System.Drawing.Color
        Dim Forecolor As System.Drawing.Color
        Forecolor = System.Drawing.Color.Blue
        ' Change button colors based on Answered or Not here:

        For idx As Integer = startRow To endRow

            dpAnswer = listDataPointAnswer(idx)
            ' Column 1 holds the answer code and column 2 its text, shown as "3. text".
            answerCode = dpAnswer(1)
            answerText = answerCode & ". " & dpAnswer(2)

            ' This check for each answer with the index assigned to its control
            Dim idxControled As Integer = idx - PanelID * 8

            ' ADD Background Color PROGEN-8047
            If IsAnswered(idxControled, answerCode) Then
                ' These colors must match the ones ButtonExtClick sets, or a page redrawn after
                ' paging would disagree with a fresh click.
                TempColor = System.Drawing.Color.FromArgb(102, 204, 255)
            Else
                TempColor = System.Drawing.Color.FromArgb(255, 255, 255)
            End If

            EnableControls(answerCode, Forecolor, answerText, CInt(idxControled), TempColor)
        Next

        If PanelID >= 1 Then
            btnBack.Enabled = True
        Else
            btnBack.Enabled = False
        End If

        ' Next is enabled only when rows remain past this page. btnNext_Click checks the same
        ' bound.
        If endRow < listDataPointAnswer.Count - 1 Then
            btnNext.Enabled = True
        Else
            btnNext.Enabled = False
        End If

        'if none answered
        '# If not answered, but data point requires an answer, save should Be disabled.
        If (CurrentAnsweredHash.Count < 1) And (CNAData.CNADataPoint_ActivationType = "1") Then
            ' CurrentAnsweredHash spans all pages, so a mark on another page still allows Save.
            ' When activation type "1" is set, at least one mark is needed.
            btnSave.Enabled = False
        Else
            btnSave.Enabled = True
        End If

    End Sub

    '   create Current Answer array [maybe given a new key, but not way to get matching key --- we'll make this the concatnat of paneliD and index
    Private Function IsAnswered(ByVal idx As Integer, ByVal AnswerCode As String) As Boolean
        Dim resultIsAnswered As Boolean = False
        Dim idctEnum As IDictionaryEnumerator = Me.CurrentAnsweredHash.GetEnumerator()

        ' This key must be computed exactly as in ButtonExtClick. For example, index 3 on page 0
        ' gives 13 * 100 = 1300, and index 0 on page 1 gives 10 * 101 = 1010.
        Dim tempToUniq As Integer = (idx + 10) * (CurrentPanelID + 100)

        If CurrentAnsweredHash.ContainsKey(tempToUniq) Then
            resultIsAnswered = True
        End If
        Return resultIsAnswered
    End Function

    Public Sub EnableControls(ByVal AnswerCode As String, ByVal FontColor As System.Drawing.Color, ByVal DisplayText As String, ByVal idxControl As Integer, ByVal BGColor As System.Drawing.Color)
        Dim btn As ButtonExt
        Dim ctl As Control
        Dim sTagData As String

        For Each ctl In pnl1.Controls
            If TypeOf (ctl) Is ButtonExt Then
                btn = CType(ctl, ButtonExt)
                sTagData = CType(btn.Tag, String)
                ' The designer tags the buttons "0" to "7", and those tags are the only link
                ' between a button and its index on the page.
                If String.Compare(sTagData, idxControl.ToString) = 0 Then
                    'Add Background Color PROGEN-8047
                    With btn
                        .Enabled = True
                        .Visible = True
                        .Text = DisplayText
                        .ForeColor = FontColor
                        .BackColor = BGColor
                    End With
                    'remember the data
                    CurrentPanelAnswerHash.Add(idxControl, AnswerCode)
                    Exit For
                End If
            End If
        Next

    End Sub

    Private Sub DisableControls()
        Dim ctl As Control

        For Each ctl In pnl1.Controls
            If TypeOf (ctl) Is ButtonExt Then
                ctl.Visible = False
            End If
        Next
        ' EnableControls uses Hashtable.Add, which throws on an existing key, so the page map must
        ' be emptied before each redraw.
        CurrentPanelAnswerHash.Clear()
    End Sub

    'click event will trigger answered_lst remove and append ist item. deal with BtnBackground and remeber the history_panelID value
    Private Sub ButtonExtClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_0.Click, btn_1.Click, btn_2.Click, btn_3.Click, btn_4.Click, btn_5.Click, btn_6.Click, btn_7.Click

        Dim btn As ButtonExt
        btn = CType(sender, RENBEBEX.Classes.Controls.ButtonExt)
        Dim idx As Integer
        Dim answerCode As String

        ' Only buttons filled for the current page are visible, so this index is always in
        ' CurrentPanelAnswerHash.
        idx = CInt(btn.Tag)

        answerCode = CurrentPanelAnswerHash(idx).ToString

        Dim tempToUniq As Integer = (idx + 10) * (CurrentPanelID + 100)

        ' A click toggles the mark, adding it on the first click and removing it on the next.
        If Not CurrentAnsweredHash.ContainsKey(tempToUniq) Then
            CurrentAnsweredHash.Add(tempToUniq, answerCode)
            ' PROGEN-8047
            btn.BackColor = System.Drawing.Color.FromArgb(102, 204, 255)

        Else
            CurrentAnsweredHash.Remove(tempToUniq)
            ' PROGEN-8047
            btn.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)

        End If

        '#If answered, save should be enabled.
        '# If not answered, but data point requires an answer, save should Be disabled.
        If (CurrentAnsweredHash.Count < 1) And (CNAData.CNADataPoint_ActivationType = "1") Then
            btnSave.Enabled = False
        Else
            btnSave.Enabled = True
        End If
    End Sub


    Private Sub GoToForm(ByVal bSave As Boolean, Optional ByVal SelectedAnswerString As String = "")

        ' decide if need saving

        FormLock()
        ' Only "save" the information if the user wanted to save it.
        If bSave Then
            ' saving to the Collection of Current Answers the CNADataPointCode with the answerstring [0^1]
            If Not clsCNACurrent.ResidentCNACurrentAnswerCollection.ContainsKey(CNAData.CNADataPoint_Code) Then
                ' Any earlier answer for this data point is replaced, never appended to.
                clsCNACurrent.ResidentCNACurrentAnswerCollection.Add(CNAData.CNADataPoint_Code, SelectedAnswerString)
            Else
                clsCNACurrent.ResidentCNACurrentAnswerCollection.Remove(CNAData.CNADataPoint_Code)
                clsCNACurrent.ResidentCNACurrentAnswerCollection.Add(CNAData.CNADataPoint_Code, SelectedAnswerString)
            End If
        End If
        ' The question form is shown whether or not anything was saved.
        frmResidentCNADocQuestion.DisplayResidentCNADocQuestionForm(CNAData, True)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'if any of the answer is selected, prompt the user.
        If CurrentAnsweredHash.Count > 0 Then
            ' The prompt appears only when something is marked on any page.
            Dim result As MsgBoxResult = MsgBox("Your changes have not been saved.  Are you sure you want to cancel?", MsgBoxStyle.YesNo, "CNA Documentation")
            If result = MsgBoxResult.Yes Then
                Call GoToForm(False)
            End If
        Else
            Call GoToForm(False)
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If listDataPointAnswer.Count > CurrentPanelID * 8 + 8 Then
            CurrentPanelID = CurrentPanelID + 1
            DisplayAnswers(CurrentPanelID)
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If CurrentPanelID > 0 Then
            CurrentPanelID = CurrentPanelID - 1
            DisplayAnswers(CurrentPanelID)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim tempArrayForSorting As New ArrayList
        Dim answerDictionaryEntry As DictionaryEntry
        Dim idx As Integer
        Dim SelectedAnswerString As String = ""
        Dim idctEnum As IDictionaryEnumerator = CurrentAnsweredHash.GetEnumerator()

        ' loop thru hash to put entries into sortable array
        While idctEnum.MoveNext()
            answerDictionaryEntry = CType(idctEnum.Current, DictionaryEntry)
            tempArrayForSorting.Add(answerDictionaryEntry.Value.ToString)
        End While
        ' Sorting makes the stored string independent of click order and page.
        tempArrayForSorting.Sort(New OrdinalComparer)

        ' rebuild answer string        
        For idx = 0 To tempArrayForSorting.Count - 1
            SelectedAnswerString = SelectedAnswerString & tempArrayForSorting(idx).ToString & "^"
        Next
        ' This strips the trailing separator, so "2^5^" becomes "2^5". With no marks, the string
        ' stays "".
        If SelectedAnswerString.Length > 1 AndAlso SelectedAnswerString.LastIndexOf("^") = SelectedAnswerString.Length - 1 Then
            SelectedAnswerString = SelectedAnswerString.Substring(0, SelectedAnswerString.Length - 1)
        End If

        ' Subscribe selected answers to enumeration
        For idx = 0 To tempArrayForSorting.Count - 1
            ' Each selected code is passed once, in sorted order, before the stored string is
            ' written and the form is left.
            clsCNACurrent.ProcessAutoAnswer(CNAData.CNADataPoint_Code, CNAData.CNADataPoint_AnswerType, tempArrayForSorting(idx).ToString, "1")
        Next

        GoToForm(True, SelectedAnswerString)

    End Sub

End Class
