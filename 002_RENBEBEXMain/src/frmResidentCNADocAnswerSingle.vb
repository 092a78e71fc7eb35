' Shows the possible answers for one data point as pages of up to eight buttons, stores the picked
' answer in a shared collection keyed by data point code, and then returns to the question form.
' The shared entry method builds a displayer that takes a FormRunner and registers a callback
' which hands the caller's CNAData to the form. PreDisplay reads CNAData, so that data must be in
' place before it runs. PreDisplay then loads the answer list and draws page 0. Each button's Tag
' is its slot number, and CurrentAnswerHash maps slots to answer codes for the page on screen.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.ReportJobAssignment
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.User

Public Class frmResidentCNADocAnswerSingle
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.Menu.IMenuResident
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome
    Implements RENBEBEX.Classes.Toolbar.IToolbarChangeResident
    Implements RENBEBEX.Classes.Menu.IMenuUsesAssignment


    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."

    Private frmRunnerBack As FormRunner


    ''' <summary>
    ''' Replaced by the displayer callback; it supplies the question code, data point code,
    ''' activation type and answer type used throughout.
    ''' </summary>
    Private CNAData As New clsCNAData

    ''' <summary>
    ''' Zero-based page number; page n covers list items n*8 through n*8+7.
    ''' </summary>
    Private CurrentPanelID As Integer
    Private listDataPointAnswer As Table.List

    ''' <summary>
    ''' Slot (0-7) to answer code for the page shown; DisableControls empties it and EnableControls
    ''' refills it on every page change.
    ''' </summary>
    Private CurrentAnswerHash As New Hashtable

    ''' <summary>
    ''' Creating the displayer shows the form; no reference to it is kept.
    ''' </summary>
    Public Shared Sub DisplayResidentCNADocAnswerSingleForm(ByVal cnadata As clsCNAData)
        Dim frmrcnad As New ResidentCNADocAnswerSingleFormDisplayer(cnadata)
    End Sub

    ''' <summary>
    ''' Holds the caller's data until the runner invokes the display callback on the new form.
    ''' </summary>
    Private Class ResidentCNADocAnswerSingleFormDisplayer
        Private displayData As clsCNAData
        Public Sub New(ByVal this_cnadata As clsCNAData)
            displayData = this_cnadata
            Dim fr As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentCNADocAnswerSingle))
            fr.SetOnFormDisplay(AddressOf OnResidentCNADocAnswerSingleFormDisplay)
            ' The runner is told to use its Close handling as the last handler.
            fr.SetLastHandler(FormRunner.LastHandler.Close)
            fr.DisplayForm()
        End Sub

        Private Sub OnResidentCNADocAnswerSingleFormDisplay(ByVal runner As FormRunner)
            Dim frm As frmResidentCNADocAnswerSingle = runner.GetForm
            frm.CNAData = displayData
        End Sub

    End Class

    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        ' Window title and label text come from lookup tables keyed by the question and data point
        ' codes.
        Me.Text = clsCNAHelper.CNAQuestionHash(CNAData.CNAQuestion_Code).ToString
        lblDataPoint.Text = clsCNAHelper.ResidentCNADataPointHash(CNAData.CNADataPoint_Code).ToString
        'first lets check if there is an answer collection.
        listDataPointAnswer = clsCNAHelper.ResidentCNADataPointAnswerCollection(CNAData.CNADataPoint_Code)

        ' Every visit starts on the first page of answers.
        CurrentPanelID = 0
        DisplayAnswers(CurrentPanelID)


    End Sub

    Public Sub AssignmentChanged() Implements RENBEBEX.Classes.Menu.IMenuUsesAssignment.AssignmentChanged
        clsCNACurrent.CNALog_lbxResidentIndex = -5
        clsCNACurrent.CNALog_ResidentListPageIndex = 0
    End Sub

    ''' <summary>
    ''' Example: with 19 answers and PanelID 2, the range is 16 to 23, clipped to 18, so slots 0-2
    ''' are filled. Back is enabled because 2 &gt;= 1, and Next is disabled because 18 is the last
    ''' index. With no list or an empty list, all answer buttons stay hidden and the navigation
    ''' buttons keep their previous state.
    ''' </summary>
    Private Sub DisplayAnswers(ByVal PanelID As Integer)
        btnCancel.Enabled = True
        DisableControls()
        If IsNothing(listDataPointAnswer) = True Then
            'no answer collection
        Else
            If listDataPointAnswer.Count <= 0 Then
                'no answers

            Else
                'display next set of buttons up to 8
                Dim NextControlIndexStart As Integer = PanelID * 8
                Dim NextControlIndexStop As Integer = NextControlIndexStart + 7
                Dim AnswerCode As String
                If NextControlIndexStop > (listDataPointAnswer.Count - 1) Then
                    NextControlIndexStop = listDataPointAnswer.Count - 1
                End If
                For idx As Integer = NextControlIndexStart To NextControlIndexStop
                    ' Slot within the page, which must match a button Tag from "0" to "7".
                    Dim CollectionID As Integer = idx - ((PanelID * 8))
                    'controls collection starts at zero
                    Dim dataRow As Row = listDataPointAnswer.Item(idx)
                    ' Column 1 of the row holds the answer code and column 2 its text.
                    AnswerCode = dataRow(1)
                    Dim DisplayText As String = AnswerCode & ". " & dataRow(2)
                    Dim FontColor As Color = Color.Blue
                    'specific buttons
                    EnableControls(AnswerCode, FontColor, DisplayText, CollectionID)
                Next


                'disable back button on panel 0
                If PanelID >= 1 Then
                    btnBack.Enabled = True
                Else
                    btnBack.Enabled = False
                End If

                'disable next button on last panel
                If NextControlIndexStop < (listDataPointAnswer.Count - 1) Then
                    btnNext.Enabled = True
                Else
                    btnNext.Enabled = False
                End If

                ' When the activation type is "1", Save is disabled, so on a page with answers the
                ' user leaves by picking an answer or by Cancel.
                If CNAData.CNADataPoint_ActivationType = "1" Then
                    'disable save btn
                    btnSave.Enabled = False
                Else
                    'enable save btn
                    btnSave.Enabled = True
                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' Finds the button whose Tag string equals the slot, shows it and records the code.
    ''' Hashtable.Add throws on a duplicate key, so DisableControls must clear the table before a
    ''' page is filled. If no button carries that tag, nothing is recorded.
    ''' </summary>
    Public Sub EnableControls(ByVal AnswerCode As String, ByVal FontColor As Color, ByVal DisplayText As String, ByVal idxControl As Integer)
        Dim bntX As ButtonExt
        For Each ctrl As Control In pnl1.Controls
            If TypeOf ctrl Is ButtonExt Then
                bntX = ctrl
                Dim TagName As String = bntX.Tag
                If String.Compare(TagName, idxControl.ToString) = 0 Then
                    'enable and show the panel
                    With bntX
                        .Enabled = True
                        .Visible = True
                        .Text = DisplayText
                        .ForeColor = FontColor
                    End With
                    CurrentAnswerHash.Add(idxControl, AnswerCode)
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hides the buttons without disabling them; EnableControls sets Enabled again for the ones it
    ''' shows.
    ''' </summary>
    Private Sub DisableControls()

        For Each ctrl As Control In pnl1.Controls
            If TypeOf ctrl Is ButtonExt Then
                ctrl.Visible = False
            End If
        Next
        CurrentAnswerHash.Clear()
    End Sub

    Private Sub ButtonExtClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_0.Click, btn_1.Click, btn_2.Click, btn_3.Click, btn_4.Click, btn_5.Click, btn_6.Click, btn_7.Click
        Dim btnx As ButtonExt = sender
        ' The Tag string is converted to the slot number used as the key in CurrentAnswerHash.
        Dim idxControl As Integer = btnx.Tag
        FormLock()
        Dim AnswerCode As String = CurrentAnswerHash.Item(idxControl).ToString
        ' Removing and then re-adding keeps one answer per data point, and the latest pick
        ' replaces any earlier one.
        If Not clsCNACurrent.ResidentCNACurrentAnswerCollection.ContainsKey(CNAData.CNADataPoint_Code) Then
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Add(CNAData.CNADataPoint_Code, AnswerCode)
        Else
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Remove(CNAData.CNADataPoint_Code)
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Add(CNAData.CNADataPoint_Code, AnswerCode)
        End If
        'to process autoanswer set  CNADataPoint_AutoAnswer ="1"
        clsCNACurrent.ProcessAutoAnswer(CNAData.CNADataPoint_Code, CNAData.CNADataPoint_AnswerType, AnswerCode, "")
        GoToForm()
        FormUnlock()

    End Sub

    
    ''' <summary>
    ''' Save stores an empty answer for the data point, replacing any earlier pick in the same way
    ''' as a button click.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        FormLock()
        If Not clsCNACurrent.ResidentCNACurrentAnswerCollection.ContainsKey(CNAData.CNADataPoint_Code) Then
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Add(CNAData.CNADataPoint_Code, "")
        Else
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Remove(CNAData.CNADataPoint_Code)
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Add(CNAData.CNADataPoint_Code, "")
        End If

        GoToForm()
        FormUnlock()
    End Sub
    Private Sub GoToForm()

        ' Returns to the question form with the same data and True as the second argument.
        frmResidentCNADocQuestion.DisplayResidentCNADocQuestionForm(CNAData, True)

    End Sub

    ''' <summary>
    ''' Cancel leaves the shared answer collection unchanged.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        GoToForm()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Advances only if items exist beyond this page. Example: with 16 answers on page 1, 16 >
        ' 16 is false, so the page stays.
        If listDataPointAnswer.Count > ((CurrentPanelID * 8) + 8) Then
            CurrentPanelID = CurrentPanelID + 1
            DisplayAnswers(CurrentPanelID)
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If (CurrentPanelID > 0) Then
            CurrentPanelID = CurrentPanelID - 1
            DisplayAnswers(CurrentPanelID)
        End If
    End Sub

End Class
