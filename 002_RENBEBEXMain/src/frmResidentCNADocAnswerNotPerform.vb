' Shows the current resident's "not performed" reasons for a CNA question as a paged set of eight
' buttons. Picking one records its code and description in clsCNACurrent and goes back to the
' question form. Callers use the shared Display methods, which pass the CNA data to the form
' through a FormRunner callback. PreDisplay sets the title and starts the reasons transaction. The
' response stores the reason table and draws the current page. Each draw refills
' CurrentAnswerHash, which the button click handler later reads by button index.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.FormTypes

Public Class frmResidentCNADocAnswerNotPerform
    Inherits FormExt
    Implements IFormPreDisplay
    Implements IMenuStandard
    Implements IMenuResident
    Implements IToolbarHome
    Implements IToolbarChangeResident
    Implements IMenuUsesAssignment

    ''' <summary>
    ''' Building this object is enough to show the form. It gets the form's runner and registers a
    ''' callback that copies the CNA data onto the form instance. It then sets Close as the last
    ''' handler and displays the form.
    ''' </summary>
    Private Class ResidentCNADocAnswerNotPerformFormDisplayer
        Private cnadata As clsCNAData

        Public Sub New(ByVal cnadata As clsCNAData)
            Me.cnadata = cnadata

            Dim formRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentCNADocAnswerNotPerform))
            formRunner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnResidentCNADocAnswerNotPerformFormDisplay))
            formRunner.SetLastHandler(FormRunner.LastHandler.Close)
            formRunner.DisplayForm()
        End Sub

        Private Sub OnResidentCNADocAnswerNotPerformFormDisplay(ByVal formRunner As FormRunner)
            Dim frm As frmResidentCNADocAnswerNotPerform = formRunner.GetForm

            frm.CNAData = cnadata

        End Sub

    End Class

    ''' <summary>
    ''' Runs the same sequence as the other displayer and is reached through
    ''' DisplayResidentCNADocAnswerNotPerfForm.
    ''' </summary>
    Private Class ResidentCNADocAnswerNotPerfFormDisplayer
        Private cnadata As clsCNAData

        Public Sub New(ByVal cnadata As clsCNAData)
            Me.cnadata = cnadata

            Dim formRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentCNADocAnswerNotPerform))
            formRunner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnResidentCNADocAnswerNotPerformFormDisplay))
            formRunner.SetLastHandler(FormRunner.LastHandler.Close)
            formRunner.DisplayForm()
        End Sub

        Private Sub OnResidentCNADocAnswerNotPerformFormDisplay(ByVal formRunner As FormRunner)
            Dim frm As frmResidentCNADocAnswerNotPerform = formRunner.GetForm

            frm.CNAData = cnadata

        End Sub

    End Class

    ''' <summary>
    ''' The displayer is created only for its constructor's work, so the local variable is not used
    ''' afterwards.
    ''' </summary>
    Public Shared Sub DisplayResidentCNADocAnswerNotPerformForm(ByVal cnadata As clsCNAData)
        Dim disp As New ResidentCNADocAnswerNotPerformFormDisplayer(cnadata)
    End Sub

    Public Shared Sub DisplayResidentCNADocAnswerNotPerfForm(ByVal cnadata As clsCNAData)
        Dim disp As New ResidentCNADocAnswerNotPerfFormDisplayer(cnadata)
    End Sub

    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    Dim frmRunnerBack As FormRunner

    ''' <summary>
    ''' Holds a default instance until a displayer's callback assigns the caller's data.
    ''' </summary>
    Private CNAData As clsCNAData = New clsCNAData

    ''' <summary>
    ''' Zero-based page number; page n shows reason rows n*8 through n*8+7.
    ''' </summary>
    Private CurrentPanelID As Integer
    Private listReasonData As RENBEBEX.Classes.Table.List
    ''' <summary>
    ''' Maps a button index from 0 to 7 to the answer code shown on that button for the current
    ''' page.
    ''' </summary>
    Private CurrentAnswerHash As Hashtable = New Hashtable

#Region " Overrides "

    ''' <summary>
    ''' Reasons are drawn only when the query response arrives, using CurrentPanelID, which is reset
    ''' to the first page here.
    ''' </summary>
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        Me.Text = clsCNAHelper.CNAQuestionHash(CNAData.CNAQuestion_Code).ToString
        lblDataPoint.Text = "Not Performed"
        PerformResidentCNADocReasonsQuery()
        CurrentPanelID = 0
    End Sub

#End Region

#Region " Toolbar and Menu Overrides "
    Public Sub AssignmentChanged() Implements RENBEBEX.Classes.Menu.IMenuUsesAssignment.AssignmentChanged
        ' Resets the resident list index and page index kept in clsCNACurrent whenever the
        ' assignment changes.
        clsCNACurrent.CNALog_lbxResidentIndex = -5
        clsCNACurrent.CNALog_ResidentListPageIndex = 0
    End Sub
#End Region

#Region " Perform Queries "
#Region " Perform Resident CNA Reasoning Query "

    ''' <summary>
    ''' The members take the values 0 to 4, so ReasonData equals 3, the parameter index the response
    ''' reads the table from.
    ''' </summary>
    Public Enum ResidentCNADocReasonsResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        ReasonData
        NumFields
    End Enum

    Private Sub PerformResidentCNADocReasonsQuery()
        Call PrepareForTrans()
        Dim trans As New Transaction("ResidentCNANotPerformedReasonsRetrieve", 2, 4)
        ' Parameter 2 carries the current resident's ID, and parameter 3 is set up as a list that
        ' comes back holding the reason rows.
        trans.setParameter(2, clsResident.Current.Resident_ID)
        trans.setParamIn(3, New ParamList(1, 2))
        trans.run(Me, AddressOf PerformResidentCNADocReasonsQueryResponse)
    End Sub

    Private Sub PerformResidentCNADocReasonsQueryResponse(ByVal trans As Classes.Comm.Transaction)
        ' A nonzero error code is checked first. A session status of "3" then denies permission,
        ' locks the form and returns to the home form. FinishedTrans runs on every branch before
        ' any message or redraw.
        If trans.getErrorCode <> "0" Then
            Call FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("CNA Reason search failed - error was: " & trans.getErrorText())
            Else
                MsgBox("CNA Reason search failed - unknown error")
            End If
        ElseIf trans.getSessionInvalid = "3" Then
            Call FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText)
            Call FormLock()
            FormRunner.DisplayForm(GetType(frmHome), FormRunner.LastHandler.Close)
        Else
            ' Each row holds the answer code in column 0 and its description in column 1.
            listReasonData = trans.getParameter(3)

            Call FinishedTrans()
            DisplayAnswers(CurrentPanelID)
        End If

    End Sub

#End Region
#End Region


    ''' <summary>
    ''' Hides every button and clears the hash before returning early on a null or empty list.
    ''' Example with 19 rows on page 2: startIdx is 16 and endIdx 23 is clipped to 18, so buttons 0
    ''' to 2 are filled.
    ''' </summary>
    Private Sub DisplayAnswers(ByVal PanelID As Integer)
        btnCancel.Enabled = True
        Dim controlIndex As Integer
        Dim QuestionCode As String
        Dim QuestiontoDisplay As String

        DisableControls()

        If IsNothing(listReasonData) Then
            Exit Sub
        End If
        If listReasonData.Count <= 0 Then
            Exit Sub
        End If

        Dim startIdx As Integer = (PanelID * 8)
        Dim endIdx As Integer = startIdx + 7
        If endIdx > listReasonData.Count - 1 Then
            endIdx = listReasonData.Count - 1
        End If
        For n As Integer = startIdx To endIdx
            controlIndex = n - (PanelID * 8)
            Dim row As Classes.Table.Row = listReasonData(n)
            QuestionCode = row(0)
            QuestiontoDisplay = QuestionCode & ". " & row(1)
            Call EnableControls(QuestionCode, Color.Blue, QuestiontoDisplay, controlIndex)
        Next

        '' enable disable buttons
        If (PanelID >= 1) Then
            ' Back is available on any page after the first.
            btnBack.Enabled = True
        Else
            btnBack.Enabled = False
        End If

        ' Next is enabled only when rows remain past endIdx. With 19 rows on page 2, 18 is not
        ' less than 18, so Next is disabled.
        If (endIdx < listReasonData.Count - 1) Then
            btnNext.Enabled = True
        Else
            btnNext.Enabled = False
        End If

    End Sub

    
    ' This function takes an answer code, fore color value for it,
    ' and text to be displayed. The integer variable is the index
    ' of the related button going from left to right
    Public Sub EnableControls(ByVal AnswerCode As String, ByVal FontColor As Color, ByVal DisplayText As String, ByVal idxControl As Integer)
        Dim bt As Classes.Controls.ButtonExt
        Dim dc As Control
        For Each dc In pnl1.Controls
            If TypeOf (dc) Is Classes.Controls.ButtonExt Then
                bt = CType(dc, Classes.Controls.ButtonExt)
                ' Buttons are matched by their Tag text against the index; String.Compare returns
                ' 0 when they are equal.
                Dim btidx As String = CType(bt.Tag, String)
                If (String.Compare(btidx, idxControl.ToString)) = 0 Then
                    ' matches the button index
                    With bt
                        .Enabled = True
                        .Visible = True
                        .Text = DisplayText
                        .ForeColor = FontColor
                    End With
                    ' Hashtable.Add fails on a repeated key, so this depends on DisableControls
                    ' clearing the hash before each page is drawn.
                    CurrentAnswerHash.Add(idxControl, AnswerCode)
                    Exit For
                End If
            End If
        Next dc
    End Sub

    ''' <summary>
    ''' Only hides the buttons; EnableControls makes them visible and enabled again for the rows on
    ''' the page.
    ''' </summary>
    Private Sub DisableControls()
        Dim dc As Control
        For Each dc In pnl1.Controls
            If TypeOf (dc) Is Classes.Controls.ButtonExt Then
                ' Invisible for now
                dc.Visible = False
            End If
        Next
        CurrentAnswerHash.Clear()

    End Sub

    Private Sub ButtonExtClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_0.Click, btn_1.Click, btn_2.Click, btn_3.Click, btn_4.Click, btn_5.Click, btn_6.Click, btn_7.Click
        Dim bt As Classes.Controls.ButtonExt
        bt = CType(sender, Classes.Controls.ButtonExt)
        Dim QuestionCode As String
        Dim QuestiontoDisplay As String
        Dim idx As Integer
        ' The Tag holds the button's 0 to 7 index, which is the key used for CurrentAnswerHash.
        idx = CType(bt.Tag, Integer)

        ' lock the form
        Call FormLock()
        ' get the appropriate answer code
        QuestionCode = CurrentAnswerHash(idx).ToString
        ' Finds the row whose column 0 equals the code and takes its column 1 as the description.
        QuestiontoDisplay = listReasonData(clsCNAHelper.SearchList(listReasonData, QuestionCode, 0))(1)
        ' save value
        clsCNACurrent.ClearSelections(True)
        ' Stored right after earlier selections are cleared, so the question form sees only this
        ' reason.
        clsCNACurrent.ResidentCNADocNotPerformedAnswer_Code = QuestionCode
        clsCNACurrent.ResidentCNADocNotPerformedAnswer_Desc = QuestiontoDisplay

        ' change form if appropriate
        GoToForm()
        ' The form is unlocked only after the navigation call returns.
        FormUnlock()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Returns without storing a reason, so clsCNACurrent keeps whatever it held before.
        Call GoToForm()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
    End Sub

    ' go to the question form
    Private Sub GoToForm()
        ' Passes the same CNA data back along with True.
        frmResidentCNADocQuestion.DisplayResidentCNADocQuestionForm(CNAData, True)
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Advances only if rows exist beyond this page. With 19 rows, page 1 moves on since 19 >
        ' 16, but page 2 stays since 19 is not greater than 24.
        If (listReasonData.Count > CurrentPanelID * 8 + 8) Then
            CurrentPanelID += 1
            DisplayAnswers(CurrentPanelID)
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Ignored on the first page, so CurrentPanelID never goes below zero.
        If (CurrentPanelID > 0) Then
            CurrentPanelID -= 1
            DisplayAnswers(CurrentPanelID)
        End If
    End Sub
End Class
