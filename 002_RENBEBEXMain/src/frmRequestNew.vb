Public Class frmRequestNew
    Implements Classes.FormTypes.IFormPreDisplay
    Implements Classes.FormTypes.IFormReusable
    Implements Classes.FormTypes.IFormFullScreenEdit
    Implements Classes.Menu.IMenuStandard
    Implements Classes.Toolbar.IToolbarHome
    Implements Classes.Toolbar.IToolbarChangeResident

    Private viewType As Integer
    Private residentID As Long
    Private backPhysicianID As Long
    Private backStr As String
    Private showOnlyMyOrders As Integer

    ' list containers
    Dim OrderTypeList As Classes.Table.List        'col 0 = order type desc, col 1 = order code
    Dim PhysicianList As Classes.Table.List        'col 0 = phys name, col 1 = phys id

    Private PhysicianID As Long = 0               'users currently selected physician

    ' column names for request details physician list columns
    Public Enum PhysicianColumns
        ''' <summary>
        ''' The order must match the server's list columns: 0 is the name shown in the combo, 1 is
        ''' the ID read in cbxPhysician_ItemActivated and NewRequestQueryResponse.
        ''' </summary>
        PhysicianName
        PhysicianID
        NumFields
    End Enum

    ' column names for request detail order type list columns
    Public Enum OrderTypeColumns
        OrderTypeDesc       'The order type description, ie 'Nurse Call Request'
        OrderTypeCode       'The order type code used by the WB SP
        NumFields
    End Enum

    ''' <summary>
    ''' These values are the parameter positions in the query transaction. PhysicianData (3) and
    ''' OrderTypeData (4) must match the setParamIn slots in PerformNewRequestQuery.
    ''' </summary>
    Public Enum QueryColumns
        ErrCode
        ErrText
        SessionStatus
        PhysicianData
        OrderTypeData
        NumFields
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

        Dim Columns As New Classes.Table.Columns
        ' Column index 0 is PhysicianColumns.PhysicianName, which matches TextColumnPointer below.
        Columns.Add(New Classes.Table.ColumnTextSimple("Physician", 0, cbxPhysician.Width - 22))
        cbxPhysician.Columns = Columns
        cbxPhysician.TextColumnPointer = PhysicianColumns.PhysicianName
        ' This replaces the designer's ListBoxHeight of 60. SetDropDownHeight may adjust it again
        ' once the list is loaded.
        cbxPhysician.ListBoxHeight = 200
        cbxPhysician.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.Below

        Dim Columns2 As New Classes.Table.Columns
        ' Column index 0 is OrderTypeColumns.OrderTypeDesc, which matches TextColumnPointer below.
        Columns2.Add(New Classes.Table.ColumnTextSimple("Type", 0, cbxType.Width - 22))
        cbxType.Columns = Columns2
        cbxType.TextColumnPointer = OrderTypeColumns.OrderTypeDesc
        cbxType.ListBoxHeight = 124
        cbxType.ListBoxVPlacement = Classes.Controls.ComboBoxListVPlacement.Below
    End Sub

    Private Class FormOpener
        Private viewType As Integer
        Private residentID As Long
        Private backPhysicianID As Long
        Private backStr As String
        Private showOnlyMyOrders As Integer

        Public Sub New(ByVal backStr As String, ByVal viewType As Integer, ByVal residentID As Long, ByVal backPhysicianID As Long, ByVal showOnlyMyOrders As Integer)
            Me.viewType = viewType
            Me.residentID = residentID
            Me.backPhysicianID = backPhysicianID
            Me.backStr = backStr
            Me.showOnlyMyOrders = showOnlyMyOrders

            ' The form comes from the FormRunner, so the navigation values are held here and
            ' copied onto the form in OnFormDisplay.
            With Classes.FormRunner.GetFormRunner(GetType(frmRequestNew))
                .SetOnFormDisplay(New Classes.FormRunnerEvent(AddressOf OnFormDisplay))
                .DisplayForm()
            End With
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As Classes.FormRunner)
            ' The values are written on every display, so a reused form always gets the caller's
            ' latest context.
            Dim form As frmRequestNew = CType(formRunner.GetForm(), frmRequestNew)
            form.viewType = viewType
            form.residentID = residentID
            form.backPhysicianID = backPhysicianID
            form.backStr = backStr
            form.showOnlyMyOrders = showOnlyMyOrders
        End Sub
    End Class

    Public Shared Sub DisplayForm(ByVal backStr As String, ByVal viewType As Integer, ByVal residentID As Long, ByVal backPhysicianID As Long, ByVal showOnlyMyOrders As Integer)
        ' The opener does all its work in its constructor, so the instance does not need to be
        ' kept.
        Dim FormOpener As New FormOpener(backStr, viewType, residentID, backPhysicianID, showOnlyMyOrders)
    End Sub

    ''' <summary>
    ''' Clears only the findings, so a reused form does not carry over text from an earlier request.
    ''' </summary>
    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
        txtFindings.Text = ""
    End Sub

    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        PerformNewRequestQuery()
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'RequestValidation
    'Begin validation and preparation to save new Order
    '   input parameters: none
    '   output parameters: none
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function RequestValidation() As Boolean
        Dim validPhys As Boolean = True
        Dim validType As Boolean = True
        Dim validFindings As Boolean = True
        
        '---------------------------------------------------------------
        'call functions to validate order
        validPhys = ValidatePhysician()
        validType = ValidateType()
        validFindings = ValidateFindings()

        ' Uses And rather than AndAlso so all three validators always run, and the user sees a
        ' message for every missing field, not just the first.
        Return validPhys And validType And validFindings
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'ValidatePhysician
    'Check if the user has selected a physician
    '   returns true if user selected a phys
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function ValidatePhysician() As Boolean
        ' 0 means no physician has been chosen. It changes only from the list load or an activated
        ' combo row.
        If PhysicianID = 0 Then
            MsgBox("Please select a physician before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            Return False
        End If
        Return True
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'ValidatFindings
    'Check if the user has entered any request comments
    '   returns true if user comments not empty
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function ValidateFindings() As Boolean
        ' Only an empty string fails. Findings made only of spaces pass.
        If txtFindings.Text = "" Then
            MsgBox("Please enter clinical findings before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            Return False
        Else
            Return True
        End If
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'ValidateType()
    'Check if type of req has been selected by user
    '   input parameters: none
    '   returns false if user didnt enter type
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function ValidateType() As Boolean
        ' This checks the combo's displayed text, not its SelectedRow.
        If cbxType.Text = "" Then
            MsgBox("Please select an order type before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            Return False
        Else
            Return True
        End If
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'cbxPhysician_ItemActivated
    'If the physician combo box value changed
    'then change the physician prop
    '   input parameters: none
    '   output parameters: none
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub cbxPhysician_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cbxPhysician.ItemActivated
        ' A negative SelectedRow means no row, so PhysicianID keeps its previous value.
        If cbxPhysician.SelectedRow >= 0 Then
            PhysicianID = Convert.ToInt64(PhysicianList(cbxPhysician.SelectedRow)(frmRequestNew.PhysicianColumns.PhysicianID))
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'btnBack_Click
    'Go back the the input order screen
    '   input parameters: none
    '   output parameters: none
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        GoBack()
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'btnQueue_Click
    'Submit the order
    '   input parameters: none
    '   output parameters: none
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub btnQueue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQueue.Click
        If RequestValidation() Then
            PerformQueueNewRequest()
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'GoBack()
    'route back to show request detail screen
    '   input parameters: none
    '   output parameters: none
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub GoBack()
        FormLock()
        ' backStr must be exactly "Details" or "Search". FormLock runs first in every case.
        If backStr = "Details" Then
            frmRequestDetails.DisplayForm(viewType, residentID, -1, backPhysicianID, showOnlyMyOrders)
            'Go back to search screen
        ElseIf backStr = "Search" Then
            frmResidentSearch.DisplayResidentSearchForm("Next", "NewRequest")
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'PerformQueueNewRequest
    'Send a WB command to save the order
    '   input parameters: none
    '   output parameters: none
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub PerformQueueNewRequest()
        PrepareForTrans()
        ' Parameters 2 to 5 carry the resident, the physician ID, the order code and the findings
        ' text, in that order.
        Dim TransObj As New Classes.Comm.Transaction("OrderNewRequestQueueOrder", 6, Classes.Comm.HeaderVersion.Version3)
        TransObj.setParameter(2, clsResident.Current.Resident_ID)
        TransObj.setParameter(3, PhysicianID)
        ' Column 1 is OrderTypeColumns.OrderTypeCode. The code is sent, not the description shown
        ' in the combo.
        TransObj.setParameter(4, cbxType.List(cbxType.SelectedRow)(1))
        TransObj.setParameter(5, txtFindings.Text())

        TransObj.run(Me, AddressOf QueueNewRequestResponse)
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'QueueNewRequestResponse
    'Handle the response from sendinga queue order request
    '   input parameters: trans (WB transaction object)
    '   output parameters: none
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub QueueNewRequestResponse(ByVal trans As Classes.Comm.Transaction)
        'Take off wait cursor, may run message
        FinishedTrans()

        ' check results 
        If trans.getErrorCode() <> "0" Then
            If trans.getErrorText() <> "" Then
                MsgBox("" & trans.getErrorText(), MsgBoxStyle.OkOnly, "Cannot Continue")
            Else
                MsgBox("Queue Order Request failed - unknown error")
            End If
        Else
            ' Check session
            If trans.getSessionInvalid = "3" Then
                MainHelper.PermissionDenied(trans.getErrorText)
                FormLock()
            End If
            GoBack()
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'PerformNewRequestQuery
    'Query the wb for new request screen data
    '   input parameters: none
    '   output parameters: none
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub PerformNewRequestQuery()
        PrepareForTrans()
        Dim TransObj As New Classes.Comm.Transaction("OrderNewRequestQuery", 3, Classes.Comm.HeaderVersion.Version5)
        TransObj.setParameter(2, clsResident.Current.Resident_ID)
        ' These are the output lists for physicians (slot 3) and order types (slot 4). Their
        ' numbers must stay in step with QueryColumns.
        TransObj.setParamIn(3, New Classes.Comm.ParamList(50, Classes.Comm.HeaderVersion.Version2))
        TransObj.setParamIn(4, New Classes.Comm.ParamList(8, Classes.Comm.HeaderVersion.Version2))

        TransObj.run(Me, AddressOf NewRequestQueryResponse)
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'NewRequestQueryResponse
    'Handle the response from a newRequest screen query
    '   input parameters: trans (wb transaction object)
    '   output parameters: none
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub NewRequestQueryResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
        'Check for completion codes
        If trans.getErrorCode <> "0" Then
            ' The wait cursor is cleared before the message box. On success it is cleared only
            ' after both lists are loaded.
            FinishedTrans()
            If trans.getErrorText() <> "" Then
                MsgBox("New Request Retrieve Physicians failed - error was: " & trans.getErrorText())
            Else
                MsgBox("New Request Retrieve Physicians failed - unknown error")
            End If
            Exit Sub
        End If

        'Parameter 3 holds a list of physicians
        PhysicianList = trans.getParameter(frmRequestNew.QueryColumns.PhysicianData)
        cbxPhysician.List = PhysicianList
        'enable the ctrl and sel top value 
        'if theres at least one row in table
        If PhysicianList.Count > 0 Then
            cbxPhysician.Enabled = True
            cbxPhysician.SelectedRow = 0
            ' Set here so that PhysicianID matches the preselected first row without waiting for
            ' the user to activate an item.
            PhysicianID = Convert.ToInt64(cbxPhysician.List(0)(PhysicianColumns.PhysicianID))
            MainHelper.SetDropDownHeight(cbxPhysician)
        Else
            cbxPhysician.Enabled = False
        End If

        'Parameter 4 is list of order type codes
        OrderTypeList = trans.getParameter(frmRequestNew.QueryColumns.OrderTypeData)
        cbxType.List = OrderTypeList
        'enable the ctrl and sel top value 
        'if theres at least one row in table
        If OrderTypeList.Count > 0 Then
            cbxType.Enabled = True
            cbxType.SelectedRow = 0
            MainHelper.SetDropDownHeight(cbxType)
        Else
            cbxType.Enabled = False
        End If

        FinishedTrans()
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'SIPEnabledChanged
    'Handles moving of data entry controls when the SIP is visible
    '   input parameters: none
    '   output parameters: none
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Dim oldBounds As System.Drawing.Rectangle
    Public Sub SIPEnabledChanged() Implements RENBEBEX.Classes.FormTypes.IFormFullScreenEdit.SIPEnabledChanged
        ' The SIP event can fire while another form is current. Only act when this form is the one
        ' on screen.
        If Not TypeOf Classes.FormRunner.CurrentFormRunner.form Is frmRequestNew Then Exit Sub

        'Handle visibility of sip changes
        If inputPanel1.Enabled Then
            ' sip pops up, move the control
            oldBounds = txtFindings.Bounds
            ' The bounds are saved each time the SIP appears, but the box is only moved when it
            ' holds focus.
            If txtFindings.Focused Then
                ' input panel moves text area out of the way.
                txtFindings.Bounds = inputPanel1.VisibleDesktop
                txtFindings.BringToFront()
            End If
        Else
            ' Where IsPanasonic is true, the bounds are restored in txtFindings_LostFocus instead
            ' of when the SIP hides.
            If Classes.Helper.IsPanasonic() Then Exit Sub
            ' sip hides, move controls back
            txtFindings.Bounds = oldBounds
            txtFindings.SendToBack()

            ' Force the textbox ctrl to cede focus, otherwise cursor left over on screen
            'and the control will resize if the user scrolls down
            Me.Focus()
            Me.Update()
        End If
    End Sub

    Private Sub txtFindings_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFindings.LostFocus
        ' This is the only path that restores the findings box on IsPanasonic devices, because
        ' SIPEnabledChanged exits early for them.
        If Classes.Helper.IsPanasonic Then
            txtFindings.Bounds = oldBounds
            txtFindings.SendToBack()

            ' Force the textbox ctrl to cede focus, otherwise cursor left over on screen
            'and the control will resize if the user scrolls down
            Me.Focus()
            Me.Update()
        End If
    End Sub

End Class
