' Shows the administration records for one resident's clinical order, along with that order's
' details and a drug bar. The shared DisplayForm and RedisplayForm methods create a FormOpener,
' which hands the clsAdminRecord and a suppress flag to the form instance once the form runner
' displays it. PreDisplay reads that flag and, unless it is set, starts the
' "AdministrationRecordOrderList" transaction. TransactionResponse then loads the order row into
' the detail labels and drug bar, binds the record list and selects its first row. The three
' nested column classes turn row fields into icon file names and show the matching text when an
' icon is clicked.
Imports RENBEBEX.Classes

Partial Public Class frmAdminRecordDetailList
    Implements Classes.FormTypes.IFormPreDisplay
    Implements Classes.FormTypes.IFormReusable
    Implements Classes.Menu.IMenuStandard
    Implements Classes.Toolbar.IToolbarHome
    Implements Classes.Toolbar.IToolbarChangeResident
    Implements IBarcodeFormResident

    ''' <summary>
    ''' Slot indices into the transaction's response parameters; DataOrder and DataARList hold the
    ''' two returned tables, and NumFields (5) is the slot count passed when the transaction is
    ''' built.
    ''' </summary>
    Public Enum ResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        DataOrder = 3
        DataARList
        NumFields
    End Enum

    ''' <summary>
    ''' Field indices within each administration record row; NumFields (5) is the column count given
    ''' to the ParamList that receives this table.
    ''' </summary>
    Public Enum ARListQueryColumns
        AdministrationRecord_ID
        Status
        AdminTime
        STATNow
        HoldRange
        NumFields
    End Enum

    ''' <summary>
    ''' Field indices within the order row; only row 0 of the returned order table is ever read, and
    ''' NumFields (8) sizes its ParamList.
    ''' </summary>
    Public Enum OrderQueryColumns
        Order_Desc
        ClinicalOrderRx_MedID
        DURIcon
        SIG
        Monitor_Desc
        Monitor_Exists
        HoldRange
        LastAdmin
        NumFields
    End Enum

    ''' <summary>
    ''' Shared with the forms this one opens: the resident, clinical order, selected record type and
    ''' chosen administration record ID all travel on this object.
    ''' </summary>
    Public clsAdminRecord As clsAdminRecord

    ' Flow control for the page 
    Private QueryCriteria As New Hashtable
    ''' <summary>
    ''' Shown in the list when the response holds no administration record rows.
    ''' </summary>
    Private strNoResults As String = "No results found."

    Private Order As Table.List
    Private ARList As Table.List
    Private colDueNotDocIcon As DueNotDocColumn
    Private colStatOrNowIcon As StatOrNowColumn
    Private colHoldIcon As HoldColumn
    ''' <summary>
    ''' True only when the form is opened through RedisplayForm, so PreDisplay skips the query and
    ''' the list from the previous load stays on screen.
    ''' </summary>
    Private blnSuppressPageLoad As Boolean = False
    Private DURIcon As Integer


#Region " Public Methods "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        colDueNotDocIcon = New DueNotDocColumn()
        colStatOrNowIcon = New StatOrNowColumn()
        colHoldIcon = New HoldColumn()

        ' Columns are added left to right: the due/not-documented icon, the AdminTime text of each
        ' row, the STAT/Now icon and the hold icon.
        lbxARList.Columns = New Table.Columns()
        lbxARList.Columns.Add(colDueNotDocIcon)
        lbxARList.Columns.Add(New Table.ColumnTextSimple("ResidentName", ARListQueryColumns.AdminTime, 148))
        lbxARList.Columns.Add(colStatOrNowIcon)
        lbxARList.Columns.Add(colHoldIcon)

    End Sub

    ''' <summary>
    ''' Carries the open parameters until the form runner has a form instance, because the shared
    ''' open methods have no instance to set them on directly.
    ''' </summary>
    Private Class FormOpener

        Private clsAdminRecord As clsAdminRecord
        Private blnSuppressPageLoad As Boolean

        Public Sub New(ByVal clsAdminRecord As clsAdminRecord, ByVal blnSuppressPageLoad As Boolean)
            MyBase.New()

            ' Save the parameters
            Me.clsAdminRecord = clsAdminRecord
            Me.blnSuppressPageLoad = blnSuppressPageLoad

            ' Start the form opening process
            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmAdminRecordDetailList))
            runner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            runner.DisplayForm()

        End Sub

        Private Sub OnFormDisplay(ByVal objRunner As FormRunner)

            ' Place the Row in the form
            Dim frm As frmAdminRecordDetailList = objRunner.GetForm
            ' RedisplayForm passes Nothing here, so this check keeps the form's existing
            ' clsAdminRecord rather than clearing it.
            If Not Me.clsAdminRecord Is Nothing Then
                frm.clsAdminRecord = Me.clsAdminRecord
            End If
            frm.blnSuppressPageLoad = Me.blnSuppressPageLoad

        End Sub

    End Class

    Public Shared Sub DisplayForm(ByVal clsAdminRecord As clsAdminRecord)

        ' Open the form
        Dim objFormOpener As New FormOpener(clsAdminRecord, False)

    End Sub

    Public Shared Sub RedisplayForm()

        ' Re-Open the form
        Dim objFormOpener As New FormOpener(Nothing, True)

    End Sub

    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        ' With the flag False (a fresh DisplayForm), every open re-runs the query using the
        ' resident and order IDs on clsAdminRecord.
        If Not Me.blnSuppressPageLoad Then
            NewQuery()
        End If
    End Sub

    'NOTE: If AdminRecord list is ever needed to be scrolled to display more administration record order data, then we will need to want to read from
    'the row that is currently selected (when the item is clicked) and write from that position
    Private Sub RebuildOrderDetailData(ByVal row As Table.Row)

        ' An order with a medication ID shows its SIG; any other order shows its description under
        ' a "Details:" label instead.
        If row.Item(Me.OrderQueryColumns.ClinicalOrderRx_MedID) <> "" Then
            lblSIG.Text = "SIG:"
            lblSIGValue.Text = row.Item(Me.OrderQueryColumns.SIG)
        Else
            lblSIG.Text = "Details:"
            lblSIGValue.Text = row.Item(Me.OrderQueryColumns.Order_Desc)
        End If

        lblHoldValue.Text = row.Item(Me.OrderQueryColumns.HoldRange)
        lblLastValue.Text = row.Item(Me.OrderQueryColumns.LastAdmin)
        lblMonitorValue.Text = row.Item(Me.OrderQueryColumns.Monitor_Desc)
        ' Enabled here for any loaded order; TransactionResponse turns it back off when there are
        ' no administration records to document.
        btnDocument.Enabled = True

    End Sub

    Private Sub ResetOrderDetailData()
        lblSIG.Text = "Details:"
        lblHoldValue.Text = ""
        lblLastValue.Text = ""
        lblSIGValue.Text = ""
        lblMonitorValue.Text = ""
        btnDocument.Enabled = False
    End Sub


#End Region

#Region " UI Event Methods "
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Locks the form before handing control to the resident list form.
        FormLock()
        frmAdminRecordResidentList.RedisplayForm()

    End Sub

    Private Sub btnDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDocument.Click

        ' Start the form opening process
        Dim intARListSelectedRow As Int32 = lbxARList.SelectedRow
        Dim rowARList As Table.Row
        Dim strPermission As String = "none"

        ' The selected list position indexes straight into ARList, since the list control is bound
        ' to that same table.
        rowARList = ARList.Item(intARListSelectedRow)

        ' Set the permission string to the appropriate value for the record type
        Select Case Me.clsAdminRecord.SelectedAdminRecordType
            Case AdminRecordTypes.Ancillary
                strPermission = Me.clsAdminRecord.AncillaryWritePermissionString
            Case AdminRecordTypes.Medication
                strPermission = Me.clsAdminRecord.MedicationWritePermissionString
            Case AdminRecordTypes.Treatment
                strPermission = Me.clsAdminRecord.TreatmentWritePermissionString
        End Select

        ' The user is permitted...
        If strPermission = "" Then

            FormLock()
            ' The chosen row's administration record ID is stored on the shared clsAdminRecord,
            ' which is how the document form learns which record to open.
            Me.clsAdminRecord.AdministrationRecordID = Convert.ToInt64(rowARList.Item(Me.ARListQueryColumns.AdministrationRecord_ID))

            frmAdminRecordDocument.DisplayForm(Me.clsAdminRecord)
        Else
            MainHelper.PermissionDenied(strPermission)
        End If


    End Sub

#End Region

#Region " Private Methods "

    ' Query
    Private Sub NewQuery()

        ' PrepareForTrans is matched by FinishedTrans in both the error and success branches of
        ' TransactionResponse.
        PrepareForTrans()

        ' Save the query parameters (so no one else has a chance to change them while we wait for a response)
        QueryCriteria.Clear()
        QueryCriteria.Add("Resident_ID", Me.clsAdminRecord.ResidentID)
        QueryCriteria.Add("ClinicalOrder_ID", Me.clsAdminRecord.ClinicalOrderID)

        ' Start the transaction
        Dim numParams As Integer = 2
        ' The request carries two parameters, placed in slots 2 and 3 below; the response is sized
        ' by ResponseParams.NumFields.
        Dim Transaction As New RENBEBEX.Classes.Comm.Transaction("AdministrationRecordOrderList", numParams, Me.ResponseParams.NumFields)
        Transaction.setParameter(2, QueryCriteria("Resident_ID"))
        Transaction.setParameter(3, QueryCriteria("ClinicalOrder_ID"))

        ' Each result table must be registered with its column count before the run, so that the
        ' response can be read back by slot in TransactionResponse.
        Transaction.setParamIn(Me.ResponseParams.DataOrder, New Comm.ParamList(50, Me.OrderQueryColumns.NumFields))
        Transaction.setParamIn(Me.ResponseParams.DataARList, New Comm.ParamList(50, Me.ARListQueryColumns.NumFields))

        Transaction.run(Me, New RENBEBEX.Classes.Comm.TransactionEvent(AddressOf TransactionResponse))

    End Sub

    ' Transaction response 
    Private Sub TransactionResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)

        ' Process a normal response
        If trans.getErrorCode <> "0" Then
            ' FinishedTrans runs before the message box, so the form is released even while the
            ' error text is showing.
            FinishedTrans()
            DisplayQueryErrorMsgBox(trans)
        Else
            ' Both tables are read whole; the order table is used only through its first row.
            Me.Order = trans.getParameter(Me.ResponseParams.DataOrder)
            Me.ARList = trans.getParameter(Me.ResponseParams.DataARList)
            Dim row As Table.Row
            Dim rowDetails As Table.Row = Nothing
            row = Nothing

            ' The list is bound before ClickItem(0), so the click acts on the new rows and the
            ' first record starts out selected for the Document button.
            Me.lbxARList.List = Me.ARList
            If Me.ARList.Count <= 0 Then
                Me.lbxARList.DisplayHelperText(strNoResults)
            Else
                'Select the first row in the list
                row = Me.lbxARList.List.Item(0)
                Me.lbxARList.ClickItem(0)
            End If
            If Me.Order.Count <= 0 Then
                'Blank out order data and medication status bar
                ResetOrderDetailData()
                ClearCustomDrugBar()
            Else
                rowDetails = Me.Order.Item(0)
                RebuildOrderDetailData(rowDetails)
                LoadCustomDrugBar(rowDetails)
                ' Covers the case of an order with no records: RebuildOrderDetailData has just
                ' enabled Document, but it would have no row to act on.
                If Me.ARList.Count <= 0 Then
                    btnDocument.Enabled = False
                End If
            End If

            FinishedTrans()
        End If

    End Sub

    ' Display an error message box when an unknown error occurs
    Private Sub DisplayQueryErrorMsgBox(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
        If trans.getErrorText <> "" Then
            MsgBox("Administration record search failed - error was: " & trans.getErrorText)
        Else
            MsgBox("Administration record search failed - unknown error")
        End If
    End Sub

    Private Sub LoadCustomDrugBar(ByVal row As Table.Row)

        ' Load the DUR icon if one is specified
        If row.Item(Me.OrderQueryColumns.DURIcon) <> "" Then
            ' The field's value becomes part of the file name; for example, a DURIcon value of "3"
            ' gives "IconDur3.gif".
            pictDURIcon.ImageName = "IconDur" & row.Item(Me.OrderQueryColumns.DURIcon) & ".gif"
        Else
            pictDURIcon.ImageName = ""
        End If

        ' The info icon appears only when a medication ID is present, which lets
        ' pictInfoIcon_Click convert that ID to an integer without checking it again.
        If row.Item(Me.OrderQueryColumns.ClinicalOrderRx_MedID) <> "" Then
            pictInfoIcon.ImageName = "IconInfo.gif"
        Else
            pictInfoIcon.ImageName = ""
        End If

        ' Load the medication description text
        lblCustomDrugBarDescr.Text = row.Item(Me.OrderQueryColumns.Order_Desc)

    End Sub

    ' Clears out the custom drug bar controls.
    Private Sub ClearCustomDrugBar()
        pictDURIcon.ImageName = ""
        pictInfoIcon.ImageName = ""
        lblCustomDrugBarDescr.Text = ""
    End Sub

    Private Sub pictDURIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictDURIcon.Click

        ' Display the DUR alert form
        If pictDURIcon.ImageName <> "" And pictDURIcon.ImageName.EndsWith("Dur9.gif") = False Then
            FormLock()
            frmDURAlert.DisplayForm(Me.clsAdminRecord.ClinicalOrderID, Me.GetType.Name)
        End If

    End Sub

    Private Sub pictInfoIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictInfoIcon.Click

        If pictInfoIcon.ImageName <> "" Then
            ' Uses the first order row, the same row that filled the drug bar in
            ' TransactionResponse.
            Dim row As Table.Row = Order.Item(0)
            FormLock()
            frmDrugInfo.DisplayDrugInfo(CInt(row.Item(OrderQueryColumns.ClinicalOrderRx_MedID)), row.Item(OrderQueryColumns.Order_Desc))
        End If

    End Sub
#End Region

#Region " Event handlers"

    Public Class DueNotDocColumn
        Inherits Table.ColumnImageRowBased
        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            ' A Nothing status gives Nothing, with no image path; PRN rows and statuses other than
            ' "1" or "2" give an empty path.
            If IsNothing(row(ARListQueryColumns.Status)) Then
                Return Nothing
            Else
                Dim strPath As String = ""
                If row.Item(ARListQueryColumns.AdminTime).ToString <> "PRN" Then
                    If row.Item(ARListQueryColumns.Status) = "1" Then
                        'this code should follow the legend on the schedule page
                        strPath = "IconAdminRecordNotDocumented.gif"
                    ElseIf row.Item(ARListQueryColumns.Status) = "2" Then
                        'this code should follow the legend on the schedule page
                        strPath = "IconAdminRecordDue.gif"
                    End If
                End If
                Return strPath
            End If
        End Function

        ''' <summary>
        ''' Shows the same text the icon stands for, but checks STATNow rather than Status for
        ''' Nothing before reading AdminTime and Status; focus then returns to the list.
        ''' </summary>
        Private Sub DueNotDocColumn_MouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.MouseEvent

            Dim row As Table.Row = e.List(e.RowPointer)
            If IsNothing(row(frmAdminRecordDetailList.ARListQueryColumns.STATNow)) Then
            Else

                If row(frmAdminRecordDetailList.ARListQueryColumns.AdminTime).ToString <> "PRN" Then
                    If row.Item(frmAdminRecordDetailList.ARListQueryColumns.Status) = "1" Then
                        'this code should follow the legend on the schedule page
                        MsgBox("Not Documented", MsgBoxStyle.OkOnly, "Schedule Alert")
                        e.lbxControl.Focus()
                    ElseIf row.Item(frmAdminRecordDetailList.ARListQueryColumns.Status) = "2" Then
                        'this code should follow the legend on the schedule page
                        MsgBox("Due", MsgBoxStyle.OkOnly, "Schedule Alert")
                        e.lbxControl.Focus()
                    End If
                End If
            End If
        End Sub
    End Class

    Public Class StatOrNowColumn
        Inherits Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            ' "!" maps to the STAT icon and "N" to the Now icon; any other value gives an empty
            ' path.
            If IsNothing(row(ARListQueryColumns.STATNow)) Then
                Return Nothing
            Else
                Dim strPath As String = ""
                If row.Item(ARListQueryColumns.STATNow).ToString = "!" Then
                    'this code should follow the legend on the schedule page
                    strPath = "IconAdminRecordDueStat.gif"
                ElseIf row.Item(ARListQueryColumns.STATNow).ToString = "N" Then
                    'this code should follow the legend on the schedule page
                    strPath = "IconAdminRecordDueNow.gif"
                End If
                Return strPath
            End If
        End Function

        ''' <summary>
        ''' Clicks on a row with no STAT or Now marker do nothing.
        ''' </summary>
        Private Sub StatOrNowColumn_MouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.MouseEvent
            Dim row As Table.Row = e.List(e.RowPointer)
            If IsNothing(row(ARListQueryColumns.STATNow)) Then
            Else
                If row(ARListQueryColumns.STATNow).ToString = "!" Then
                    'this code should follow the legend on the schedule page
                    MsgBox("STAT", MsgBoxStyle.OkOnly, "Schedule Alert")
                    e.lbxControl.Focus()
                ElseIf row(ARListQueryColumns.STATNow).ToString = "N" Then
                    'this code should follow the legend on the schedule page
                    MsgBox("Now", MsgBoxStyle.OkOnly, "Schedule Alert")
                    e.lbxControl.Focus()
                End If
            End If
        End Sub
    End Class

    Public Class HoldColumn
        Inherits Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            ' Any non-empty hold range shows the held icon, whatever its content.
            If IsNothing(row(ARListQueryColumns.HoldRange)) Then
                Return Nothing
            Else
                Dim strPath As String = ""
                ' Show the Hold icon if a hold range is given
                If row.Item(ARListQueryColumns.HoldRange).ToString <> "" Then
                    strPath = "IconOrderHeldCurrent.gif"
                End If
                Return strPath
            End If
        End Function

        Private Sub HoldColumn_MouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs) Handles Me.MouseEvent
            Dim row As Table.Row = e.List(e.RowPointer)
            If IsNothing(row(ARListQueryColumns.HoldRange)) Then
            Else
                If row(ARListQueryColumns.HoldRange).ToString <> "" Then
                    ' The message body is the hold range text itself.
                    MsgBox(row(ARListQueryColumns.HoldRange).ToString, MsgBoxStyle.OkOnly, "Hold Status")
                    e.lbxControl.Focus()
                End If
            End If
        End Sub
    End Class

#End Region

    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode
        ' Only a Resident_Status of "0" counts as active; any other status shows the warning and
        ' releases the form without changing clsAdminRecord.
        If Resident.Resident_Status <> "0" Then
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation, "Resident Not Active")
            FinishedTrans()
        Else
            clsResident.Current = Resident
            Me.clsAdminRecord.ResidentID = Convert.ToInt64(clsResident.Current.Resident_ID)
            ' A scan made before any record type was chosen defaults to medication records, so the
            ' resident list opens with a type selected.
            If Me.clsAdminRecord.SelectedAdminRecordType = AdminRecordTypes.None Then
                Me.clsAdminRecord.SelectedAdminRecordType = AdminRecordTypes.Medication
            End If
            frmAdminRecordResidentList.DisplayForm(Me.clsAdminRecord)
        End If
    End Sub

End Class
