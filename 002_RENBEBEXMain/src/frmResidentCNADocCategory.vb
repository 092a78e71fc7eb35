Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar

''' <summary>
''' Shows one care category's questions for the current resident as nine picture buttons per page,
''' reloading them when the assignment changes or a resident is scanned.
''' </summary>
Public Class frmResidentCNADocCategory
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.FormTypes.IFormReusable, _
                RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.Menu.IMenuResident, RENBEBEX.Classes.Toolbar.IToolbarHome, _
                RENBEBEX.Classes.Toolbar.IToolbarChangeResident, RENBEBEX.Classes.Menu.IMenuUsesAssignment, IBarcodeFormResident

    ' Variables declaration
    Dim strSearching As String = "Search in progress..."
    Dim strNoResults As String = "No results found."
    Private frmRunnerBack As FormRunner
    Dim HaveCategoryQuestionLists As String

    Dim listResidentCNACategory As Table.List
    Dim listCategoryQuestion As Table.List   ' list of questions to be answered for one CNA Daily report
    Dim CurrentPanelID As Integer = 0 ' ID of the question panel currently displayed
    Dim CNAData As New clsCNAData


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Hands a CNAData object to the reused form through the FormRunner display callback.
    ''' </summary>
    Private Class ResidentCNADocCategoryFormDisplayer
        Private strBackForm As String
        Private shiftID As String
        Private categoryID As String
        Private cnadata As clsCNAData

        Public Sub New(ByVal cnadata As clsCNAData)
            Me.cnadata = cnadata

            Dim formRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentCNADocCategory))
            ' The callback is registered before DisplayForm so the form receives this cnadata when
            ' it is shown.
            formRunner.SetOnFormDisplay(AddressOf OnResidentCNADocCategoryFormDisplay)
            formRunner.DisplayForm()
        End Sub

        Private Sub OnResidentCNADocCategoryFormDisplay(ByVal formRunner As FormRunner)
            Dim frm As frmResidentCNADocCategory = formRunner.GetForm()
            frm.CNAData = cnadata
        End Sub
    End Class

    Shared Sub DisplayResidentCNADocCategoryForm(ByVal cnadata As clsCNAData)
        ' The displayer does all its work in its constructor, so the object is not kept.
        Dim displayer As ResidentCNADocCategoryFormDisplayer = New ResidentCNADocCategoryFormDisplayer(cnadata)
    End Sub

#Region " Form Events "

    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        Me.Text = clsCNAHelper.CNACategoryHash(CNAData.CNACategory_Code).ToString

        ' Restores the page saved by GoToForm, so coming back from a question shows the same nine
        ' buttons.
        CurrentPanelID = IIf(IsNothing(CNAData.PanelID), 0, CNAData.PanelID)
        DisplayQuestions(CurrentPanelID)

    End Sub

    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed

    End Sub

    Public Sub AssignmentChanged() Implements RENBEBEX.Classes.Menu.IMenuUsesAssignment.AssignmentChanged
        'make results scroll return to page 1
        clsCNACurrent.CNALog_lbxResidentIndex = -5
        clsCNACurrent.CNALog_ResidentListPageIndex = 0

        'if a shift is currently populated on session, and we came from resident summary, then it should be the same shift
        'we use this shift to populate the CNAData object 
        If Not IsNothing(Session.Shift_ID) And (CNAData.FormModuleQuit.Name = "frmResidentSummary") Then
            CNAData.Shift_ID = Session.Shift_ID
            CNAData.Shift_StartTime = Session.Shift_StartTime
        End If

        'if the include all dates flag is currently populated on session, we use that one to populate the CNAData object
        If Not IsNothing(Session.CNAIncludeAllDaysFlag) Then
            CNAData.IncludeAllDaysFlag = Session.CNAIncludeAllDaysFlag
        End If

        PerformResidentCNACategoryQuery()

    End Sub

    Private Sub PerformResidentCNACategoryQuery()
        PrepareForTrans()
        Dim transMain As New Transaction("ResidentCNAQuestionQuery", 4, 8)
        Dim IncludeAllDaysFlag As String

        HaveCategoryQuestionLists = "0"
        IncludeAllDaysFlag = IIf(CNAData.IncludeAllDaysFlag, "1", "0")
        ' Shift_ID is turned into an empty string when Nothing, so the parameter always has a
        ' value.
        If IsNothing(CNAData.Shift_ID) Then CNAData.Shift_ID = ""

        transMain.setParameter(2, CNAData.Resident_ID)
        transMain.setParameter(3, CNAData.Shift_ID)
        transMain.setParameter(4, IncludeAllDaysFlag)
        transMain.setParameter(5, HaveCategoryQuestionLists)
        transMain.setParamIn(3, New ParamList(1, 4))
        transMain.setParamIn(4, New ParamList(50, 3))
        transMain.setParamIn(5, New ParamList(50, 2))
        transMain.setParamIn(6, New ParamList(50, 2))

        transMain.run(Me, AddressOf ResidentCNACategoryQueryResponse)

    End Sub


    Private Sub ResidentCNACategoryQueryResponse(ByVal trans As Transaction)
        'check to make sure we were successful
        If trans.getErrorCode() <> "0" Then

            ' Every exit after PrepareForTrans calls FinishedTrans first.
            FinishedTrans()

            If trans.getErrorText() <> "" Then
                MsgBox("CNA Category search failed - error was: " & trans.getErrorText())
            Else
                MsgBox("CNA Category search failed - unknown error")
            End If
            Return
        End If

        ' see if the user is logged in
        If trans.getSessionInvalid() = "3" Then '3 means the user does not have the permissions for the page.
            FinishedTrans()
            PermissionDenied(trans.getErrorText())
            FormLock()
            FormRunner.DisplayForm(GetType(frmHome), 0)
            Return
        End If
        ' update the current resident
        Dim rsCurrentResident As Table.List = CType(trans.getParameter(3), Table.List)
        clsResident.SetCurrent(rsCurrentResident)
        ResidentBar.Invalidate()
        ' This local hides the field of the same name. Down to the end of this method the plain
        ' name is the full query result and Me.listResidentCNACategory is the distinct list.
        Dim listResidentCNACategory As Table.List = CType(trans.getParameter(4), Table.List)
        Dim listCNACategory As Table.List = CType(trans.getParameter(5), Table.List)
        Dim listCNAQuestion As Table.List = CType(trans.getParameter(6), Table.List)

        FinishedTrans()

        ' make a separate list of distinct CNA Categories for this resident
        Me.listResidentCNACategory = clsCNAHelper.GetDistinctItemList(listResidentCNACategory, 0, "-1")
        ' populate Hash tables
        clsCNAHelper.PopulateCNACategoryHash(listCNACategory)
        clsCNAHelper.PopulateCNAQuestionHash(listCNAQuestion)
        ' Gets the distinct category list and the full result so the questions can be grouped per
        ' category.
        clsCNAHelper.PopulateResidentCNAQuestionCollection(Me.listResidentCNACategory, listResidentCNACategory)
        CNAData.listUpdatedQuestionCollection = listResidentCNACategory

        ' A new query always restarts at the first page.
        CurrentPanelID = 0
        DisplayQuestions(CurrentPanelID)
    End Sub

    ' Display questions has to display the questions that pertain to this category.
    Private Sub DisplayQuestions(ByVal PanelID As Integer)

        'make the back button visible
        btnBack.Visible = True

        Dim strImageFile As String
        Dim strQuestionText As String
        Dim BGColor As Color
        Dim QuestionAnswerState As Integer
        Dim iLoop As Integer
        Dim iStart, iEnd As Integer
        Dim QuestionCode As String
        Dim ControlIndex As Integer

        ' Turn off all the pictures and their associated label text
        DisableControls()

        ' get the current resident's list of CNA questions to be answered for this category
        listCategoryQuestion = clsCNAHelper.ResidentCNAQuestionCollection(CNAData.CNACategory_Code)

        ' With no list, or an empty one, every picture stays hidden by DisableControls.
        If IsNothing(listCategoryQuestion) Then
            btnNext.Visible = False
        Else
            If CType(listCategoryQuestion, System.Collections.Generic.List(Of RENBEBEX.Classes.Table.Row)).Count > 0 Then
                ' Pages hold nine questions. Page 2 covers rows 18 to 26; with 20 questions the
                ' end is cut back to row 19 just below.
                iStart = PanelID * 9
                iEnd = iStart + (9 - 1)

                ' Count - 1 is the last record of the list
                If CType(listCategoryQuestion, System.Collections.Generic.List(Of RENBEBEX.Classes.Table.Row)).Count - 1 < iEnd Then
                    iEnd = CType(listCategoryQuestion, System.Collections.Generic.List(Of RENBEBEX.Classes.Table.Row)).Count - 1
                End If

                For iLoop = iStart To iEnd
                    ' Retrieve image name and text for each control from list and display them
                    Dim row As Table.Row = listCategoryQuestion(iLoop)
                    ' Column 1 holds the question code and column 2 its answer state.
                    QuestionCode = row(1)
                    strImageFile = "ButtonCNAAssignments_" & QuestionCode.ToString() & ".gif"
                    strQuestionText = clsCNAHelper.CNAQuestionHash(QuestionCode.ToString).ToString
                    QuestionAnswerState = CInt(row(2))

                    ' set the background color of the button based on QuestionAnswerState
                    If QuestionAnswerState = 1 Then
                        BGColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(102, Byte), Integer))
                    ElseIf QuestionAnswerState = 2 Then
                        BGColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
                    Else
                        BGColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                    End If

                    ' Turns the row index into a slot from 0 to 8 on the current page. Row 20 on
                    ' page 2 gives 20 - 18 = 2, which is pict_2.
                    ControlIndex = iLoop - PanelID * 9
                    EnableControls(QuestionCode, strImageFile, BGColor, strQuestionText, ControlIndex)
                Next

                If iEnd < CType(listCategoryQuestion, System.Collections.Generic.List(Of RENBEBEX.Classes.Table.Row)).Count - 1 Then
                    ' There are more records, so show the next button
                    btnNext.Visible = True
                Else
                    ' No more records, so hide the button
                    btnNext.Visible = False
                End If
            End If
        End If

    End Sub

    ' Since we have a limited number of design time controls, the work of Adding the fields to the form is moved to programming level.
    ' This routine will add controls to the panel as you need them. This way we can populate the controls based on the question retrieved.
    Public Sub EnableControls(ByVal QuestionCode As String, ByVal ImageName As String, ByVal BGColor As Color, ByVal LabelText As String, ByVal idxControl As Integer)
        Dim ctlLoop As System.Windows.Forms.Control
        Dim pictLoop As PictureBoxExt
        Dim controlTag As String

        ' Only the first picture whose Tag matches is filled. Pictures without a match stay as
        ' DisableControls left them.
        For Each ctlLoop In Me.pnl1.Controls
            If TypeOf ctlLoop Is PictureBoxExt Then
                pictLoop = CType(ctlLoop, PictureBoxExt)

                controlTag = CStr(pictLoop.Tag)
                ' Slots are matched on the string Tag ("0" to "8") and not on TagNumber, because
                ' TagNumber is replaced with the question code just below.
                If (String.Compare(controlTag, idxControl.ToString)) = 0 Then
                    With pictLoop
                        .ImageName = ImageName
                        .Enabled = True
                        .Visible = True
                        ' From here on TagNumber holds the question code, and PictureBoxClick
                        ' reads it from there. The code must be numeric or CInt throws.
                        .TagNumber = CInt(QuestionCode)
                        .BackColor = BGColor
                    End With

                    Exit For
                End If
            End If
        Next ctlLoop

    End Sub


    Private Sub DisableControls()
        Dim ctlLoop As System.Windows.Forms.Control

        For Each ctlLoop In Me.pnl1.Controls
            If TypeOf ctlLoop Is PictureBoxExt Then
                ctlLoop.Visible = False
            End If

            If TypeOf ctlLoop Is LabelExt Then
                ctlLoop.Text = ""
                ctlLoop.Visible = False
            End If
        Next ctlLoop

    End Sub

    ' This routine opens the question screen for the clicked picture; the question code stored with the picture is passed on.
    Private Sub PictureBoxClick(ByVal sender As Object, ByVal e As EventArgs) Handles pict_0.Click, pict_1.Click, pict_2.Click, pict_3.Click, pict_4.Click, pict_5.Click, pict_6.Click, pict_7.Click, pict_8.Click
        Dim ctrlSender As PictureBoxExt
        Dim tagVal As Integer

        ' The form is locked while the question screen is opened so further taps are ignored until
        ' it returns.
        FormLock()

        ctrlSender = CType(sender, PictureBoxExt)
        tagVal = ctrlSender.TagNumber

        GoToForm(tagVal)

        FormUnlock()
    End Sub

    Private Sub GoToForm(ByVal QuestionCode As Integer)
        CNAData.CNAQuestion_Code = QuestionCode.ToString()
        ' Saves the page so PreDisplay can reopen it.
        CNAData.PanelID = CurrentPanelID

        frmResidentCNADocQuestion.DisplayResidentCNADocQuestionForm(CNAData, False)

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        ' Back on the first page leaves for the category list instead of paging.
        If CurrentPanelID > 0 Then
            CurrentPanelID -= 1
            DisplayQuestions(CurrentPanelID)
        Else
            'CNA Category List
            frmResidentCNACategoryList.DisplayResidentCategoryForm(CNAData, True)
        End If

        FormUnlock()

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        FormLock()
        ' Advances only while rows remain past this page. Page 0 with 10 questions gives 10 > 9,
        ' so page 1 opens. This is the same test that decides whether Next is shown.
        If CType(listCategoryQuestion, System.Collections.Generic.List(Of RENBEBEX.Classes.Table.Row)).Count > ((CurrentPanelID * 9) + 9) Then
            ' The number of panels displayed are smaller than the number of records available for display.
            CurrentPanelID += 1
            DisplayQuestions(CurrentPanelID)
        End If

        FormUnlock()
    End Sub

    Private Sub btnSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummary.Click
        FormRunner.DisplayForm(GetType(frmResidentCNASummary), 1)
    End Sub

    ' When a resident comes in through the Residentbar, SNAE or Barcode, we need to process it
    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode

        ' Any status other than 0 is refused, and CNAData and the current resident are left
        ' unchanged.
        If (CInt(Resident.Resident_Status) <> 0) Then
            ' resident is not active. do not allow with other processing here.
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation, "Resident Not Active")
            FinishedTrans()
            Return
        End If

        'there is an active resident. we've just scanned a new resident
        clsResident.Current = Resident
        FormLock()

        ' Clear runs before Resident_ID is set, so the new ID is not wiped.
        CNAData.Clear()

        'set default values
        CNAData.Resident_ID = Resident.GetResidentID()

        frmResidentCNACategoryList.DisplayResidentCategoryForm(CNAData, False)

    End Sub

    Private Sub btnCNALog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCNALog.Click
        FormLock()
        frmResidentCNALog.DisplayForm()
    End Sub

#End Region

End Class
