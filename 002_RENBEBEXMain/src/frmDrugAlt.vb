' Shows drug alternatives for an order and lets the user pick one, based on the class-level or the
' PBM-preferred alternatives. DisplayForm starts a FormOpener, which copies the order and the
' bookmark of the calling form into the form before it is displayed. PreDisplay then sets the
' radio buttons and runs AltTypeChanged. That starts a paged DrugAltQuery transaction, and its
' response fills lbxAlternatives. Picking a row rebuilds myOrderSelected from that row, and the
' Back button returns to the form named by sFormBookmark.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Forms


Public Class frmDrugAlt
    Implements FormTypes.IFormPreDisplay
    Implements FormTypes.IFormReusable
    Implements FormTypes.IFormNeedsCloseConfirm
    Implements Menu.IMenuStandard

    ''' <summary>
    ''' Builds the five list columns in a fixed order, because the handlers and widths below refer
    ''' to them by position 0 to 4.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lbxAlternatives.Columns = New Table.Columns()

        lbxAlternatives.Columns.Add(New ColumnDUR)
        AddHandler lbxAlternatives.Columns(0).ColumnMouseEvent, AddressOf DUR_ColumnMouseEvent

        lbxAlternatives.Columns.Add(New ColumnFormulary)
        AddHandler lbxAlternatives.Columns(1).ColumnMouseEvent, AddressOf Form_ColumnMouseEvent

        ' The text columns read the row fields Description (1), GenericName (2) and MfgName (8)
        ' from the OrderList enum.
        lbxAlternatives.Columns.Add(New ColumnTextSimple("Medication", OrderList.Description))
        lbxAlternatives.Columns(2).ColumnWidth = 172

        lbxAlternatives.Columns.Add(New ColumnTextSimple("Generic Name", OrderList.GenericName))
        lbxAlternatives.Columns(3).ColumnWidth = 100

        lbxAlternatives.Columns.Add(New ColumnTextSimple("Manufacturer", OrderList.MfgName))
        lbxAlternatives.Columns(4).ColumnWidth = 100

    End Sub

#Region " Form Opener "
    'Used to pass values to form before OnFormDisplay() event is called.
    '-- Pass values in constructor.
    '-- Use DisplayForm() function to create and display form.
    Public Shared Sub DisplayForm(ByVal myOrderOriginal As Order, ByVal sFormBookmark As String)
        ' The opener does all its work in its constructor, so the instance is not kept.
        Dim fo As New FormOpener(myOrderOriginal, sFormBookmark)
    End Sub

    ''' <summary>
    ''' Holds the values the caller passes until the FormRunner calls OnFormDisplay, which runs
    ''' before the form is shown.
    ''' </summary>
    Private Class FormOpener
        Private myOrderOriginal As Order
        Private sFormBookmark As String

        Public Sub New(ByVal myOrderOriginal As Order, ByVal sFormBookmark As String)
            Me.myOrderOriginal = myOrderOriginal
            Me.sFormBookmark = sFormBookmark

            ' The OnFormDisplay callback has to be registered before DisplayForm is called, or the
            ' form would be shown without its order and bookmark.
            Dim fr As FormRunner = FormRunner.GetFormRunner(GetType(frmDrugAlt))
            fr.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            fr.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            'Set values in the form before it is displayed
            With CType(formRunner.GetForm, frmDrugAlt)
                .myOrderOriginal = myOrderOriginal
                ' The header and the selection each get their own deep copy, so changing one does
                ' not change myOrderOriginal. The drug-bar click rebuilds the selection from the
                ' original.
                .myOrderHeader = myOrderOriginal.CreateDeepCopy()
                .myOrderSelected = myOrderOriginal.CreateDeepCopy()
                .sFormBookmark = sFormBookmark
            End With

        End Sub
    End Class
#End Region



    ''' <summary>
    ''' myOrderHeader drives the drug bar and the query criteria. myOrderSelected is the row the
    ''' user picked, used for the DUR and formulary actions. myOrderOriginal is handed back to some
    ''' of the calling forms.
    ''' </summary>
    Private myOrderHeader As Order
    Private myOrderSelected As Order
    Private myOrderOriginal As Order

    Private sFormBookmark As String

    ''' <summary>
    ''' The positions run from 0 (MedID) to 8 (MfgName), so NumFields is 9.
    ''' </summary>
    Private Enum DrugAltQueryResponseFields
        MedID
        DisplayDesc
        GenericName
        FormData
        DURIcon
        ClassID
        OrderSelectType
        WhoFuckingKnows
        MfgName
        NumFields
    End Enum

    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."

    Private strClassName As String
    Private strPBMName As String

    ''' <summary>
    ''' Field positions in a result row. The search fields take 0 to 8, so NumSearchFields is 9.
    ''' LibraryType and Base restart at 9, which makes Status 10 and StatusText 14. MfgName is set
    ''' to 8, the same index as Details.
    ''' </summary>
    Public Enum OrderList
        MedID
        Description
        GenericName
        FormData
        DURIcon
        ClassID
        OrderSelectType
        ItemID
        Details
        NumSearchFields
        LibraryType = NumSearchFields
        RowNum
        Completable
        Stock
        OneTime
        LockDetails
        RequireDx
        NumLibraryFields

        'Common with History
        Base = NumSearchFields
        Status
        StatusText = Base + 5
        NumHxFields

        'Common with Alts
        MfgName = NumSearchFields - 1
        NumAltFields
    End Enum

    Private mAltType As AltTypes
    Private bSuppressScreenList As Boolean = False


#Region " Overrides Form "

    ''' <summary>
    ''' Clears bChangeChecked so that the next PreDisplay on the reused form runs the query again,
    ''' and clears bSuppressScreenList so the class and PBM names are read again.
    ''' </summary>
    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
        bChangeChecked = False
        bSuppressScreenList = False
        lblAlternatives.Text = ""
    End Sub


    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        ' The DUR button is hidden when this form was opened from the DUR alert form itself.
        btnDUR.Visible = Not (sFormBookmark = "frmDURAlert")

        DrugBarCurrent.DrugData = myOrderHeader
        DrugBarCurrent.MsgBoxType = DrugBar.MsgBoxTypes.None

        ' A DUR icon value of 9 or more disables the DUR button. A selected row with no icon value
        ' also gets 9 and is disabled.
        btnDUR.Enabled = (myOrderHeader.DURIcon < 9)

        ' PBM alternatives can only be chosen when the header order's AltType is PBM; otherwise
        ' the therapeutic option is forced.
        If (myOrderHeader.AltType = AltTypes.PBM) Then
            rdoPBM.Enabled = True
            rdoPBM.Checked = True
        Else
            rdoPBM.Enabled = False
            rdoThera.Checked = True

        End If

        bSuppressScreenList = False

        ' Changing which radio button is checked can raise rdoThera.CheckedChanged, which runs the
        ' query and sets bChangeChecked. The explicit call covers the case where nothing changed,
        ' and the flag stops a second query.
        If Not bChangeChecked Then
            AltTypeChanged()
        End If

    End Sub

    ''' <summary>
    ''' Closing this form always asks for confirmation.
    ''' </summary>
    Public Function NeedsCloseConfirm() As Boolean Implements FormTypes.IFormNeedsCloseConfirm.NeedsCloseConfirm
        Return True
    End Function
#End Region


#Region " AltType Changed Checks "
    Private bChangeChecked As Boolean = False

    Private Sub rdoThera_CheckedChanged( _
            ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoThera.CheckedChanged

        ' CheckedChanged fires when rdoThera is checked and also when it is unchecked. Because of
        ' that, this one handler covers switching in either direction between the grouped radio
        ' buttons.
        AltTypeChanged()

    End Sub


    Private Sub AltTypeChanged()
        bChangeChecked = True
        lblAlternatives.Text = ""
        ' Math.Abs keeps the alt type non-negative whatever sign the converted Boolean has, so an
        ' unchecked PBM button gives 0.
        mAltType = Math.Abs(Helper.ConvInt(rdoPBM.Checked, 0))

        NewDrugAltQuery()

        HighlightPanel()

    End Sub
#End Region

#Region " Drug Alt Search "
    Private Sub NewDrugAltQuery()
        SetAlternateHelper("")

        PrepareForTrans(strSearching)

        ' A new query always starts again at page 0, and the criteria are rebuilt from the header
        ' order and the current resident.
        DrugAltPageNum = 0

        DrugAltCriteria.Clear()

        DrugAltCriteria.Add("MedID", myOrderHeader.ClinicalOrderRx_MedID)
        DrugAltCriteria.Add("ClassID", myOrderHeader.ClassID)
        DrugAltCriteria.Add("Resident_ID", clsResident.Current.Resident_ID)
        DrugAltCriteria.Add("AltType", Helper.ConvInt(mAltType, 0))


        PerformDrugAltQuery()

    End Sub

    Private DrugAltPageNum As Integer = 0
    Private DrugAltCriteria As New Hashtable

    ''' <summary>
    ''' Later pages reuse the stored criteria. Each key is sent only if it is present, and the page
    ''' number and the suppress flag are always sent.
    ''' </summary>
    Private Sub PerformDrugAltQuery()
        Dim transAlerts As Transaction
        transAlerts = New Transaction("DrugAltQuery", 9, 6)

        transAlerts.setParameter(2, DrugAltPageNum)
        If DrugAltCriteria.ContainsKey("MedID") _
                    Then transAlerts.setParameter(3, DrugAltCriteria("MedID"))

        If DrugAltCriteria.ContainsKey("ClassID") _
                    Then transAlerts.setParameter(4, DrugAltCriteria("ClassID"))

        If DrugAltCriteria.ContainsKey("Resident_ID") _
                    Then transAlerts.setParameter(5, DrugAltCriteria("Resident_ID"))

        If DrugAltCriteria.ContainsKey("AltType") _
                    Then transAlerts.setParameter(7, DrugAltCriteria("AltType"))

        ' Once the header row with the class and PBM names has been read, later pages are
        ' requested with this flag set to True.
        transAlerts.setParameter(8, bSuppressScreenList)

        transAlerts.setParamIn(3, New Comm.ParamList(1, 4))

        transAlerts.setParamIn(4, New Comm.ParamList(13, 9))


        transAlerts.run(Me, AddressOf DrugAltQueryResponse)
    End Sub

    Private Sub DrugAltQueryResponse(ByVal trans As Transaction)

        ' Any error code other than "0" ends the search with a message and leaves the list as it
        ' is.
        If trans.getErrorCode <> "0" Then
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Alternative Search failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Alternative Search failed - unknown error")
            End If
            Exit Sub
        End If

        ' Reads the names from the first row of result table 3 only once per query run, then sets
        ' bSuppressScreenList so later pages skip it.
        If Not bSuppressScreenList Then
            Dim tblDrugAltSearchList As List = trans.getParameter(3)
            If tblDrugAltSearchList.Count > 0 Then
                Dim DrugAltSearchRowData As Row = tblDrugAltSearchList(OrderList.MedID)

                strClassName = DrugAltSearchRowData(0)
                strPBMName = DrugAltSearchRowData(1)

                Dim otclass As Int64 = Convert.ToInt64(DrugAltSearchRowData(2))
                Dim altType As Int64 = Convert.ToInt64(DrugAltSearchRowData(3))
                bSuppressScreenList = True
            End If
        End If
        ' Set text to say if it's class level or PBM level alternatives
        If mAltType = AltTypes.PBM Then
            ' The label shows the PBM name from the first response. Later pages keep the stored
            ' name.
            lblAlternatives.Text = strPBMName & " Preferred Alternatives"
        Else
            lblAlternatives.Text = strClassName
        End If

        Dim tblDrugAltList As List = trans.getParameter(4)

        Dim count As Integer = tblDrugAltList.Count

        ' An empty first page shows the no-results text in the list instead of rows. An empty
        ' later page only drops the searching row.
        If count <= 0 Then

            If DrugAltPageNum = 0 Then
                SetAlternateHelper(strNoResults)
            Else
                ' On a later page the last row is the "Search in progress..." message row, so it
                ' is removed. Assigning the list to itself passes the shorter list back through
                ' the List setter.
                lbxAlternatives.List.RemoveAt(lbxAlternatives.List.Count - 1)
                lbxAlternatives.List = lbxAlternatives.List
            End If

            FinishedTrans()

            Return
        End If

        ' The Boolean in parameter 5 says whether more rows are available, and only then is paging
        ' set up.
        Dim ImageRowBased As Boolean = trans.getBoolParameter(5, False)

        If ImageRowBased Then
            'add a message about searching to the bottom
            Dim NextAvailRowCount As Integer = count - 25
            ' Sets the row count at which the next page is requested. For example, 60 rows give
            ' 35. 40 rows give 15, which is under 25, so 40 / 2 = 20 is used instead. Rows already
            ' in the list are then added to this count.
            If NextAvailRowCount < 25 Then NextAvailRowCount = count / 2

            'check the current rowcount and add that to this
            If Not IsNothing(lbxAlternatives.List) Then
                NextAvailRowCount += lbxAlternatives.List.Count
            End If

            lbxAlternatives.SetAdditionalRowsAvailable(NextAvailRowCount, New EventHandler(AddressOf DrugAltRequestNewPage))
            ' A message row is appended as a placeholder while the next page is searched. The next
            ' response removes it.
            tblDrugAltList.Add(New RowMessage("Searching Message", lbxAlternatives.Width - 20, strSearching))
        End If

        If DrugAltPageNum = 0 Then
            lbxAlternatives.List = tblDrugAltList
        Else
            ' Removes the placeholder row before appending the new page.
            lbxAlternatives.List.RemoveAt(lbxAlternatives.List.Count - 1)
            lbxAlternatives.AddList(tblDrugAltList)
        End If

        FinishedTrans()
    End Sub

    ''' <summary>
    ''' Called by the list when the threshold row count is reached. It requests the next page with
    ''' the same criteria.
    ''' </summary>
    Private Sub DrugAltRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
        DrugAltPageNum += 1
        PerformDrugAltQuery()
    End Sub

    Private Sub SetAlternateHelper(ByVal strText As String)
        lbxAlternatives.DisplayHelperText(strText)
    End Sub
#End Region

#Region " Button Click Events "
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click

        ' Each known bookmark locks this form, then redisplays the caller. Some callers get the
        ' original order back, and an unknown bookmark only shows an error.
        If sFormBookmark = "frmOrderSelect" Then
            FormLock()
            frmOrderSelect.RedisplayForm(Nothing)
        ElseIf sFormBookmark = "frmAdminRecordResidentList" Then
            FormLock()
            frmAdminRecordResidentList.RedisplayForm()
        ElseIf sFormBookmark = "frmDURAlert" Then
            FormLock()
            frmDURAlert.RedisplayForm(myOrderOriginal)
        ElseIf sFormBookmark = "frmAdminRecordDocument" Then
            FormLock()
            frmAdminRecordDocument.RedisplayForm()
        ElseIf sFormBookmark = "frmOrderDC" Then
            FormLock()
            frmOrderDC.RedisplayForm()
        ElseIf sFormBookmark = "frmResidentOrderHistory" Then
            FormLock()
            FormRunner.DisplayForm(GetType(frmResidentOrderHistory))
        ElseIf sFormBookmark = "frmRequestDetails" Then
            FormLock()
            frmRequestDetails.RedisplayForm()
        ElseIf sFormBookmark = "frmOrderInfo" Then
            FormLock()
            frmOrderInfo.RedisplayForm()
        ElseIf sFormBookmark = "frmOrderDetail" Then
            FormLock()
            frmOrderDetail.RedisplayForm(myOrderOriginal)
        ElseIf sFormBookmark = "frmAdminRecordDetailList" Then
            FormLock()
            frmAdminRecordDetailList.RedisplayForm()
        ElseIf sFormBookmark = "frmOrderConfirm" Then
            FormLock()
            frmOrderConfirm.RedisplayForm(myOrderOriginal)
        Else
            MsgBox("Error: Could not redirect to previous form.")
        End If

    End Sub

    Private Sub DrugBarCurrent_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrugBarCurrent.MouseDown
        ' Clicking the drug bar selects the current drug again by copying the original order
        ' afresh, and clears the list selection through HighlightPanel.
        myOrderSelected = myOrderOriginal.CreateDeepCopy()
        btnDUR.Enabled = (myOrderSelected.DURIcon < 9)

        HighlightPanel()
    End Sub

    Private Sub btnDUR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDUR.Click

        ' The DUR button and the DUR column both act on whatever order is currently selected,
        ' which can be the current drug or a picked alternative.
        myOrderSelected.HandleDURClick(1, Me, myOrderOriginal, sFormBookmark)

    End Sub
#End Region

#Region "Column Mouse Events"
    Private Sub DUR_ColumnMouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs)
        myOrderSelected.HandleDURClick(1, Me, myOrderOriginal, sFormBookmark)
    End Sub

    ''' <summary>
    ''' Shows the formulary text of the selected order, then gives focus back to the list.
    ''' </summary>
    Private Sub Form_ColumnMouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs)
        MsgBox(myOrderSelected.FormText, MsgBoxStyle.OkOnly, "Formulary Status")
        lbxAlternatives.Focus()
    End Sub
#End Region

#Region "Column classes"
    Private Class ColumnDUR
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            ' Builds the icon file name from the DUR field (index 4). For example, a value of 2
            ' gives "IconDur2.gif".
            Return "IconDur" & row(OrderList.DURIcon) & ".gif"
        End Function
    End Class

    Private Class ColumnFormulary
        Inherits RENBEBEX.Classes.Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As RENBEBEX.Classes.Table.Row) As String
            Dim FormularyCodeField() As String
            ' Index 3 is the FormData field. It holds a formulary code and a flag separated by an
            ' underscore. The code falls back to -1 if it is not numeric, and GetFormIcon receives
            ' the inverse of the flag.
            Dim F As String = row.Item(3)
            FormularyCodeField = Split(F, Chr(95))
            Dim FormCode As Integer = Helper.ConvInt(FormularyCodeField.GetValue(0).ToString, -1)
            Dim UsuallyChecked As Boolean = Helper.ConvBool(FormularyCodeField.GetValue(1).ToString, False)
            Dim FormIcon As String = Order.GetFormIcon(FormCode, Not UsuallyChecked)

            Return FormIcon
        End Function
    End Class
#End Region

#Region "Selection Change"
    Private Sub lbxAlternatives_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxAlternatives.SelectedIndexChanged

        ' A negative row pointer means no row is selected, and then nothing changes.
        Dim iIndex As Integer = CType(e, ItemEventArgs).iRowPointer

        If iIndex < 0 Then
            Exit Sub
        End If

        DrugBarCurrent.BackColor = Color.White
        DrugBarCurrent.ForeColor = Color.Black

        Dim rowDrugAltSearchList As RENBEBEX.Classes.Table.Row = lbxAlternatives.List.Item(iIndex)

        ' Starts from a fresh order so that no fields are left over from the previous selection.
        ' The Convert defaults fill in for empty cells, and a missing DUR value becomes 9.
        myOrderSelected = (New Order).CreateDeepCopy()


        myOrderSelected.ClinicalOrderRx_MedID = Helper.ConvInt(rowDrugAltSearchList(OrderList.MedID), 0)
        myOrderSelected.DrugDesc = Helper.ConvString(rowDrugAltSearchList(OrderList.Description), "")
        myOrderSelected.DURIcon = Helper.ConvInt(rowDrugAltSearchList(OrderList.DURIcon), 9)
        myOrderSelected.FormData = Helper.ConvString(rowDrugAltSearchList(OrderList.FormData), "")
        myOrderSelected.ClassID = Helper.ConvInt(rowDrugAltSearchList(OrderList.ClassID), 0)
        myOrderSelected.ClinicalOrder_OrderSelectType = Helper.ConvInt(rowDrugAltSearchList(OrderList.OrderSelectType), 0)

        ' Fields that the alternative row does not carry are taken from the header order, so the
        ' new choice keeps the order type, permissions, physician and library.
        myOrderSelected.ClinicalOrder_Type = myOrderHeader.ClinicalOrder_Type
        myOrderSelected.DxRequired = myOrderHeader.DxRequired
        myOrderSelected.ClinicalOrder_LockDetails = myOrderHeader.ClinicalOrder_LockDetails
        myOrderSelected.ClinicalOrderRx_OrderType = myOrderHeader.ClinicalOrderRx_OrderType
        myOrderSelected.PermissionLevel = myOrderHeader.PermissionLevel
        myOrderSelected.PhysicianName = myOrderHeader.PhysicianName
        myOrderSelected.Users_Physician = myOrderHeader.Users_Physician
        myOrderSelected.OrderLibrary_ID = myOrderHeader.OrderLibrary_ID

        btnDUR.Enabled = (myOrderSelected.DURIcon < 9)
    End Sub

    Private Sub HighlightPanel()
        ' Clears the list selection and highlights the drug bar, showing that the current drug is
        ' what is selected.
        lbxAlternatives.SelectedRow = -1
        DrugBarCurrent.BackColor = Color.Blue
        DrugBarCurrent.ForeColor = Color.White
    End Sub
#End Region

End Class
