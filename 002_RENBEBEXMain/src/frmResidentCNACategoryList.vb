' Shows one resident's CNA documentation categories as up to five picture buttons, plus a fixed
' Summary button, each colored by the most severe question result in its category. Callers open it
' through DisplayResidentCategoryForm, whose nested displayer copies the CNA data and the
' suppression flag onto the form in FormRunner's display callback. PreDisplay then either rebuilds
' the categories from CNAData's updated question collection or runs the ResidentCNAQuestionQuery
' transaction, whose response fills the clsCNAHelper lookups before DisplayCategories draws the
' buttons. The LOA save reuses that same response handler, and CNAData carries the selected
' category on to the summary or detail form.
Option Strict On
Option Explicit On

Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar

Partial Public Class frmResidentCNACategoryList
    Implements RENBEBEX.Classes.FormTypes.IFormReusable
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.Menu.IMenuResident
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome
    Implements RENBEBEX.Classes.Toolbar.IToolbarChangeResident
    Implements RENBEBEX.Classes.Menu.IMenuUsesAssignment
    Implements IBarcodeFormResident

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Built once here; DisableControls skips pict_0, so this Summary button stays visible
        ' while the category buttons are redrawn.
        DisplaySummary()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim strSearching As String = "Search in progress..."
    Dim strNoResults As String = "No results found."

    Dim frmRunnerBack As FormRunner
    ''' <summary>
    ''' Sent as transaction parameter 5 by both the query and the LOA save; PreDisplay sets it to
    ''' "0" before querying.
    ''' </summary>
    Dim HaveCategoryQuestionLists As String
    Dim Shift_ID As String
    Dim IncludeAllDaysFlag As Boolean
    Dim listResidentCNACategory As Table.List
    Dim listResidentQuestionData As Table.List
    ''' <summary>
    ''' Filled from the response's LOA list and read by DisplayCategories to decide whether btnLOA
    ''' is shown.
    ''' </summary>
    Dim UserLOAPermission As Boolean = False
    Dim CNAData As New clsCNAData
    ''' <summary>
    ''' When True, PreDisplay draws from data already held in CNAData instead of running the server
    ''' query.
    ''' </summary>
    Dim blnSuppressTransaction As Boolean

#Region "Display CNA Assignments Form"

    'This class is used to display this form for most triggering methods.
    Private Class ResidentCategoryFormDisplayer

        ''' <summary>
        ''' The callback is registered before DisplayForm so that it is in place when the runner
        ''' hands over the form instance.
        ''' </summary>
        Public Sub New(ByVal cnadata As clsCNAData, ByVal blnSuppressTransaction As Boolean)
            Me.cnadata = cnadata
            Me.blnSuppressTransaction = blnSuppressTransaction
            Dim frmRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentCNACategoryList))
            frmRunner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnResidentCNACategoryFormDisplay))
            frmRunner.DisplayForm()
        End Sub

        Private Sub OnResidentCNACategoryFormDisplay(ByVal formRunner As FormRunner)

            ' The runner was obtained for frmResidentCNACategoryList, so its form is cast directly
            ' to that type.
            Dim frm As frmResidentCNACategoryList = DirectCast(formRunner.GetForm(), frmResidentCNACategoryList)

            'Hook up form to its CNA Data
            frm.CNAData = cnadata
            frm.Shift_ID = cnadata.Shift_ID
            frm.IncludeAllDaysFlag = cnadata.IncludeAllDaysFlag

            frm.blnSuppressTransaction = blnSuppressTransaction

        End Sub
        Dim cnadata As clsCNAData
        Dim blnSuppressTransaction As Boolean
    End Class

    Public Shared Sub DisplayResidentCategoryForm(ByVal cnadata As clsCNAData, ByVal blnSuppressTransaction As Boolean)
        ' Constructing the displayer is what shows the form; the callback delegate refers to this
        ' instance, which keeps its copied data reachable until the form is hooked up.
        Dim dwunusedvariable As New ResidentCategoryFormDisplayer(cnadata, blnSuppressTransaction)
    End Sub

#End Region

#Region "IResident"

    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        If blnSuppressTransaction Then
            ' If the updated collection is empty, the category list kept from the previous display
            ' is drawn again unchanged.
            If CNAData.listUpdatedQuestionCollection.Count > 0 Then
                listResidentQuestionData = CNAData.listUpdatedQuestionCollection
                ' Categories are derived from the question rows with the same helper call used
                ' after a query response, so both paths feed DisplayCategories the same shape of
                ' list.
                listResidentCNACategory = CType(clsCNAHelper.GetDistinctItemList(listResidentQuestionData, 0, "-1"), Table.List)
            End If

            DisplayCategories(listResidentCNACategory)
        Else
            HaveCategoryQuestionLists = "0"
            PerformResidentCNACategoryQuery()
        End If
    End Sub

    Public Sub FormRedisplayed() Implements IFormReusable.FormRedisplayed

    End Sub

    Public Sub AssignmentChanged() Implements IMenuUsesAssignment.AssignmentChanged
        clsCNACurrent.CNALog_lbxResidentIndex = -5
        clsCNACurrent.CNALog_ResidentListPageIndex = 0
        ' The session's shift replaces CNAData's only when this form exits back to
        ' frmResidentSummary; the all-days flag is copied whenever the session has one.
        If Not IsNothing(Session.Shift_ID) And CNAData.FormModuleQuit.Name = "frmResidentSummary" Then
            CNAData.Shift_ID = Session.Shift_ID
            CNAData.Shift_StartTime = Session.Shift_StartTime
        End If
        If Not IsNothing(Session.CNAIncludeAllDaysFlag) Then
            CNAData.IncludeAllDaysFlag = Session.CNAIncludeAllDaysFlag
        End If
        PerformResidentCNACategoryQuery()
    End Sub

    Private Sub PerformResidentCNACategoryQuery()
        PrepareForTrans()
        Dim strAllDaysFlag As String
        Dim Transaction As New Comm.Transaction("ResidentCNAQuestionQuery", 4, 8)
        strAllDaysFlag = CStr(IIf(CNAData.IncludeAllDaysFlag, "1", "0"))
        ' A missing shift is sent as an empty string, which btnLOA_Click also treats as "no
        ' shift".
        If IsNothing(CNAData.Shift_ID) Then
            CNAData.Shift_ID = ""
        End If
        ' The input parameters 2–5 are resident, shift, all-days flag ("1" or "0"), and the
        ' category-list flag.
        Transaction.setParameter(2, CNAData.Resident_ID)
        Transaction.setParameter(3, CNAData.Shift_ID)
        Transaction.setParameter(4, strAllDaysFlag)
        Transaction.setParameter(5, HaveCategoryQuestionLists)
        ' Result slots 3–7 are read back by ResidentCNACategoryQueryResponse under the same
        ' indexes: resident, question data, categories, questions and LOA permission.
        Transaction.setParamIn(3, New Comm.ParamList(1, 4))
        Transaction.setParamIn(4, New Comm.ParamList(50, 3))
        Transaction.setParamIn(5, New Comm.ParamList(50, 2))
        Transaction.setParamIn(6, New Comm.ParamList(50, 2))
        Transaction.setParamIn(7, New Comm.ParamList(1, 2))
        Transaction.run(Me, New Comm.TransactionEvent(AddressOf ResidentCNACategoryQueryResponse))
    End Sub

    Private Sub ResidentCNACategoryQueryResponse(ByVal trans As Comm.Transaction)
        'Set Controls to Disabled
        DisableControls()
        btnLOA.Enabled = False

        If trans.getErrorCode <> "0" Then
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("CNA Category search failed - error was: " & trans.getErrorText)
            Else
                MsgBox("CNA Category search failed - unknown error")
            End If
            Exit Sub
        ElseIf trans.getSessionInvalid = "3" Then
            FinishedTrans()
            Main.MainHelper.PermissionDenied(trans.getErrorText)
            FormLock()
            FormRunner.DisplayForm(GetType(Main.frmHome), FormRunner.LastHandler.Close)
            Exit Sub
        End If
        Dim listCNACategory, listResidentLOA, listCNAQuestion As Table.List
        Dim listResident As Table.List = CType(trans.getParameter(3), Table.List)
        ' The resident row becomes the current resident before the name bar is invalidated, so the
        ' repaint shows the new resident.
        clsResident.SetCurrent(listResident)
        'Populate Namebar
        ResidentBar.Invalidate()
        listResidentQuestionData = CType(trans.getParameter(4), Table.List)
        listCNACategory = CType(trans.getParameter(5), Table.List)
        listCNAQuestion = CType(trans.getParameter(6), Table.List)
        listResidentLOA = CType(trans.getParameter(7), Table.List)

        ' FinishedTrans runs after all result lists have been read out of the transaction.
        FinishedTrans()

        listResidentCNACategory = CType(clsCNAHelper.GetDistinctItemList(listResidentQuestionData, 0, "-1"), Table.List)

        ' Row 0 column 1 of the LOA list equal to "1" grants LOA permission; any other value
        ' withdraws it.
        If listResidentLOA(0)(1).ToString = "1" Then
            UserLOAPermission = True
        Else
            UserLOAPermission = False
        End If
        ' These three calls fill the category-name hash and the per-category question collection
        ' that DisplayCategories looks up by category code string.
        clsCNAHelper.PopulateCNACategoryHash(listCNACategory)
        clsCNAHelper.PopulateCNAQuestionHash(listCNAQuestion)
        clsCNAHelper.PopulateResidentCNAQuestionCollection(listResidentCNACategory, listResidentQuestionData)

        DisplayCategories(listResidentCNACategory)

    End Sub

    ''' <summary>
    ''' Sends the same parameters and result layout as the query and uses the same response handler,
    ''' so after saving, the categories are redrawn from the returned data.
    ''' </summary>
    Private Sub PerformResidentLOASave()
        PrepareForTrans()
        Dim strAllDaysFlag As String
        Dim Transaction As New Comm.Transaction("ResidentCNALOASaveCategory", 4, 8)
        strAllDaysFlag = CStr(IIf(CNAData.IncludeAllDaysFlag, "1", "0"))
        If IsNothing(CNAData.Shift_ID) Then
            CNAData.Shift_ID = ""
        End If
        Transaction.setParameter(2, CNAData.Resident_ID)
        Transaction.setParameter(3, CNAData.Shift_ID)
        Transaction.setParameter(4, strAllDaysFlag)
        Transaction.setParameter(5, HaveCategoryQuestionLists)
        Transaction.setParamIn(3, New Comm.ParamList(1, 4))
        Transaction.setParamIn(4, New Comm.ParamList(50, 3))
        Transaction.setParamIn(5, New Comm.ParamList(50, 2))
        Transaction.setParamIn(6, New Comm.ParamList(50, 2))
        Transaction.setParamIn(7, New Comm.ParamList(1, 2))
        Transaction.run(Me, New Comm.TransactionEvent(AddressOf ResidentCNACategoryQueryResponse))
    End Sub

#End Region

    Public Sub DisplaySummary()
        'Enable Panel
        EnablePicture(pict_0, 0, "ButtonCNAAssignments_0.gif", Color.White, "Summary")
        ' Only the pressed background color is set here; the normal background comes from
        ' EnablePicture.
        pict_0.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
    End Sub

    ''' <summary>
    ''' Row n of CatList goes to pict_n. For example, if row 3 has category code 7 and one of its
    ''' questions has "1" in column 2 but none has "2", pict_3 gets ButtonCNAAssignments_7.gif on
    ''' green (153,255,102); any "2" wins and gives yellow, and no match gives white.
    ''' </summary>
    Public Sub DisplayCategories(ByVal CatList As Table.List)
        'Set Controls to Disabled
        DisableControls()
        'Now go through the CatList and set enable Pictures with the LabelText 
        'corresponding to the Category Description and background color in-line with level of
        'question "outofrange" status, tag=CategoryID
        Dim row As Table.Row
        Dim c, iRowCount, iIndex As Integer
        Dim SubOutOfRange As Short
        Dim strImageName, LabelText As String
        Dim QuestionList As Table.List
        Dim BackColor As Color
        ' An empty list leaves every category button hidden; rows beyond the fifth match no Case
        ' and are not shown.
        iRowCount = CatList.Count
        For iIndex = 1 To iRowCount
            row = CatList(iIndex - 1)
            c = CType(row(0), Integer)
            strImageName = "ButtonCNAAssignments_" & c.ToString & ".gif"
            LabelText = CStr(clsCNAHelper.CNACategoryHash(c.ToString))
            QuestionList = CType(clsCNAHelper.ResidentCNAQuestionCollection(c.ToString), Table.List)

            'First check if there are any CNA Questions with result 2, using 2 for the key.
            'Compare with the results field (element index 2 in list row) of the Question Results List
            If clsCNAHelper.SearchList(QuestionList, "2", 2) >= 0 Then
                SubOutOfRange = 2
            ElseIf clsCNAHelper.SearchList(QuestionList, "1", 2) >= 0 Then
                SubOutOfRange = 1
            Else
                SubOutOfRange = 0
            End If
            'Determine Background color
            If SubOutOfRange = 1 Then
                BackColor = Color.FromArgb(153, 255, 102)
            ElseIf SubOutOfRange = 2 Then
                BackColor = Color.FromArgb(255, 255, 0)
            Else
                BackColor = Color.FromArgb(255, 255, 255)
            End If

            Select Case iIndex
                Case 1
                    EnablePicture(pict_1, c, strImageName, BackColor, LabelText)
                Case 2
                    EnablePicture(pict_2, c, strImageName, BackColor, LabelText)
                Case 3
                    EnablePicture(pict_3, c, strImageName, BackColor, LabelText)
                Case 4
                    EnablePicture(pict_4, c, strImageName, BackColor, LabelText)
                Case 5
                    EnablePicture(pict_5, c, strImageName, BackColor, LabelText)
            End Select
        Next

        'set LOA button to visible and disable when resident not on LOA
        If UserLOAPermission = True Then
            btnLOA.Visible = True
            If CNAData.Resident_LOA = True Then
                btnLOA.Enabled = True
            Else
                btnLOA.Enabled = False
            End If
        Else
            btnLOA.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The tag stores the category code that PictureBoxClick reads back to pick the target form;
    ''' pict_0 is tagged 0 for Summary.
    ''' </summary>
    Public Sub EnablePicture(ByVal pict As RENBEBEX.Classes.Controls.PictureBoxExt, ByVal TagNumber As Integer, ByVal ImageName As String, ByVal BGColor As Color, ByVal LabelText As String)
        With pict
            .ImageName = ImageName
            .Enabled = True
            .Visible = True
            .Tag = TagNumber
            .BackColor = BGColor
        End With
    End Sub

    Private Sub DisableControls()
        Dim C As Control
        For Each C In pnl1.Controls
            ' Category pictures are hidden, and every LabelExt is emptied and hidden, but pict_0
            ' is left alone.
            If TypeOf C Is RENBEBEX.Classes.Controls.PictureBoxExt AndAlso C.Name <> "pict_0" Then
                C.Visible = False
            End If

            If TypeOf C Is RENBEBEX.Classes.Controls.LabelExt Then
                C.Text = ""
                C.Visible = False
            End If
        Next
    End Sub

    Private Sub PictureBoxClick(ByVal sender As Object, ByVal e As EventArgs) Handles pict_5.Click, pict_4.Click, pict_3.Click, _
                             pict_2.Click, pict_1.Click, pict_0.Click
        'The picture's tags contain relevant info
        FormLock()
        Dim pb As RENBEBEX.Classes.Controls.PictureBoxExt = CType(sender, RENBEBEX.Classes.Controls.PictureBoxExt)
        ' The tag holds the category code set by EnablePicture, with 0 meaning Summary.
        Dim data As Integer = CInt(pb.Tag)
        GoToForm(data)
        FormUnlock()
    End Sub

    Private Sub GoToForm(ByVal CatID As Integer)
        'Here we go to a form based on CatID.  Set all necessary variables first before
        'display call is made otherwise state will be lost.
        CNAData.CNACategory_Code = CatID.ToString
        CNAData.CNAQuestion_Code = Nothing
        CNAData.CNADataPoint_Code = Nothing
        CNAData.CNADataPoint_SubAnswerType = Nothing
        CNAData.PanelID = 0

        'First check if category is Summary
        Select Case CatID
            Case 0
                'Goto summary form when summary selected
                FormRunner.DisplayForm(GetType(frmResidentCNASummary), FormRunner.LastHandler.HideAndShow)
            Case Else
                'Goto Category detail 
                frmResidentCNADocCategory.DisplayResidentCNADocCategoryForm(CNAData)

        End Select

    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        FormLock()
        ' Returns to whichever form CNAData recorded as the exit target.
        FormRunner.DisplayForm(CNAData.FormModuleQuit)
        FormUnlock()
    End Sub

    Private Sub btnLOA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLOA.Click
        Dim myShift_ID As String = ""
        Dim myShift_StartTime As Date
        Dim strMsg As String = ""
        ' With a shift, the prompt names its start time, for example "since 07:00 PM"; without
        ' one, it covers all due questions. Cancel leaves everything unchanged.
        If Not IsNothing(CNAData.Shift_ID) And Not CNAData.Shift_ID = "" Then
            myShift_ID = CNAData.Shift_ID
            myShift_StartTime = CDate(CNAData.Shift_StartTime)
        End If
        If Not myShift_ID = "" Then
            strMsg = "All 'Due and Not Documented' questions since " & myShift_StartTime.ToString("hh:mm tt")
        Else
            strMsg = "All 'Due' questions"
        End If
        If MsgBox(strMsg & " will be marked 'Not Performed'.  Do you wish to continue?", MsgBoxStyle.OkCancel, "CNA Documentation") = MsgBoxResult.Ok Then
            PerformResidentLOASave()
        End If
    End Sub

#Region "Barcode"

    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode
        ' An inactive resident only gets a message. An active one becomes current, CNAData is
        ' cleared down to the new resident ID, and the form is redisplayed with suppression off,
        ' so PreDisplay queries the server.
        If CInt(Resident.Resident_Status) <> Table.Row.ResidentStatuses.Active Then
            'When resident is inactive
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation, "Resident Not Active")
            FinishedTrans()
        Else
            clsResident.Current = Resident
            FormLock()
            CNAData.Clear()
            CNAData.Resident_ID = Resident.GetResidentID()
            DisplayResidentCategoryForm(CNAData, False)
        End If
    End Sub

#End Region

End Class
