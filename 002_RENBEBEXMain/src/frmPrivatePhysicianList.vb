' Lists the private physicians of the resident currently loaded in ResidentBar and shows the type,
' specialty, phone and fax of the selected one. FormOpener is the entry point: it hands its
' runTrans flag to the form through a FormRunner display callback, and PreDisplay then runs the
' query only when that flag is set. The transaction response fills the listbox or shows helper
' text. Selecting a row fills the labels and stores DetailRow, which Next and item activation pass
' to frmPrivatePhysicianDetail.
Option Strict On
Option Explicit On

Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Comm

Partial Public Class frmPrivatePhysicianList
    Implements IFormPreDisplay, IFormReusable, IMenuStandard, IToolbarHome, IToolbarChangeResident

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   //CONSTRUCTION
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub New()

        '   //LAYOUT CONTROLS
        InitializeComponent()

        '   //DEFINE COLUMNS FOR LISTBOX
        lbxPhysician.Columns = New Columns()
        ' The name column is fixed at 100 wide.
        lbxPhysician.Columns.Add(New ColumnTextSimple("Name", DrawMode.Normal, 100))
        ' The specialty column takes the rest of the listbox width less 136. For example, a
        ' 240-wide listbox gives a 104-wide column.
        lbxPhysician.Columns.Add(New ColumnTextSimple("Specialty", enumRow.Specialty, lbxPhysician.Width - 136))

    End Sub


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   //CONSTANTS
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Enum enumRow
        ''' <summary>
        ''' These are the field positions of one physician row returned by the query.
        ''' RebuildDetailData and the column definitions index rows with them, so the order must
        ''' match the returned data.
        ''' </summary>
        Name
        Type
        Specialty
        Users_PhoneNumber
        Users_FaxNumber
        Users_PrefixName
        Users_FirstName
        Users_MiddleName
        Users_LastName
        Users_SuffixName
        Users_Title
        Users_Address
        Users_Address2
        Users_City
        Users_State
        Users_ZipCode
        Users_Country
        ''' <summary>
        ''' This is the count of row fields (17), used to size each row of the result list.
        ''' </summary>
        NumFields
    End Enum
    ''' <summary>
    ''' These are the slot positions of the transaction's parameters. Index 2 is used for the
    ''' outgoing resident ID and index 3 for the returned physician list.
    ''' </summary>
    Public Enum PrivatePhysicianInfoResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        PhysicianData
        NumFields
    End Enum

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   //REUSABLE FORM
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    '   //OPENS THE FORM THROUGH THE FORM OPENER
    Public Shared Sub DisplayForm(ByVal runTrans As Boolean)
        ' Constructing the opener does all the work, and the instance is not kept.
        Dim fo As FormOpener = New FormOpener(runTrans)
    End Sub

    '   //CALLED AFTER FORM IS OPENED AGAIN
    Public Sub FormRedisplayed() Implements IFormReusable.FormRedisplayed

        ' The reusable form keeps its labels between displays, so clearing them stops the previous
        ' resident's physician details from showing.
        lblGrayTypeValue.Text = Nothing
        lblGraySpecialtyValue.Text = Nothing
        lblGrayPhoneValue.Text = Nothing
        lblGrayFaxValue.Text = Nothing

    End Sub


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '   //OPEN FORM BEHAVIOR
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay

        ' When runTrans is False, the listbox keeps whatever it already holds.
        If (runTrans) Then
            PerformPrivatePhysicianQuery()
        End If

    End Sub

    ''' <summary>
    ''' This helper text is shown in the listbox when the query returns no rows.
    ''' </summary>
    Dim strNoResultsPt As String = "No results found."
    '   //GO BACK TO ACTION FORM
    Private Sub btnBack_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        FormRunner.DisplayForm(GetType(frmResidentSummaryContacts))
    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles btnNext.Click
        FormLock()
        ' DetailRow is the row last stored by a selection change. Next is enabled only after a
        ' non-empty result.
        frmPrivatePhysicianDetail.DisplayForm(DetailRow)
    End Sub

    Private Sub PerformPrivatePhysicianQuery()

        PrepareForTrans()
        ' The response arrives in PhysicianQueryResponse. PrepareForTrans here is paired with a
        ' FinishedTrans call in each branch of that handler.
        Dim trans As Transaction = New Transaction("ResidentPrivatePhysicianQuery", 3, 4)
        ' The resident ID travels in the slot indexed by SessionStatus.
        trans.setParameter(PrivatePhysicianInfoResponseParams.SessionStatus, ResidentBar.Resident_ID)
        ' This reserves the returned list, each row having enumRow.NumFields fields.
        trans.setParamIn(PrivatePhysicianInfoResponseParams.PhysicianData, New ParamList(50, enumRow.NumFields))
        trans.run(Me, New TransactionEvent(AddressOf PhysicianQueryResponse))
    End Sub
    '   //DISPLAY ALL PHYSICIANS ON LISTBOX
    Private Sub PhysicianQueryResponse(ByVal trans As Transaction)

        '   //HANDLE PRGORAMATIC ERRORS
        If (trans.getErrorCode() <> "0") Then

            FinishedTrans()
            '   //HANDLE PRGORAMATIC ERRORS
            If trans.getErrorText() <> "" Then
                ' A non-"0" error code takes priority over the session check. The server text is
                ' shown when present.
                MsgBox("Private Physician search failed - error was: " + trans.getErrorText())
            Else
                MsgBox("Private Physician search failed - unknown error")
            End If

        ElseIf (trans.getSessionInvalid() = "3") Then

            FinishedTrans()
            ' A session status of "3" sends the user back to the resident summary contacts screen.
            MainHelper.PermissionDenied(trans.getErrorText())
            '   //PERMISSION DENIED - go back to resident summary screen
            FormLock()
            FormRunner.DisplayForm(GetType(frmResidentSummaryContacts))

        Else

            ' The physician data slot is cast to a List, so the returned list must not be Nothing
            ' for Count to work.
            Dim physicianList As List = CType(trans.getParameter(PrivatePhysicianInfoResponseParams.PhysicianData), List)
            If (physicianList.Count <> 0) Then
                lbxPhysician.List = physicianList
                ' Clicking the first item puts a physician in focus straight away.
                Me.lbxPhysician.ClickItem(0)
                Me.lbxPhysician.Focus()
                Me.btnNext.Enabled = True
            Else
                lbxPhysician.DisplayHelperText(strNoResultsPt)
                ' Disabling Next on an empty result keeps the detail screen from opening with no
                ' row chosen.
                Me.btnNext.Enabled = False
            End If


            FinishedTrans()

        End If

    End Sub



    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' PHYSICIAN DETAILS
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private DetailRow As Row
    ''' <summary>
    ''' The default is True. FormOpener overwrites it through OnFormDisplay before the form is
    ''' shown.
    ''' </summary>
    Private runTrans As Boolean = True
    Private Sub SetDetailRow(ByVal row As Row)
        DetailRow = row
    End Sub
    '   //UPDATE LABELS TO DISPLAY APPROPRIATE PHYSICIAN DATA
    Private Sub RebuildDetailData(ByVal row As Row)
        ' Each label reads its field by enumRow position from the selected row.
        lblGrayTypeValue.Text = row(enumRow.Type)
        lblGraySpecialtyValue.Text = row(enumRow.Specialty)
        lblGrayPhoneValue.Text = row(enumRow.Users_PhoneNumber)
        lblGrayFaxValue.Text = row(enumRow.Users_FaxNumber)
    End Sub


    '   //LISTBOX EVENTS

    '   //SELECTION CHANGED 
    Private Sub lbxRt_SelectedIndexChanged(ByVal sender As System.Object, _
       ByVal e As System.EventArgs) Handles lbxPhysician.SelectedIndexChanged

        '   //GET PHYSICIAN ROW FOR ITEMINDEX
        Dim index As Integer = CType(e, RENBEBEX.Classes.Controls.ItemEventArgs).iRowPointer
        ' A negative row pointer means no row, so the labels and DetailRow keep their previous
        ' values.
        If index < 0 Then Return
        Dim selectedRow As Row = lbxPhysician.List(index)

        '   //REBUILD CONTROLS WITH PHYSICIAN DETAILS
        RebuildDetailData(selectedRow)
        ' The stored row is what both Next and ItemActivated hand to the detail form.
        SetDetailRow(selectedRow)

    End Sub

    '   //ITEM ACTIVATED - GO TO PHYSICIAN DETAIL SCREEN
    Private Sub lbxRt_ItemActivated(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lbxPhysician.ItemActivated

        FormLock()
        frmPrivatePhysicianDetail.DisplayForm(DetailRow)

    End Sub

    Private ResPhysicianCriteria As New Hashtable()

    '   //FORM OPENER CLASS - IMPLEMENTS SINGLETON METHODOLOGY BY PROVIDING A UNIQUE 
    '   //METHOD FOR OPENING THE FORM....SO IF A RESIDENT IS LOADED, THEY HAVE TO
    '   //INVOKE THIS METHOD IN ORDER TO OPEN THE FORM THUS LOADING THE UNIQUE RESIDENT
    '   //DATA INTO THE FORM
    Private Class FormOpener

        ''' <summary>
        ''' This opener's own copy of runTrans is read later by the OnFormDisplay callback.
        ''' </summary>
        Public Sub New(ByVal runTrans As Boolean)
            Me.runTrans = runTrans

            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmPrivatePhysicianList))
            ' The callback must be registered before DisplayForm so it fires for this display.
            runner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            runner.DisplayForm()
        End Sub
        Private Sub OnFormDisplay(ByVal runner As FormRunner)
            Dim form As frmPrivatePhysicianList = CType(runner.GetForm(), frmPrivatePhysicianList)
            ' Copying the flag onto the displayed form sets the value that PreDisplay checks.
            form.runTrans = runTrans
        End Sub
        Private runTrans As Boolean
    End Class

End Class
