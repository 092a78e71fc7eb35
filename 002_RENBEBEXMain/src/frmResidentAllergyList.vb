' Shows one resident's allergies in a paged table, lets the user switch between active and
' inactive entries, and toggles an entry's active state or opens it in the detail form.
' DisplayForm builds a FormOpener, which hands the resident-bar flag to the form instance once it
' is displayed. PreDisplay then starts NewResidentAllergyQuery, which resets paging and criteria
' before PerformAllergyQuery sends the request. AllergyQueryResponse fills the list and registers
' AllergyQueryRequestNewPage, which fetches the next page with the same stored criteria. Selecting
' a row refreshes the detail labels and DetailRow, and the toggle, Next and item activation all
' act on that row.
#Region "Imports"
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.FormTypes
Imports System.Enum
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Controls
#End Region

''' <summary>
''' When bComingFromResidentBar is set, the form runs read-only: Add, Inactivate and Next stay
''' disabled, and activating a row does not open the detail form.
''' </summary>
Public Class frmResidentAllergyList
    Implements IToolbarHome, IToolbarChangeResident, IFormReusable, IMenuStandard, IFormPreDisplay

#Region "Shared Code (Cut here to implement in another VB file as needed)"
    'Shared code is used when responses or events or such can come while the form is closed
    'This might happen if you do a FormLock and then hit the home key before the lock
    'can complete.  In that case, the form is gone, so you can't use any methods, properties
    'or events on the form right from the response, unless they are shared.
    'In the VB file for the shared class implement something similar to form opener
    'that loads a text file (ideally with CUSTOM form template, CUSTOM template in SharedCode.txt
    'So copy the entire class to the end of the VB file for the form while coding, then move it in
    'VB when the code is ready to be shared.
    Private Class FormOpener
        ''' <summary>
        ''' Holds the flag until the form instance exists; OnFormDisplay then copies it onto the
        ''' form.
        ''' </summary>
        Private bComingFromResidentBar As Boolean
        ''' <summary>
        ''' The display callback and the last handler are set on the runner before DisplayForm, so
        ''' they are already in place when the form is shown.
        ''' </summary>
        Public Sub New(ByVal bComingFromResidentBar As Boolean)
            Dim myFormRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentAllergyList))
            Me.bComingFromResidentBar = bComingFromResidentBar

            myFormRunner.SetOnFormDisplay(AddressOf OnFormDisplay)

            If bComingFromResidentBar Then myFormRunner.SetLastHandler(FormRunner.LastHandler.HideAndShow)

            myFormRunner.DisplayForm()
        End Sub


        ''' <summary>
        ''' The form's own copy of the flag is the one that PreDisplay, the Back button, item
        ''' activation and the query response read.
        ''' </summary>
        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim form As frmResidentAllergyList = CType(formRunner.GetForm(), frmResidentAllergyList)

            form.bComingFromResidentBar = Me.bComingFromResidentBar
        End Sub
    End Class
#End Region

#Region "Declarations"
    ' ===================================
    ' Form Declarations
    ' ===================================
    Private strSearching As String = "Search in progress..."
    ''' <summary>
    ''' Shown as helper text only when the first page of a query comes back empty; an empty later
    ''' page just drops the searching row.
    ''' </summary>
    Private strNoResults As String = "No results found."
    ''' <summary>
    ''' The row last selected or auto-selected. It is passed to the detail form, its ID is sent by
    ''' the toggle, and the toggle response writes into it.
    ''' </summary>
    Private DetailRow As Table.Row
    Private runTrans As Boolean = False
    Private moreFlag As Boolean = False
    ''' <summary>
    ''' Zero-based. Page 0 replaces the whole list and resets the selection, while higher pages are
    ''' appended to the existing rows.
    ''' </summary>
    Private pageNumber As Integer = 0
    Private frmCallingForm As FormExt
    Private bComingFromResidentBar As Boolean
    ''' <summary>
    ''' Set from parameter 4 of the toggle response; when true, the detail form is opened for the
    ''' toggled row.
    ''' </summary>
    Private newFormNeeded As Boolean = False

    ''' <summary>
    ''' The toggle response compares the button text against this constant to decide which way the
    ''' row was toggled, so the button label and this constant must stay identical.
    ''' </summary>
    Private Const InactivateText As String = "Inactivate"

    Private FormBack As Type
#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Three columns in this order: severity icon, Type and Description. Index 2 is
        ' Description, so the width line below targets it.
        lbxAllergy.Columns = New Table.Columns
        lbxAllergy.Columns.Add(New ColumnSeverityIcon)
        lbxAllergy.Columns.Add(New Table.ColumnTextSimple("Type", 4, 50))
        lbxAllergy.Columns.Add(New Table.ColumnTextSimple("Description", 6))
        ' Description takes the list width minus 95. For example, a list 240 wide gives
        ' Description 145.
        lbxAllergy.Columns(2).ColumnWidth = lbxAllergy.Width - 95

    End Sub

#End Region

#Region "Form Members"
    ''' <summary>
    ''' An empty string means adding is allowed; any other text is passed to PermissionDenied. It is
    ''' refreshed from every successful query response.
    ''' </summary>
    Private addPermissionStr As String = ""

#End Region

#Region "Data Members"
    ''' <summary>
    ''' Lower numbers are more severe, and Unknown is 4. ColumnSeverityIcon declares its own enum
    ''' with the same values, and that one is what its code uses.
    ''' </summary>
    Enum AllergySeverityCodes As Integer
        Mild = 3
        Moderate = 2
        Severe = 1
        Unknown = 4
    End Enum
#End Region

#Region "Enum and Consts"
    ' ===================================
    ' Enum and Consts
    ' ===================================
    Enum AllergyQueryColumns
        ResidentAllergy_ID = 0
        ResidentAllergy_SourceID = 1
        ResidentAllergy_Type = 2
        ResidentAllergy_Status = 3
        ResidentAllergy_Type_External = 4
        ResidentAllergy_AllergicTo = 5
        ResidentAllergy_AllergicTo_External = 6
        ResidentAllergy_Severity = 7
        ResidentAllergy_Comment = 8
        ResidentAllergy_Reaction = 9
        ResidentAllergy_DateIdentified = 10
        ResidentAllergy_DateInactivated = 11
        NumFields = 12
        NewFormNeeded = 13
    End Enum

    ''' <summary>
    ''' Implicit values run from ErrorCode = 0 to NumFields = 7, so the response reads MoreFlag at
    ''' 4, AddPermissionStr at 5 and the row list at 6.
    ''' </summary>
    Enum ResidentAllergyResponseParams
        ErrorCode = 0
        ErrorText
        SessionStatus
        NumRows
        MoreFlag
        AddPermissionStr
        Data
        NumFields
    End Enum
#End Region

#Region "Form Loaders"
    ''' <summary>
    ''' The opener instance is not kept; its constructor does all the work. This overload opens the
    ''' form in normal, editable mode.
    ''' </summary>
    Public Shared Sub DisplayForm()
        Dim formOpener As New FormOpener(False)
    End Sub

    Public Shared Sub DisplayForm(ByVal bComingFromResidentBar As Boolean)
        Dim formOpener As New FormOpener(bComingFromResidentBar)
    End Sub


#End Region

#Region "IFormReusable, IFormPreDisplay Interface Implementation"
    Public Sub FormRedisplayed() Implements IFormReusable.FormRedisplayed
    End Sub

    ''' <summary>
    ''' The row buttons are set from the flag here. AllergyQueryResponse may disable them again on
    ''' an empty result, or set them the same way when rows arrive.
    ''' </summary>
    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        btnAdd.Enabled = Not bComingFromResidentBar
        btnInactivate.Enabled = Not bComingFromResidentBar
        btnNext.Enabled = Not bComingFromResidentBar
        NewResidentAllergyQuery()
    End Sub
#End Region

#Region "UI Events"

    '-------------------------------------------------------------------------------
    ' Button Events
    '-------------------------------------------------------------------------------
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        ' FormLock is called before either way of leaving the form.
        FormLock()
        If bComingFromResidentBar Then
            Close()
        Else
            frmResidentSummary.DisplayForm()
        End If
    End Sub

    ''' <summary>
    ''' Opens the detail form for DetailRow, which is the selected row or the first row after a new
    ''' query.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        FormLock()
        frmResidentAllergyDetail.DisplayForm(DetailRow)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The permission text starts empty, so Add is allowed until a response says otherwise.
        If addPermissionStr = "" Then
            FormLock()
            frmResidentAllergyDetail.DisplayForm()
        Else
            MainHelper.PermissionDenied(addPermissionStr)
        End If
    End Sub

    '-------------------------------------------------------------------------------
    ' RadioButton Events
    '-------------------------------------------------------------------------------
    Private Sub rdoActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoActive.CheckedChanged
        ' CheckedChanged fires both when rdoActive becomes checked and when it becomes unchecked,
        ' so this one handler reruns the query when the user switches either way. It is skipped
        ' while Loading is set.
        If Not Loading Then
            NewResidentAllergyQuery()
        End If
    End Sub

    Private Sub btnInactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactivate.Click
        ' A selection is required because the toggle sends DetailRow's ID.
        If lbxAllergy.SelectedRow >= 0 Then
            PerformResidentAllergyToggleActive()
        End If
    End Sub

    '-------------------------------------------------------------------------------
    ' ListBox Events
    '-------------------------------------------------------------------------------
    Private Sub lbxAllergy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxAllergy.SelectedIndexChanged
        ' A negative index means nothing is selected, so the details and DetailRow are left as
        ' they were.
        Dim selectedRow As Integer = lbxAllergy.SelectedRow
        If selectedRow < 0 Then
        Else
            Dim currentDetailRow As Row = lbxAllergy.List(selectedRow)
            RebuildDetailData(currentDetailRow)
            SetDetailRow(currentDetailRow)
        End If
    End Sub

    Private Sub lbxAllergy_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxAllergy.ItemActivated
        ' In read-only mode, activating a row does nothing.
        If Not bComingFromResidentBar Then
            FormLock()
            frmResidentAllergyDetail.DisplayForm(DetailRow)
        End If
    End Sub

    Private Sub SetDetailRow(ByVal row As Row)
        DetailRow = row
    End Sub

    '-------------------------------------------------------------------------------
    ' Sub RebuildDetailData
    '-------------------------------------------------------------------------------
    Private Sub RebuildDetailData(ByVal row As Row)
        lblGrayDateActiveValue.Text = row(AllergyQueryColumns.ResidentAllergy_DateIdentified)
        lblGrayDateInactiveValue.Text = row(AllergyQueryColumns.ResidentAllergy_DateInactivated)
        ' Status "0" is treated as active, so the button offers Inactivate; any other value offers
        ' Activate. The toggle response writes "0" and "1" to match.
        If row(AllergyQueryColumns.ResidentAllergy_Status) = "0" Then
            btnInactivate.Text = InactivateText
        Else
            btnInactivate.Text = "Activate"
        End If

        lblGrayReactionValue.Text = row(AllergyQueryColumns.ResidentAllergy_Reaction)
    End Sub

    '-------------------------------------------------------------------------------
    ' Sub NewResidentAllergyQuery
    '-------------------------------------------------------------------------------
    Private Sub NewResidentAllergyQuery()
        PrepareForTrans()
        ' Resetting to page 0 makes the response replace the list instead of appending to it.
        pageNumber = 0
        ResAllergyCriteria.Clear()
        ResAllergyCriteria.Add("Resident_SysID", ResidentBar.Resident_ID)
        ' The criteria are stored in ResAllergyCriteria, so later page requests reuse this
        ' resident and filter without reading the radio button again.
        ResAllergyCriteria.Add("Active", IIf(rdoActive.Checked = True, "1", "0"))
        PerformAllergyQuery()
    End Sub

    '-------------------------------------------------------------------------------
    ' Sub PerformAllergyQuery
    '-------------------------------------------------------------------------------
    Private ResAllergyCriteria As New Hashtable
    Private Sub PerformAllergyQuery()
        ' Parameters 2 to 4 carry the page, resident and active filter, and slot 6 receives the
        ' result rows.
        Dim t As New Transaction("ResidentAllergyQuery", 6, 7)

        t.setParameter(2, pageNumber)
        t.setParameter(3, ResAllergyCriteria("Resident_SysID"))
        t.setParameter(4, ResAllergyCriteria("Active"))
        t.setParamIn(6, New ParamList(50, AllergyQueryColumns.NumFields))

        t.run(Me, AddressOf AllergyQueryResponse)
    End Sub

    '-------------------------------------------------------------------------------
    ' Sub AllergyQueryResponse
    '-------------------------------------------------------------------------------
    Private AllergyPageNumber As Integer = 0
    ''' <summary>
    ''' On a non-"0" error code, the transaction is finished and a message is shown, and the list is
    ''' left untouched.
    ''' </summary>
    Private Sub AllergyQueryResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
        If trans.getErrorCode <> "0" _
        Then
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Allergy search failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Allergy search failed - unknown error")
            End If
            Return
        End If

        'set permission level.
        addPermissionStr = trans.getParameter(ResidentAllergyResponseParams.AddPermissionStr).ToString()

        ' The rows for this page. If more are available, a trailing searching row is added to this
        ' list below.
        Dim mostRecentAllergyList As Table.List = CType(trans.getParameter(ResidentAllergyResponseParams.Data), Table.List)

        ' An empty first page clears the list and the details and disables the row actions; an
        ' empty later page only drops the searching row. The success path below enables them again.
        If mostRecentAllergyList.Count <= 0 Then
            FinishedTrans()
            If pageNumber = 0 Then
                lbxAllergy.DisplayHelperText(strNoResults)
                btnNext.Enabled = False
                btnInactivate.Enabled = False
                lblGrayDateActiveValue.Text = ""
                lblGrayDateInactiveValue.Text = ""
                lblGrayReactionValue.Text = ""
            Else
                ' On an empty later page, the last row is the searching row added by the previous
                ' page. Removing it and reassigning the same list ends paging.
                lbxAllergy.List.RemoveAt(lbxAllergy.List.Count - 1)
                lbxAllergy.List = lbxAllergy.List
            End If
            Return
        End If

        'Added search result.
        btnNext.Enabled = Not bComingFromResidentBar
        btnInactivate.Enabled = Not bComingFromResidentBar

        moreFlag = CType(trans.getBoolParameter(ResidentAllergyResponseParams.MoreFlag, False), Boolean)
        If moreFlag Then
            ' Works out how far the user may scroll before the next page is requested. For 50
            ' rows, 50 - 25 = 25, which is not below 25, so the offset is 25. For 40 rows, 15 is
            ' below 25, so it becomes 40 / 2 = 20; CType rounds half to even, so 45 rows gives 22.
            Dim triggerOffset As Integer = mostRecentAllergyList.Count - 25

            If triggerOffset < 25 Then triggerOffset = CType(mostRecentAllergyList.Count / 2, Integer)

            ' On later pages, the rows already shown are added to the offset. That count still
            ' includes the old searching row, so a second page of 50 after 51 existing rows gives
            ' 25 + 51 = 76.
            If pageNumber > 0 AndAlso Not IsNothing(lbxAllergy.List) Then triggerOffset = triggerOffset + lbxAllergy.List.Count

            lbxAllergy.SetAdditionalRowsAvailable(triggerOffset, AddressOf AllergyQueryRequestNewPage)
            ' The searching row is placed last, so the next page response or an empty page can
            ' remove it with RemoveAt(Count - 1).
            mostRecentAllergyList.Add(New RowMessage("Searching Message", lbxAllergy.Width - 20, strSearching))
        End If

        If pageNumber = 0 Then
            lbxAllergy.List = mostRecentAllergyList
            ' The first row is clicked and the list gets focus only when a new query replaces the
            ' list.
            lbxAllergy.ClickItem(0)
            lbxAllergy.Focus()
        Else
            ' The previous page's searching row is removed before the new rows, and possibly a new
            ' searching row, are appended.
            lbxAllergy.List.RemoveAt(lbxAllergy.List.Count - 1)
            lbxAllergy.AddList(mostRecentAllergyList)
        End If
        ' Only the first page resets the detail pane and DetailRow to the first row.
        If pageNumber = 0 Then
            ' Only the first page sets the detail pane and DetailRow directly from the first row.
            Dim firstRow As Table.Row = lbxAllergy.List(0)
            RebuildDetailData(firstRow)
            SetDetailRow(firstRow)
        End If
        FinishedTrans()
        runTrans = False
    End Sub

    '-------------------------------------------------------------------------------
    ' Sub AllergyQueryRequestNewPage
    '-------------------------------------------------------------------------------
    Private Sub AllergyQueryRequestNewPage(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Called by the list through SetAdditionalRowsAvailable once scrolling passes the trigger
        ' offset. It reuses the stored criteria, with only the page advanced.
        pageNumber += 1
        PerformAllergyQuery()
    End Sub

    '-------------------------------------------------------------------------------
    ' Sub PerformResidentAllergyToggleActive
    '-------------------------------------------------------------------------------
    Private Sub PerformResidentAllergyToggleActive()
        PrepareForTrans()
        Dim t As New Transaction("ResidentAllergyToggleActive", 3, 5)

        ' DetailRow(0) is the ResidentAllergy_ID field.
        t.setParameter(2, DetailRow(0))
        t.setParamIn(3, New ParamList(1, 4))

        t.run(Me, AddressOf ResidentAllergyToggleActiveResponse)
    End Sub

    '-------------------------------------------------------------------------------
    ' Sub ResidentAlergyToggleActiveResponse
    '-------------------------------------------------------------------------------
    Private Sub ResidentAllergyToggleActiveResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
        ' FinishedTrans runs first, so every exit path below has already finished the transaction.
        FinishedTrans()

        ' Check for errors
        If trans.getErrorCode <> "0" Then
            If trans.getErrorText <> "" Then
                MsgBox("Allergy Toggle Active failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Allergy Toggle Active failed - unknown error")
            End If
            Return
        End If

        ' A session status of "3" is reported as a permission denial, using the error text as the
        ' message.
        If trans.getSessionInvalid = "3" Then
            MainHelper.PermissionDenied(trans.getErrorText)
            Exit Sub
        End If

        newFormNeeded = trans.getBoolParameter(4, False)
        If newFormNeeded Then
            FormLock()
            DetailRow(AllergyQueryColumns.NewFormNeeded) = "True"
            ' Before the row is handed to the detail form, it is marked as needing a new form and
            ' its own ID is copied into SourceID. The list update below still runs after the form
            ' is opened.
            DetailRow(AllergyQueryColumns.ResidentAllergy_SourceID) = DetailRow(AllergyQueryColumns.ResidentAllergy_ID)
            frmResidentAllergyDetail.DisplayForm(DetailRow)
        End If

        If rdoActive.Checked Then
            ' When only active entries are shown, the toggled row is removed from the list. If
            ' rows remain, the first one is selected.
            lbxAllergy.List.Remove(lbxAllergy.List(lbxAllergy.SelectedRow))

            If lbxAllergy.List.Count > 0 Then
                lbxAllergy.List = lbxAllergy.List
                lbxAllergy.SelectedRow = 0
            Else
                ' Once the last row is removed, the list, the details and the row buttons are
                ' cleared, as for an empty first page.
                lbxAllergy.SelectedRow = -1
                lbxAllergy.DisplayHelperText("")
                lbxAllergy.List = Nothing
                btnNext.Enabled = False
                btnInactivate.Enabled = False
                lblGrayDateActiveValue.Text = ""
                lblGrayDateInactiveValue.Text = ""
                lblGrayReactionValue.Text = ""
            End If
        Else
            ' When inactive entries are shown, the row stays in place and its fields are updated
            ' in memory. The current button text tells which way the row was toggled.
            If btnInactivate.Text = InactivateText Then
                ' Today's date is written as a short date in the current culture, both to the
                ' label and to the row.
                lblGrayDateInactiveValue.Text = Date.Today.ToShortDateString
                lbxAllergy.List(lbxAllergy.SelectedRow)(AllergyQueryColumns.ResidentAllergy_DateInactivated) = Date.Today.ToShortDateString
                lbxAllergy.List(lbxAllergy.SelectedRow)(AllergyQueryColumns.ResidentAllergy_Status) = "1"
                btnInactivate.Text = "Activate"
            Else
                lblGrayDateInactiveValue.Text = ""
                lbxAllergy.List(lbxAllergy.SelectedRow)(AllergyQueryColumns.ResidentAllergy_DateInactivated) = ""
                lbxAllergy.List(lbxAllergy.SelectedRow)(AllergyQueryColumns.ResidentAllergy_Status) = "0"
                btnInactivate.Text = InactivateText
            End If
        End If

        ' Parameter 3 carries the resident data, which is made current before the resident bar is
        ' asked to redraw.
        clsResident.SetCurrent(CType(trans.getParameter(3), Table.List))
        ResidentBar.Invalidate()
    End Sub

#End Region

#Region "ColumnSeverityIcon Class"
    ''' <summary>
    ''' Maps each row's severity code to an image name, and shows the severity's name when its cell
    ''' is clicked.
    ''' </summary>
    Private Class ColumnSeverityIcon
        Inherits ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String
            ' A missing or empty severity shows no image, as does any code outside 1 to 4. For
            ' example, "2" matches Moderate and gives "Dur2.gif".
            If IsNothing(row.Item(AllergyQueryColumns.ResidentAllergy_Severity)) Then Return Nothing
            If row.Item(AllergyQueryColumns.ResidentAllergy_Severity) = "" Then Return Nothing

            Select Case CType(row.Item(AllergyQueryColumns.ResidentAllergy_Severity), Integer)
                Case AllergySeverityCodes.Mild
                    Return "Dur3.gif"
                Case AllergySeverityCodes.Moderate
                    Return "Dur2.gif"
                Case AllergySeverityCodes.Severe
                    Return "Dur1.gif"
                Case AllergySeverityCodes.Unknown
                    Return "Dur4.gif"
            End Select
            Return Nothing
        End Function

        Private Sub SeverityType_ColumnMouseEvent(ByVal sender As Object, ByVal e As ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            e.Cancel = True
            Dim row As Table.Row = e.List(e.RowPointer)

            Dim msg As String = ""

            ' The severity is converted without the empty check that RetrieveExternal makes. Codes
            ' outside 1 to 4 leave msg empty, so no box is shown.
            Select Case CType(row.Item(AllergyQueryColumns.ResidentAllergy_Severity), Integer)
                Case AllergySeverityCodes.Mild
                    msg = "Mild"
                Case AllergySeverityCodes.Moderate
                    msg = "Moderate"
                Case AllergySeverityCodes.Severe
                    msg = "Severe"
                Case AllergySeverityCodes.Unknown
                    msg = "Unknown"
            End Select

            If msg <> "" Then
                MsgBox(msg, MsgBoxStyle.OkOnly, "Allergy Severity")
                ' Focus is returned to the list after the severity box is closed.
                e.lbxControl.Focus()
            End If

        End Sub

        ''' <summary>
        ''' This enum shadows the outer AllergySeverityCodes inside this class, so the Select Case
        ''' statements here match against these values.
        ''' </summary>
        Enum AllergySeverityCodes As Integer
            Mild = 3
            Moderate = 2
            Severe = 1
            Unknown = 4
        End Enum
    End Class
#End Region

End Class
