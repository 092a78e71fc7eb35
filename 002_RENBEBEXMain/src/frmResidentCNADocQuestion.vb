' Shows one CNA documentation question for the current resident. It loads the question's data
' points, instructions and documentation windows from the server and sends the chosen answers
' back. DisplayResidentCNADocQuestionForm hands the question context to the form through a
' FormRunner callback. PreDisplay then either starts a server query or, when the transaction is
' suppressed, only redraws the current page. The query response stores the returned tables both
' here and in the shared clsCNACurrent state, and DisplayDataPoints lays the data points out six
' per page on tagged buttons, followed on the last page by documentation window and date-time
' buttons. A button click goes through CurrentDataPointHash and the data point's answer type to
' the matching answer form, while Save validates the window choice, packs the answers into one
' delimited string and returns to the category form.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Toolbar
Imports System.Text

Public Class frmResidentCNADocQuestion
    Inherits FormExt
    Implements IFormPreDisplay
    Implements IFormReusable
    Implements Menu.IMenuStandard
    Implements Menu.IMenuResident
    Implements IToolbarHome
    Implements IToolbarChangeResident
    Implements Menu.IMenuUsesAssignment
    Implements IBarcodeFormResident

    ''' <summary>
    ''' Members are used as ordinal indices into the response of the retrieve transaction, so their
    ''' order must match the server's: QuestionData is 3, DataPointData 5, DocWindowData 7,
    ''' AutoAnswerData 8 and CNADocNotPerformedPermission 9.
    ''' </summary>
    Public Enum ResidentCNADocQuestionResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        QuestionData
        InstructionData
        DataPointData
        DataPointAnswerData
        DocWindowData
        AutoAnswerData
        CNADocNotPerformedPermission

        ''' <summary>
        ''' NumFields evaluates to 10 and sizes the response parameter array, so any new response
        ''' field has to be added above it.
        ''' </summary>
        NumFields
    End Enum

    Dim strSearching As String = "Search in progress..."
    Dim strNoResults As String = "No results found."

    Dim DefaultColor As Color


    Dim frmRunnerBack As FormRunner
    ''' <summary>
    ''' Question context (resident, shift, question and data point codes) filled in by the displayer
    ''' callback, then passed on to each answer form and back to the category form.
    ''' </summary>
    Private CNAData As New clsCNAData
    ''' <summary>
    ''' When True, PreDisplay skips the server query and only redraws the page held in
    ''' CurrentPanelID, reusing the lists already loaded.
    ''' </summary>
    Private blnSuppressTransaction As Boolean

    Dim HaveCategoryQuestionLists As String

    ''' <summary>
    ''' Zero-based page of data points; page N shows list rows N*6 to N*6+5 in button slots 0 to 5.
    ''' </summary>
    Private CurrentPanelID As Integer
    ''' <summary>
    ''' Server tables kept from the last retrieve; listDocWindow also gets an extra Other row
    ''' appended by the response handler.
    ''' </summary>
    Private listQuestionData As Table.List
    Private listInstruction As Table.List
    Private listDataPoint As Table.List
    Private listDataPointAnswer As Table.List
    Private listDocWindow As Table.List
    Private listAutoAnswer As Table.List

    Dim strInstructions As String = ""

    ''' <summary>
    ''' Slot of the documentation window button on the shown page, or -1 when it is not on this
    ''' page; the date-time button, if shown, sits in the next slot.
    ''' </summary>
    Dim DocWindowButtonTag As Integer
    ''' <summary>
    ''' Slot of the last button filled on the current page, or -1 on a page holding only
    ''' documentation window buttons; a value of 5 means the page is full of data points.
    ''' </summary>
    Dim MaxIdxControl As Integer
    ''' <summary>
    ''' Set from the retrieve response and checked only by the Not Performed button.
    ''' </summary>
    Dim CNADocNotPerformedPermission As Boolean = False

    ''' <summary>
    ''' Maps a button slot (Integer key) to the data point code shown on it, so a click can find its
    ''' data point; it is rebuilt on every redraw.
    ''' </summary>
    Dim CurrentDataPointHash As New Hashtable

    ''' <summary>
    ''' Entry point used by other forms; the displayer object does all its work in its constructor
    ''' and is not kept.
    ''' </summary>
    Public Shared Sub DisplayResidentCNADocQuestionForm(ByVal cnadata As clsCNAData, ByVal blnSuppressTransaction As Boolean)
        Dim CNADocQuestionDisplayer As New ResidentCNADocQuestionFormDisplayer(cnadata, blnSuppressTransaction)
    End Sub

    ''' <summary>
    ''' Holds the arguments until the FormRunner has the form instance, then copies them into it
    ''' through the display callback.
    ''' </summary>
    Private Class ResidentCNADocQuestionFormDisplayer

        Private cnadata As clsCNAData
        Private blnSuppressTransaction As Boolean

        Public Sub New(ByVal cnadata As clsCNAData, ByVal blnSuppressTransaction As Boolean)
            Me.cnadata = cnadata
            Me.blnSuppressTransaction = blnSuppressTransaction

            Dim frmRunner As FormRunner

            frmRunner = FormRunner.GetFormRunner(GetType(frmResidentCNADocQuestion))
            ' The callback receives the runner once the form exists, which is when CNAData and the
            ' suppress flag can be copied into it.
            frmRunner.SetOnFormDisplay(AddressOf OnResidentCNADocQuestionFormDisplay)

            ' A fresh entry clears the shared CNA selections; a suppressed redisplay keeps them so
            ' the redrawn page still shows them.
            If Not Me.blnSuppressTransaction Then
                clsCNACurrent.ClearSelections(True)
            End If

            frmRunner.SetLastHandler(FormRunner.LastHandler.Close)
            frmRunner.DisplayForm()
        End Sub

        Private Sub OnResidentCNADocQuestionFormDisplay(ByVal formRunner As Classes.FormRunner)
            Dim frm As frmResidentCNADocQuestion

            frm = CType(formRunner.GetForm(), frmResidentCNADocQuestion)
            ' Copies the question context and suppress flag into the form instance the runner
            ' returns.
            frm.CNAData = cnadata
            frm.blnSuppressTransaction = blnSuppressTransaction
        End Sub

    End Class

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    '----------------------------------------------------------------------------
    ' PreDisplay()
    ' 
    ' Perform any behavior that must occur before the form is shown, e.g.
    ' update the form's title.
    '
    ' Called by FormRunner.
    '----------------------------------------------------------------------------
    Public Sub PreDisplay() _
        Implements IFormPreDisplay.PreDisplay
        ' With the transaction suppressed, the lists from the previous query are reused and only
        ' the current page is redrawn; otherwise the title, label and picture are set from the
        ' question code and a new query starts.
        If Me.blnSuppressTransaction Then
            Me.DisplayDataPoints(CurrentPanelID)
        Else
            Me.Text = clsCNAHelper.CNAQuestionHash(CNAData.CNAQuestion_Code).ToString()
            Me.lblQuestionName.Text = clsCNAHelper.CNAQuestionHash(CNAData.CNAQuestion_Code).ToString()
            Me.pictQuestion.ImageName = "ButtonCNAAssignments_" + CNAData.CNAQuestion_Code + ".gif"
            Me.PerformResidentCNADocQuestionQuery()
        End If
    End Sub

    Public Sub FormRedisplayed() _
            Implements IFormReusable.FormRedisplayed
    End Sub

    Public Sub AssignmentChanged() _
        Implements Menu.IMenuUsesAssignment.AssignmentChanged

        ' Resets the shared resident list index and page index before the data is reloaded.
        clsCNACurrent.CNALog_lbxResidentIndex = -5
        clsCNACurrent.CNALog_ResidentListPageIndex = 0

        ' The session's shift replaces the one in CNAData only when the question was reached from
        ' the resident summary; the non-short-circuit And evaluates both sides.
        If Not IsNothing(Session.Shift_ID) And CNAData.FormModuleQuit.Name = "frmResidentSummary" Then
            CNAData.Shift_ID = Session.Shift_ID
            CNAData.Shift_StartTime = Session.Shift_StartTime
        End If

        If Not IsNothing(Session.CNAIncludeAllDaysFlag) Then
            CNAData.IncludeAllDaysFlag = Session.CNAIncludeAllDaysFlag
        End If

        ' Re-queries so the pages reflect the new shift and the include-all-days setting.
        Me.PerformResidentCNADocQuestionQuery()

    End Sub

    ' 
    ' This function is to retrieve data for the Resident CNA Documentation Question
    ' 
    Private Sub PerformResidentCNADocQuestionQuery()
        Dim trans As Comm.Transaction
        Dim params As Comm.ParamList

        ' PrepareForTrans is paired with FinishedTrans in each branch of the response handler.
        PrepareForTrans()

        ' Request parameters 2 to 4 carry resident, question and shift; the response gets
        ' NumFields (10) slots addressed through ResidentCNADocQuestionResponseParams.
        trans = New Comm.Transaction("ResidentCNAQuestionRetrieve", _
                                     5, _
                                     ResidentCNADocQuestionResponseParams.NumFields)

        trans.setParameter(2, clsResident.Current.Resident_ID)
        trans.setParameter(3, CNAData.CNAQuestion_Code)
        trans.setParameter(4, CNAData.Shift_ID)


        ' Table 3 - CNA Question 
        params = New Comm.ParamList(1, 4)
        ' Each ParamList's second argument matches the number of columns read from that table in
        ' this form: the question row uses items 0 to 3 with 4, data points items 0 to 4 with 5,
        ' and documentation windows items 0 to 3 with 4.
        trans.setParamIn(ResidentCNADocQuestionResponseParams.QuestionData, params)

        ' Table 4 - CNA Instructions 
        params = New Comm.ParamList(50, 2)
        trans.setParamIn(ResidentCNADocQuestionResponseParams.InstructionData, params)

        ' Table 5 - CNA Data Points
        params = New Comm.ParamList(50, 5)
        trans.setParamIn(ResidentCNADocQuestionResponseParams.DataPointData, params)

        ' Table 6 - CNA Data Point Answer Choice
        params = New Comm.ParamList(50, 3)
        trans.setParamIn(ResidentCNADocQuestionResponseParams.DataPointAnswerData, params)

        ' Table 7 - Documentation Window
        params = New Comm.ParamList(50, 4)
        trans.setParamIn(ResidentCNADocQuestionResponseParams.DocWindowData, params)

        ' Table 8 - Auto Answer
        params = New Comm.ParamList(50, 6)
        trans.setParamIn(ResidentCNADocQuestionResponseParams.AutoAnswerData, params)

        ' The reply is handled in ResidentCNADocQuestionQueryResponse.
        trans.run(Me, AddressOf ResidentCNADocQuestionQueryResponse)

    End Sub

    Private Sub ResidentCNADocQuestionQueryResponse(ByVal trans As Comm.Transaction)

        ' A non-zero error code shows the server text if there is any and leaves the form as it
        ' was.
        If trans.getErrorCode <> "0" Then

            FinishedTrans()

            If trans.getErrorText <> "" Then
                MsgBox("CNA Resident search failed - error was: " & trans.getErrorText)
            Else
                MsgBox("CNA Resident search failed - unknown error")
            End If

        Else

            ' Session status 3 ends here: the denial is shown, the form is locked and the home
            ' form replaces it.
            Select Case trans.getSessionInvalid

                Case "3" ' Session is expired
                    FinishedTrans()
                    MainHelper.PermissionDenied(trans.getErrorText)
                    FormLock()
                    FormRunner.DisplayForm(GetType(frmHome), FormRunner.LastHandler.Close)

                Case Else       ' No errors

                    ' Stores each returned table by its enum slot; the steps below index row 0 of
                    ' listQuestionData, so they need at least one question row.
                    Me.listQuestionData = trans.getParameter(ResidentCNADocQuestionResponseParams.QuestionData)
                    Me.listInstruction = trans.getParameter(ResidentCNADocQuestionResponseParams.InstructionData)
                    Me.listDataPoint = trans.getParameter(ResidentCNADocQuestionResponseParams.DataPointData)
                    Me.listDataPointAnswer = trans.getParameter(ResidentCNADocQuestionResponseParams.DataPointAnswerData)
                    Me.listDocWindow = trans.getParameter(ResidentCNADocQuestionResponseParams.DocWindowData)
                    Me.listAutoAnswer = trans.getParameter(ResidentCNADocQuestionResponseParams.AutoAnswerData)

                    ' An empty value grants the Not Performed permission and any other value
                    ' withholds it.
                    Dim strNotPerformedPermission As String = trans.getParameter(ResidentCNADocQuestionResponseParams.CNADocNotPerformedPermission).ToString()
                    If strNotPerformedPermission = "" Then
                        CNADocNotPerformedPermission = True
                    Else
                        CNADocNotPerformedPermission = False
                    End If

                    FinishedTrans()

                    ' Builds the shared data point and answer lookups from the returned tables
                    ' before the labels and lists are set.
                    Call clsCNAHelper.PopulateResidentCNADataPointHash(Me.listDataPoint)

                    Me.lblQuestionName.Text = Me.listQuestionData(0).Item(1)
                    Me.lblQuestionDesc.Text = Me.listQuestionData(0).Item(2)

                    Call clsCNAHelper.PopulateResidentCNADataPointAnswerCollection(Me.listDataPoint, Me.listDataPointAnswer)

                    clsCNACurrent.ResidentDocWindowList = Me.listDocWindow
                    ' Column 3 of the question row is the documentation window trigger; an empty
                    ' value is stored as "0", and the validation and button layout compare it
                    ' against "0" and "1".
                    clsCNACurrent.ResidentDocWindowTrigger = Me.listQuestionData(0).Item(3)
                    If clsCNACurrent.ResidentDocWindowTrigger = "" Then clsCNACurrent.ResidentDocWindowTrigger = "0"

                    clsCNACurrent.DataPointList = Me.listDataPoint
                    clsCNACurrent.DataPointAnswerList = Me.listDataPointAnswer
                    clsCNACurrent.AutoAnswerList = Me.listAutoAnswer

                    ' Column 0 of the question row decides the instruction trigger: "0" or "False"
                    ' set it to True and any other value sets it to False; True later turns the
                    ' instructions button red.
                    Dim checkVal As String = Me.listQuestionData(0).Item(0)

                    'Display Instruction if any. The InstructionTrigger is 0 (False)
                    Dim idxRow As Integer
                    Select Case checkVal
                        Case "0", "False"
                            clsCNACurrent.ResidentInstructionTrigger = True
                        Case Else
                            clsCNACurrent.ResidentInstructionTrigger = False
                    End Select

                    ' Build the NotPerform Reason List
                    Dim NotPerformReasonRow As Table.Row
                    ' The Other row has the same four columns as a documentation window row, with
                    ' -1 in columns 1 to 3, so its ID in column 3 is the -1 the rest of the form
                    ' uses for Other; because it is appended after every successful query,
                    ' EvaluateDefaultDocWindowSelection treats a Count of 1 as no scheduled
                    ' window.
                    NotPerformReasonRow = New Table.Row(4)
                    NotPerformReasonRow.Add("Other")
                    NotPerformReasonRow.Add("-1")
                    NotPerformReasonRow.Add("-1")
                    NotPerformReasonRow.Add("-1")

                    Me.listDocWindow.Add(NotPerformReasonRow)

                    Dim sb As New StringBuilder
                    strInstructions = ""
                    ' strInstructions is empty for the whole loop, so each row adds only "item0:
                    ' item1; " and a line break; rows A/x and B/y give "A: x; " CRLF "B: y; "
                    ' CRLF.
                    For idxRow = 0 To Me.listInstruction.Count - 1
                        sb.Append(strInstructions + Me.listInstruction.Item(idxRow).Item(0) + ": " + Me.listInstruction.Item(idxRow).Item(1) + "; " + vbCrLf)

                    Next idxRow

                    strInstructions = sb.ToString

                    ' The button turns red when the trigger is set or no instructions came back.
                    If clsCNACurrent.ResidentInstructionTrigger = True Or _
                        Me.listInstruction.Count <= 0 Then

                        Me.btnInstructions.BackColor = Color.Red
                    Else
                        Me.btnInstructions.BackColor = Me.btnCancel.BackColor
                    End If

                    ' With the session's instruction alert set to "1", the same condition also
                    ' raises a blocking warning.
                    If RENBEBEX.Classes.Session.CNAInstructionAlert = "1" And (clsCNACurrent.ResidentInstructionTrigger = True Or Me.listInstruction.Count <= 0) Then
                        MsgBox("Instruction was not completed by the nurse. Please ask the nurse about this resident and proceed with extreme caution", MsgBoxStyle.Critical, "CNA Instructions")
                    End If

                    ' A new query clears any documentation window choice and starts on the first
                    ' page.
                    clsCNACurrent.ResidentCNADocWindowIDSelection = ""
                    clsCNACurrent.ResidentCNADocWindowDateSelection = ""
                    clsCNACurrent.ResidentCNADocWindowTimeSelection = ""
                    CurrentPanelID = 0
                    Me.DisplayDataPoints(CurrentPanelID)

            End Select

        End If
    End Sub

    '----------------------------------------------------------------------------
    ' PerformResidentCNAQuestionSave
    '
    ' Send the Save_Resident_CNA_Question transaction.
    '----------------------------------------------------------------------------
    Private Sub PerformResidentCNAQuestionSave()
        Dim paramsIn As Comm.ParamList
        Dim trans As Comm.Transaction

        ' SortedList orders the answers by data point code, so the string is always built in the
        ' same order.
        Dim sortAnswer As New SortedList
        Dim strAnswer As String                                     ' for every DataPoint code we saved but no user's action in Target, pass an empty string

        Dim dictAnswer As DictionaryEntry

        ' Validate date time selection if any
        If Not Me.ValidateDocWindowSelection() Then
            Exit Sub
        End If

        FormLock()

        strAnswer = ""

        ' With a Not Performed reason chosen, no answers are packed and parameter 9 is sent as an
        ' empty string.
        If clsCNACurrent.ResidentCNADocNotPerformedAnswer_Code = "" Then

            For Each iEntry In clsCNACurrent.ResidentCNACurrentAnswerCollection
                dictAnswer = CType(iEntry, DictionaryEntry)
                ' strAnswer is still empty here, so each key is the data point code unchanged.
                sortAnswer.Add(strAnswer + CStr(dictAnswer.Key.ToString), CStr(dictAnswer.Value.ToString))
            Next

            For Each iEntry In sortAnswer
                dictAnswer = CType(iEntry, DictionaryEntry)
                ' Each entry becomes code^value|; answers {B: 3, A: 1;2} give A^1;2|B^3| before
                ' trimming.
                strAnswer += dictAnswer.Key.ToString + "^" + dictAnswer.Value.ToString + "|"
                ' "DataPointCode1^ChoiceCode1;ChoiceCode2|DataPointCode2^ChoiceCode1;ChoiceCode2|DataPointCode3^|DataPointCode4^.....|"
            Next

            ' Drops only the trailing separator, giving A^1;2|B^3; an empty collection leaves the
            ' string empty.
            If strAnswer.Length > 1 AndAlso strAnswer.LastIndexOf("|") = strAnswer.Length - 1 Then
                strAnswer = strAnswer.Substring(0, strAnswer.Length - 1)                    ' get rid of the last "|" in the string
            End If

        End If

        Dim IncludeAllDaysFlag As String
        ' The Boolean flag is sent as "1" or "0".
        IncludeAllDaysFlag = CType(IIf(CNAData.IncludeAllDaysFlag = True, "1", "0"), String)

        PrepareForTrans()

        ' Ten request parameters and four response slots; slot 3 returns the updated question
        ' table.
        trans = New Comm.Transaction("ResidentCNADocSave", 10, 4)

        trans.setParameter(2, clsResident.Current.Resident_ID)
        trans.setParameter(3, CNAData.Shift_ID)
        trans.setParameter(4, IncludeAllDaysFlag)
        trans.setParameter(5, CNAData.CNAQuestion_Code)
        ' The Other window (-1) is sent as an empty ID.
        If clsCNACurrent.ResidentCNADocWindowIDSelection <> "-1" Then
            trans.setParameter(6, clsCNACurrent.ResidentCNADocWindowIDSelection)
        Else
            trans.setParameter(6, "")
        End If
        ' Date and time are sent together and only when a date was chosen; otherwise parameters 7
        ' and 8 stay unset.
        If clsCNACurrent.ResidentCNADocWindowDateSelection.Length > 0 Then
            trans.setParameter(7, clsCNACurrent.ResidentCNADocWindowDateSelection)
            trans.setParameter(8, clsCNACurrent.ResidentCNADocWindowTimeSelection)
        End If

        trans.setParameter(9, strAnswer)
        trans.setParameter(10, clsCNACurrent.ResidentCNADocNotPerformedAnswer_Code)

        ' TblQuestion 
        paramsIn = New Comm.ParamList(1, 4)
        trans.setParamIn(3, paramsIn)


        trans.run(Me, AddressOf ResidentCNAQuestionSaveResponse)

    End Sub

    Private Sub ResidentCNAQuestionSaveResponse(ByVal trans As Comm.Transaction)
        Dim newupdatedQuestionList As Table.List

        ' A server error shows its text, unlocks and still goes back to the category form.
        If trans.getErrorCode() <> "0" Then
            If trans.getErrorText() <> "" Then
                MsgBox("CNA Question Save failed - error was: " + trans.getErrorText)
            Else
                MsgBox("CNA Question Save failed - unknown error")
            End If

            FormUnlock()
            Me.GoToCategoryForm(True)
        Else
            Select Case trans.getSessionInvalid

                ' On session expiry the denial and the home form are shown, and GoToCategoryForm
                ' is still called afterwards.
                Case "3" ' Session is expired
                    FinishedTrans()
                    MainHelper.PermissionDenied(trans.getErrorText)
                    FormLock()
                    FormRunner.DisplayForm(GetType(frmHome), FormRunner.LastHandler.Close)
                    FormUnlock()

                    Me.GoToCategoryForm(True)

                Case Else       ' No errors
                    ' Response slot 3 holds the question list refreshed after the save; it is
                    ' stored in CNAData and used to rebuild the shared question collection.
                    newupdatedQuestionList = trans.getParameter(3)

                    Me.CNAData.listUpdatedQuestionCollection = newupdatedQuestionList

                    Dim listUpdatedCNAQuestion As Table.List

                    ' The distinct values of column 0 of the refreshed list, with "-1" passed to
                    ' the helper, are the questions whose collection is rebuilt.
                    listUpdatedCNAQuestion = clsCNAHelper.GetDistinctItemList(newupdatedQuestionList, 0, "-1")

                    clsCNAHelper.PopulateResidentCNAQuestionCollection(listUpdatedCNAQuestion, newupdatedQuestionList)
                    FinishedTrans()
                    FormUnlock()

                    Me.GoToCategoryForm(True)

            End Select
        End If
    End Sub


    ''' <summary>
    ''' Redraws one page: up to six data point buttons in slots 0 to 5, then on the last page the
    ''' documentation window button and, when needed, the date-time button; it also sets Back, Next
    ''' and Save.
    ''' </summary>
    Private Sub DisplayDataPoints(ByVal PanelID As Integer)
        Dim idxRow As Integer
        Dim DataPointCode As String
        Dim AnswerCollection As String
        Dim CurrentAnswerCollection As String
        Dim iCount As Integer
        Dim IsRequired As Boolean
        Dim dataRow As Table.Row
        Dim DisplayText As String
        Dim FontColor As Color
        Dim MaxIdx As Integer
        Dim MinIdx As Integer
        Dim MaxPanelID As Integer
        Dim idxControl As Integer
        Dim AnswerType As String

        DisplayText = ""
        ' Hides every button and empties CurrentDataPointHash first, so EnableControls can add
        ' slots without duplicate keys.
        DisableControls()

        ' With no data point table, or an empty one, nothing is shown and Save stays disabled.
        If IsNothing(Me.listDataPoint) Then
            Me.btnNext.Visible = False
            Me.btnBack.Visible = False
            Me.btnSave.Enabled = False

        ElseIf Me.listDataPoint.Count <= 0 Then

            Me.btnNext.Visible = False
            Me.btnBack.Visible = False
            Me.btnSave.Enabled = False

        Else
            'Assume at most 6 controls
            MinIdx = PanelID * 6
            ' Row range for the page, clipped to the list: with 8 data points, page 1 gets MinIdx
            ' 6 and a MaxIdx of 11 cut to 7.
            MaxIdx = MinIdx + 5

            If MaxIdx > Me.listDataPoint.Count - 1 Then
                MaxIdx = Me.listDataPoint.Count - 1
            End If

            ' A page past the last data point, such as page 2 of 8 points (12 > 7), shows only the
            ' documentation window buttons.
            If MinIdx > MaxIdx Then

                DisplayDocWindowButton(PanelID)

            Else

                For idxRow = MinIdx To MaxIdx

                    dataRow = Me.listDataPoint.Item(idxRow)
                    DataPointCode = dataRow.Item(0)
                    DisplayText = dataRow.Item(1)
                    ' Column 4 equal to "1" marks the data point as required.
                    IsRequired = IIf(dataRow.Item(4) = "1", True, False)
                    FontColor = Color.Red
                    AnswerCollection = ""
                    'Assume in correct format ^;
                    iCount = 0
                    CurrentAnswerCollection = ""

                    ' Only answered points get a summary line; the answer type from column 2
                    ' decides how the chosen codes become a description.
                    If clsCNACurrent.ResidentCNACurrentAnswerCollection.ContainsKey(DataPointCode) Then
                        ' DataPointCode exists in ResidentCNACurrentAnswerCollection
                        AnswerCollection = clsCNACurrent.ResidentCNACurrentAnswerCollection(DataPointCode).ToString()
                        AnswerType = FindAnswerType(DataPointCode, -1)

                        CurrentAnswerCollection = ""
                        If AnswerType = "1" Then

                            CurrentAnswerCollection = clsCNAHelper.GetAnswerDesc(Me.listDataPointAnswer, DataPointCode, AnswerCollection, 0, 1, 2)
                        ElseIf AnswerType = "2" Then
                            ' Multi-choice answers get a description only when splitting on ^
                            ' yields a single code.
                            Dim lstAnswer() As String = AnswerCollection.Split("^"c)

                            If lstAnswer.Length = 1 Then
                                CurrentAnswerCollection = clsCNAHelper.GetAnswerDesc(Me.listDataPointAnswer, DataPointCode, lstAnswer(0), 0, 1, 2)
                            End If
                        End If

                        ' Descriptions over 19 characters are cut to 16 plus an ellipsis, so a
                        ' 25-character text becomes a dash, its first 16 characters and "...", 20
                        ' characters in all; shorter ones just get the dash.
                        If CurrentAnswerCollection.Trim.Length > 0 Then
                            If CurrentAnswerCollection.Trim.Length > 19 Then
                                CurrentAnswerCollection = "-" + CurrentAnswerCollection.Substring(0, 16) + "..."
                            Else
                                CurrentAnswerCollection = "-" + CurrentAnswerCollection
                            End If
                        End If

                        iCount = 1
                        ' The raw answer codes come first and the description after; then every ^
                        ' in the combined text, including the description, becomes a comma.
                        CurrentAnswerCollection = clsCNACurrent.ResidentCNACurrentAnswerCollection(DataPointCode).ToString() + CurrentAnswerCollection
                        CurrentAnswerCollection = CurrentAnswerCollection.Replace("^", ",")
                    End If

                    ' Answered or optional points are drawn black with their answer line, which is
                    ' empty for an unanswered optional point; required unanswered points stay red
                    ' and show the name only.
                    If iCount = 1 Or IsRequired = False Then
                        FontColor = Color.Black
                        Dim sb As New StringBuilder
                        sb.Append(DisplayText)
                        sb.Append(ControlChars.CrLf)
                        sb.Append(CurrentAnswerCollection)
                        DisplayText = sb.ToString
                    Else
                        FontColor = Color.Red
                    End If

                    ' A chosen Not Performed reason replaces every button's text with the name and
                    ' the reason description, shortened by the same 19/16 rule, but keeps the
                    ' colour chosen above.
                    If clsCNACurrent.ResidentCNADocNotPerformedAnswer_Code <> "" Then

                        Dim DocNotPerformedAnswerDesc As String = clsCNACurrent.ResidentCNADocNotPerformedAnswer_Desc
                        If DocNotPerformedAnswerDesc.Trim.Length > 0 Then
                            If DocNotPerformedAnswerDesc.Trim.Length > 19 Then
                                DocNotPerformedAnswerDesc = "-" + DocNotPerformedAnswerDesc.Substring(0, 16) + "..."
                            Else
                                DocNotPerformedAnswerDesc = "-" + DocNotPerformedAnswerDesc
                            End If
                        End If
                        Dim sb As New StringBuilder
                        sb.Append(dataRow.Item(1))
                        sb.Append(ControlChars.CrLf)
                        sb.Append(DocNotPerformedAnswerDesc)
                        DisplayText = sb.ToString
                    End If

                    ' Turns the list row back into a slot: row 7 on page 1 goes to slot 1.
                    idxControl = idxRow - PanelID * 6
                    EnableControls(DataPointCode, FontColor, DisplayText, idxControl)
                Next

                ' When a Not Performed reason is set, this leaves the data point buttons visible
                ' but disabled and also empties CurrentDataPointHash.
                ValidateCNADocNotPerformed()

                ' idxControl still holds the last slot filled by the loop.
                MaxIdxControl = idxControl
                DocWindowButtonTag = -1
                FontColor = Color.Black
                DisplayText = ""

                FontColor = Color.Black
                ' Computes the documentation window button's text, can turn it red, and may
                ' rewrite the shared window ID selection.
                EvaluateDefaultDocWindowSelection(DisplayText, FontColor)

                ' Integer division by six: 8 points give 1 and 12 points give 2. When a list
                ' exactly fills its pages, its last page of points is below MaxPanelID, so the
                ' window buttons appear only on the extra page reached through Next.
                MaxPanelID = CInt(Int(Me.listDataPoint.Count / 6))

                ' Only the last page with a free slot gets the window button right after the last
                ' data point, e.g. slot 2 when slots 0 and 1 hold points.
                If PanelID = MaxPanelID And idxControl < 5 Then

                    ' Create a Docwindow button
                    DocWindowButtonTag = idxControl + 1
                    EnableControls("-1", FontColor, DisplayText, DocWindowButtonTag)
                End If

                ' The date-time button is skipped when the trigger is "0" and a scheduled window
                ' other than Other is selected; otherwise it goes in the slot after the window
                ' button, provided that button is below slot 5.
                If DocWindowButtonTag < 0 Or (clsCNACurrent.ResidentDocWindowTrigger = "0" And clsCNACurrent.ResidentCNADocWindowIDSelection <> "-1") Then
                Else
                    'Create a Documentation Window Button 
                    If PanelID = MaxPanelID And DocWindowButtonTag < 5 Then
                        DisplayText = ""
                        FontColor = Color.Black

                        ' A chosen date is shown through CStr, and the time is lowercased with its
                        ' last character cut off.
                        If clsCNACurrent.ResidentCNADocWindowDateSelection.ToString <> "" Then
                            Dim dtSelection As Date = CDate(clsCNACurrent.ResidentCNADocWindowDateSelection)
                            Dim strDate As String = dtSelection.Month.ToString + "/" + dtSelection.Day.ToString + "/" + dtSelection.Year.ToString
                            Dim strTime As String = CType(clsCNACurrent.ResidentCNADocWindowTimeSelection.ToLower, String)
                            strTime = strTime.Substring(0, strTime.Length - 1)

                            DisplayText = "Date Time selected" + ControlChars.CrLf + CStr(dtSelection) + "  " + strTime
                        Else
                            DisplayText = "Select Date Time"
                            FontColor = Color.Red
                        End If

                        EnableControls("-2", FontColor, DisplayText, DocWindowButtonTag + 1)

                    End If

                End If

                If PanelID >= 1 Then
                    Me.btnBack.Visible = True
                Else
                    Me.btnBack.Visible = False
                End If

                ' Next shows when rows remain after this page, when all six slots hold data
                ' points, or when the window button took slot 5 and a date-time button is still
                ' needed on the following page.
                If MaxIdx < Me.listDataPoint.Count - 1 Or _
                    Me.MaxIdxControl = 5 Or _
                    (Me.DocWindowButtonTag = 5 And _
                        (clsCNACurrent.ResidentCNADocWindowIDSelection = "-1" Or _
                         clsCNACurrent.ResidentDocWindowTrigger = "1")) Then

                    Me.btnNext.Visible = True
                Else
                    Me.btnNext.Visible = False
                End If

                If Me.listDataPoint.Count <= 0 Then
                    Me.btnNext.Visible = False
                    Me.btnBack.Visible = False
                End If

                Me.btnSave.Enabled = True

            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the documentation window button text in DisplayText and turns FontColor red when
    ''' nothing usable is selected; it also normalizes clsCNACurrent.ResidentCNADocWindowIDSelection
    ''' to a listed window ID or "-1" for Other.
    ''' </summary>
    Private Sub EvaluateDefaultDocWindowSelection(ByRef DisplayText As String, ByRef FontColor As Color)
        Dim IdxFound As Integer
        DisplayText = ""

        If clsCNACurrent.ResidentCNADocWindowIDSelection.ToString <> "" Then
            ' The stored ID must convert to an Integer here; a non-negative ID found in column 3
            ' is kept, and an unknown or negative one falls back to Other.
            If CType(clsCNACurrent.ResidentCNADocWindowIDSelection.ToString, Integer) >= 0 Then
                IdxFound = clsCNAHelper.SearchList(Me.listDocWindow, clsCNACurrent.ResidentCNADocWindowIDSelection, 3)
                If IdxFound >= 0 Then
                    DisplayText = "Scheduled" + ControlChars.CrLf + Me.listDocWindow.Item(IdxFound).Item(0)
                    clsCNACurrent.ResidentCNADocWindowIDSelection = Me.listDocWindow.Item(IdxFound).Item(3)
                Else
                    DisplayText = "Scheduled" + ControlChars.CrLf + "Other"
                    clsCNACurrent.ResidentCNADocWindowIDSelection = "-1"
                End If
            Else
                DisplayText = "Scheduled" + ControlChars.CrLf + "Other"
                clsCNACurrent.ResidentCNADocWindowIDSelection = "-1"
            End If
        End If

        If DisplayText.Length <= 0 Then
            'Find the most recently submitted Docwindow
            IdxFound = clsCNAHelper.SearchList(Me.listDocWindow, "1", 1)
            If IdxFound >= 0 Then
                DisplayText = "Scheduled" + ControlChars.CrLf + Me.listDocWindow.Item(IdxFound).Item(0)
                clsCNACurrent.ResidentCNADocWindowIDSelection = Me.listDocWindow.Item(IdxFound).Item(3)


            Else
                IdxFound = clsCNAHelper.SearchList(Me.listDocWindow, "1", 2)
                If IdxFound >= 0 Then
                    DisplayText = "Scheduled" + ControlChars.CrLf + Me.listDocWindow.Item(IdxFound).Item(0)
                    clsCNACurrent.ResidentCNADocWindowIDSelection = Me.listDocWindow.Item(IdxFound).Item(3)

                End If
            End If
        End If

        'Default selection will be Other if there is no Docwindow and Other was not selected by the user
        If Me.listDocWindow.Count > 1 Then
            ' Reached only when a real window exists besides the appended Other row; an empty text
            ' means no default was found, so the button reads Scheduled in red.
            If String.Compare(DisplayText, "") = 0 Then
                DisplayText = "Scheduled" + ControlChars.CrLf
                FontColor = Color.Red

            End If
        Else
            ' Only the Other row is present, so Other is forced as the selection whatever was
            ' chosen before.
            DisplayText = "Not Scheduled" + ControlChars.CrLf + "Other"
            clsCNACurrent.ResidentCNADocWindowIDSelection = "-1"
        End If
    End Sub

    ''' <summary>
    ''' Checks every data point whose column 4 is "1", whatever its answer type, and returns False
    ''' if any is missing from the current answer collection; an empty list returns True.
    ''' </summary>
    Private Function CheckRequiredDatapointsAnswered() As Boolean
        'Loop thru all the datapoints - if all datapoint with answer type 1 or 2 that are
        'required are answered then return true
        'Otherwise returns false
        Dim AllRequireAnswered As Boolean = True

        Dim DataPointCode As String
        Dim IsRequired As Boolean
        Dim dataRow As Table.Row
        Dim idx As Integer
        For idx = 0 To Me.listDataPoint.Count - 1

            dataRow = Me.listDataPoint.Item(idx)
            DataPointCode = dataRow.Item(0)

            IsRequired = IIf(dataRow.Item(4) = "1", True, False)

            If IsRequired = True Then
                If Not clsCNACurrent.ResidentCNACurrentAnswerCollection.ContainsKey(DataPointCode) Then
                    AllRequireAnswered = False
                End If
            End If

        Next

        Return AllRequireAnswered
    End Function

    ''' <summary>
    ''' Shows a page holding only the documentation window button in slot 0 and, under the same rule
    ''' as DisplayDataPoints, the date-time button in slot 1.
    ''' </summary>
    Private Sub DisplayDocWindowButton(ByVal PanelID As Integer)
        Dim DisplayText As String
        Dim FontColor As Color

        DisableControls()
        Me.btnNext.Visible = False

        ' MaxIdxControl -1 records that this page has no data point, which places the window
        ' button at slot 0.
        Me.MaxIdxControl = -1
        DocWindowButtonTag = MaxIdxControl + 1
        FontColor = Color.Black
        DisplayText = ""
        EvaluateDefaultDocWindowSelection(DisplayText, FontColor)
        EnableControls("-1", FontColor, DisplayText, DocWindowButtonTag)

        If clsCNACurrent.ResidentDocWindowTrigger = "1" Then     'In re-display, always show the next button if Doc Window is a Trigger
            Me.btnNext.Visible = True
        End If

        ' DocWindowButtonTag is 0 here, so only the trigger and the current selection decide
        ' whether the date-time button appears.
        If DocWindowButtonTag < 0 Or (clsCNACurrent.ResidentDocWindowTrigger = "0" And clsCNACurrent.ResidentCNADocWindowIDSelection <> "-1") Then
        Else
            DisplayText = ""
            FontColor = Color.Black

            If clsCNACurrent.ResidentCNADocWindowDateSelection.ToString <> "" Then
                Dim dtSelection As Date = CDate(clsCNACurrent.ResidentCNADocWindowDateSelection)
                Dim strDate As String = dtSelection.Month.ToString + "/" + dtSelection.Day.ToString + "/" + dtSelection.Year.ToString
                Dim strTime As String = clsCNACurrent.ResidentCNADocWindowTimeSelection.ToLower
                strTime = strTime.Substring(0, strTime.Length - 1)

                DisplayText = "Date Time selected" + ControlChars.CrLf + CStr(dtSelection) + "  " + strTime
            Else
                DisplayText = "Select Date Time"
                FontColor = Color.Red
            End If

            EnableControls("-2", FontColor, DisplayText, DocWindowButtonTag + 1)

        End If
        If PanelID >= 1 Then
            Me.btnBack.Visible = True
        Else
            Me.btnBack.Visible = False
        End If

    End Sub

    'Enable the control, sets the properties of the control and draws the control
    Public Sub EnableControls(ByVal DataPointCode As String, ByVal FontColor As Color, ByVal DisplayText As String, ByVal idxControl As Integer)

        ' Finds the ButtonExt in pnl1 whose Tag text equals the slot number, shows and enables it
        ' with the given text and colour, and records slot to code, where "-1" and "-2" mark the
        ' window and date-time buttons. A slot with no matching button changes nothing, and a slot
        ' already in CurrentDataPointHash would make Hashtable.Add throw.
        Dim ctrl As Control
        Dim btnControl As RENBEBEX.Classes.Controls.ButtonExt
        Dim strControlTag As String
        Dim e As IEnumerator = Me.pnl1.Controls().GetEnumerator()

        While e.MoveNext
            ctrl = CType(e.Current, Control)
            If TypeOf ctrl Is RENBEBEX.Classes.Controls.ButtonExt Then
                btnControl = CType(ctrl, RENBEBEX.Classes.Controls.ButtonExt)
                strControlTag = CType(btnControl.Tag, String)
                If String.Compare(strControlTag, idxControl.ToString) = 0 Then
                    With btnControl
                        .Enabled = True
                        .Visible = True
                        .Text = DisplayText
                        .ForeColor = FontColor

                    End With

                    Me.CurrentDataPointHash.Add(idxControl, DataPointCode)
                    Exit While
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' With the default False the buttons are hidden; with True they stay visible but disabled, as
    ''' ValidateCNADocNotPerformed uses it. In both cases the slot map is emptied.
    ''' </summary>
    Private Sub DisableControls(Optional ByVal isVisible As Boolean = False)
        ' Also clears CurrentDataPointHash
        Dim ctrl As Control

        Dim e As IEnumerator = Me.pnl1.Controls().GetEnumerator()

        While e.MoveNext
            ctrl = CType(e.Current, Control)
            If TypeOf ctrl Is RENBEBEX.Classes.Controls.ButtonExt Then
                If isVisible = False Then
                    ctrl.Visible = False
                Else
                    ctrl.Enabled = False
                End If
            End If
        End While

        CurrentDataPointHash.Clear()

    End Sub

    ''' <summary>
    ''' Returns True only when the window choice fits the trigger. For "0" that means a scheduled
    ''' window other than Other, or both a date and a time; for "1" it means a window ID, a date and
    ''' a time, and the first missing one is reported. Any other trigger value returns False without
    ''' a message.
    ''' </summary>
    Private Function ValidateDocWindowSelection() As Boolean
        ValidateDocWindowSelection = False

        Select Case clsCNACurrent.ResidentDocWindowTrigger
            Case "0"
                If (clsCNACurrent.ResidentCNADocWindowIDSelection.Length > 0 And clsCNACurrent.ResidentCNADocWindowIDSelection <> "-1") Or _
                   (clsCNACurrent.ResidentCNADocWindowDateSelection.Length > 0 And clsCNACurrent.ResidentCNADocWindowTimeSelection.Length > 0) Then
                    ValidateDocWindowSelection = True
                Else
                    MsgBox("Select a Documentation Window", MsgBoxStyle.OkOnly, "Documentation Window")
                End If
            Case "1"
                If clsCNACurrent.ResidentCNADocWindowIDSelection.Length <= 0 Then
                    MsgBox("Select a Documentation Window", MsgBoxStyle.OkOnly, "Documentation Window")
                ElseIf clsCNACurrent.ResidentCNADocWindowDateSelection.Length <= 0 Then
                    MsgBox("Select a Documentation Window Date", MsgBoxStyle.OkOnly, "Documentation Window")
                ElseIf clsCNACurrent.ResidentCNADocWindowTimeSelection.Length <= 0 Then
                    MsgBox("Select a Documentation Window Time", MsgBoxStyle.OkOnly, "Documentation Window")
                Else
                    ValidateDocWindowSelection = True
                End If
        End Select
    End Function

    ''' <summary>
    ''' Shown when the question name, description or picture is clicked.
    ''' </summary>
    Private Sub ShowQuestionDescription()
        MsgBox(CType(Me.lblQuestionName.Text + ":" + ControlChars.CrLf + CType(Me.lblQuestionDesc.Text, String), String), MsgBoxStyle.Information, "CNA question description")
    End Sub

    Private Sub ValidateCNADocNotPerformed()
        If clsCNACurrent.ResidentCNADocNotPerformedAnswer_Code <> "" Then
            ' a Not_Perform reason code is selected, any datapoint is disabled
            Me.DisableControls(True)
            Me.btnBack.Visible = False
            Me.btnNext.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all six slot buttons, and the Tag gives the slot. The window slot opens
    ''' the window form with code -1 and the slot after it opens the date-time form with -2; any
    ''' other slot looks up its data point in CurrentDataPointHash and opens the form for its column
    ''' 2 answer type.
    ''' </summary>
    Private Sub ButtonExtClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_0.Click, btn_1.Click, btn_2.Click, btn_3.Click, btn_4.Click, btn_5.Click
        Dim DataPointCode, AnswerType As String
        Dim btnSender As RENBEBEX.Classes.Controls.ButtonExt
        Dim Tag As Integer
        Dim idxSearch As Integer = -1

        FormLock()
        btnSender = CType(sender, RENBEBEX.Classes.Controls.ButtonExt)
        Tag = CType(btnSender.Tag, Integer)

        If DocWindowButtonTag >= 0 And Tag = DocWindowButtonTag Then
            DataPointCode = "-1"
            AnswerType = "-1"
            Me.GoToForm(AnswerType, DataPointCode)
        ElseIf DocWindowButtonTag >= 0 And Tag = DocWindowButtonTag + 1 Then
            DataPointCode = "-2"
            AnswerType = "-2"
            Me.GoToForm(AnswerType, DataPointCode)
        Else
            ' Tag is an Integer, matching the Integer keys added by EnableControls.
            DataPointCode = Me.CurrentDataPointHash(Tag).ToString
            AnswerType = FindAnswerType(DataPointCode, idxSearch)

            Me.GoToForm(AnswerType, DataPointCode)
        End If
        FormUnlock()

    End Sub

    ''' <summary>
    ''' Linear search of column 0 for the code. It returns column 2 (the answer type) by default, or
    ''' the given column when iSearchColumn is 0 or more, and "-1" when no row matches, as for the
    ''' -1, -2 and 99 codes unless the table holds them.
    ''' </summary>
    Private Function FindAnswerType(ByVal DataPointCode As String, Optional ByVal iSearchColumn As Integer = -1) As String
        Dim dataRow As Table.Row
        Dim idxDataPoint As Integer
        Dim iCount As Integer

        FindAnswerType = "-1"
        idxDataPoint = 0
        For iCount = 0 To Me.listDataPoint.Count - 1
            dataRow = Me.listDataPoint.Item(idxDataPoint)
            If String.Compare(dataRow.Item(0), DataPointCode) = 0 Then
                ' Datapoint model code is found
                FindAnswerType = dataRow.Item(2)
                If iSearchColumn >= 0 Then
                    FindAnswerType = dataRow.Item(iSearchColumn)
                End If
                Exit For
            End If
            idxDataPoint = idxDataPoint + 1
        Next
    End Function

    ''' <summary>
    ''' Writes the chosen data point into CNAData for the answer form, then opens the form for its
    ''' answer type; an unlisted type opens nothing.
    ''' </summary>
    Private Sub GoToForm(ByVal AnswerType As String, ByVal DataPointCode As String)
        CNAData.CNADataPoint_Code = DataPointCode
        CNAData.CNADataPoint_AnswerType = AnswerType
        CNAData.CNADataPoint_SubAnswerType = ""
        ' Column 4 of the data point row, the same column DisplayDataPoints reads as the required
        ' flag, is passed as the activation type.
        CNAData.CNADataPoint_ActivationType = FindAnswerType(DataPointCode, 4)

        Select Case AnswerType
            Case "-2"
                frmResidentCNADocAnswerDocWindowDT.DisplayResidentCNADocAnswerDocWindowDT(CNAData)
            Case "-1"
                frmResidentCNADocAnswerDocWindow.DisplayResidentCNADocAnswerDocWindow(CNAData)
            Case "1"
                frmResidentCNADocAnswerSingle.DisplayResidentCNADocAnswerSingleForm(CNAData)
            Case "2"
                frmResidentCNADocAnswerMulti.DisplayResidentCNADocAnswerMultiForm(CNAData)
            ' Integer and float answers also carry column 3 as the sub answer type.
            Case "4"
                'This AnswerType is Integer
                CNAData.CNADataPoint_SubAnswerType = FindAnswerType(DataPointCode, 3)
                frmResidentCNADocAnswerInteger.DisplayResidentCNADocAnswerIntegerForm(CNAData)
            Case "5"
                'This AnswerType is Float
                CNAData.CNADataPoint_SubAnswerType = FindAnswerType(DataPointCode, 3)
                frmResidentCNADocAnswerFloat.DisplayResidentCNADocAnswerFloatForm(CNAData)
            Case "99"
                frmResidentCNADocAnswerNotPerform.DisplayResidentCNADocAnswerNotPerfForm(CNAData)
        End Select
    End Sub

    Private Sub GoToCategoryForm(ByVal bSave As Boolean)

        frmResidentCNADocCategory.DisplayResidentCNADocCategoryForm(CNAData)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim msgResult As MsgBoxResult

        FormLock()

        ' Asks for confirmation only when at least one answer is held in the shared collection.
        If clsCNACurrent.ResidentCNACurrentAnswerCollection.Count > 0 Then
            msgResult = MsgBox("Your changes have not been saved.  Are you sure you want to cancel?", MsgBoxStyle.YesNo, "CNA Documentation")
            If msgResult = MsgBoxResult.Yes Then
                Me.GoToCategoryForm(False)
            End If
        Else
            Me.GoToCategoryForm(False)
        End If
        FormUnlock()

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Validate all Required DataPoints
        FormLock()
        ' Required answers are not checked when a Not Performed reason is chosen, since no answers
        ' are sent then.
        If clsCNACurrent.ResidentCNADocNotPerformedAnswer_Code = "" And Not Me.CheckRequiredDatapointsAnswered Then
            MsgBox("Please answer all required DataPoints before saving the question", MsgBoxStyle.Critical, "CNA Documentation")
        Else
            Me.PerformResidentCNAQuestionSave()
        End If

        FormUnlock()
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click

        FormLock()
        ' Page 0 has no previous page, so the click does nothing there.
        If CurrentPanelID > 0 Then
            CurrentPanelID = CurrentPanelID - 1
            Me.DisplayDataPoints(CurrentPanelID)
        End If
        FormUnlock()

    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        FormLock()

        ' More rows than this page holds: with 14 points on page 1, 14 > 12 moves to page 2.
        If Me.listDataPoint.Count > CurrentPanelID * 6 + 6 Then
            CurrentPanelID = CurrentPanelID + 1
            Me.DisplayDataPoints(CurrentPanelID)
        ElseIf Me.listDataPoint.Count = CurrentPanelID * 6 + 6 Or _
           (Me.DocWindowButtonTag = 5 And _
            (clsCNACurrent.ResidentCNADocWindowIDSelection = "-1" Or _
             clsCNACurrent.ResidentDocWindowTrigger = "1")) Then

            ' Reached when the points exactly fill this page (e.g. 12 on page 1) or when the
            ' window button sits in slot 5 and a date-time button is still due; the next page then
            ' shows only the window buttons.
            CurrentPanelID = CurrentPanelID + 1
            ' Display DocWindowButton
            DisplayDocWindowButton(CurrentPanelID)
        End If

        FormUnlock()
    End Sub

    Private Sub btnInstructions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInstructions.Click
        FormLock()
        ' With no instructions the user is warned instead; otherwise the instruction form gets the
        ' form title and the text built in the query response.
        If Me.listInstruction.Count <= 0 Then
            MsgBox("Instruction was not yet entered by the nurse. Please ask the nurse about this resident and proceed with extreme caution", MsgBoxStyle.Critical, "CNA Instructions")
        Else
            frmResidentCNAQuestionInstruction.DisplayResidentCNAQuestionInstructionForm(Me.Text, strInstructions)
        End If
        FormUnlock()

    End Sub

    Private Sub btnNotPerformed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNotPerformed.Click
        Dim DataPointCode, AnswerType As String

        ' The permission flag comes from the last retrieve, and the window choice must also be
        ' valid before the Not Performed form opens with code 99.
        If CNADocNotPerformedPermission = False Then
            MsgBox("Permission error", MsgBoxStyle.Critical, "CNA Not-Performed")
            Exit Sub
        End If
        If Me.ValidateDocWindowSelection Then
            AnswerType = "99"
            DataPointCode = "99"
            Me.GoToForm(AnswerType, DataPointCode)
        End If

    End Sub

    Private Sub lblQuestionName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQuestionName.Click
        ShowQuestionDescription()
    End Sub

    Private Sub lblQuestionDesc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQuestionDesc.Click
        ShowQuestionDescription()
    End Sub

    Private Sub pictQuestion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictQuestion.Click
        ShowQuestionDescription()
    End Sub

    ' 
    ' Notes:
    ' 
    ' When the Resident bar barcode is scanned, the resident.form will change to a state
    ' to route the barcode here. Pressing the X /Cross button will inform us and we will then change back 
    ' the form to the menu. 
    ' In order to activate the menu, the R/resident bar must be clicked.
    '  

    '----------------------------------------------------------------------------
    ' HandleResidentBarcode()
    '
    ' This form implements IBarcodeFormResident. It is not
    ' necessary to implement this interface, but doing so allows the Resident
    ' Barcode to be automatically accepted from the form.
    '  
    '----------------------------------------------------------------------------
    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) _
            Implements IBarcodeFormResident.HandleResidentBarcode

        ' Only a status of 0 is accepted, and CInt throws if the status is not numeric.
        If CInt(Resident.Resident_Status) <> 0 Then
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation, "Resident Not Active")
            FinishedTrans()
        Else
            ' Set the current resident object to the resident line.
            clsResident.Current = Resident

            ' Lock the form. The form will unlock either when the summary form returns,
            ' or when the user activates the local form.
            FormLock()

            ' Clears the question context, keeping only the new resident ID, before going to the
            ' category list for that resident.
            CNAData.Clear()
            CNAData.Resident_ID = Resident.GetResidentID


            frmResidentCNACategoryList.DisplayResidentCategoryForm(CNAData, False)

        End If

    End Sub

End Class
