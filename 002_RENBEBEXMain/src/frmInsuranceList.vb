' Lists the current resident's insurance records, shows the selected record's membership, group
' and plan details, and opens the insurance detail form for that record. DisplayForm hands a
' run-on-open flag through FormOpener to the form instance, and PreDisplay reads that flag to
' decide whether to query straight away. Each query clears the detail labels, builds criteria from
' the resident and the active filter, and sends a transaction. The response callback fills the
' list or shows a no-results message, and it calls FinishedTrans on every exit path. Selecting a
' row stores it in DetailRow, which the Next button and item activation both pass to the detail
' form.
Imports RENBEBEX.Classes


Partial Public Class frmInsuranceList
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.FormTypes.IFormReusable, RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.Toolbar.IToolbarHome, RENBEBEX.Classes.Toolbar.IToolbarChangeResident

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Passed to DisplayHelperText when the query returns zero rows.
    ''' </summary>
    Private strNoResults As String = "No results found."
    ''' <summary>
    ''' Set only by list selection, so it holds the last selected row, or Nothing before any
    ''' selection.
    ''' </summary>
    Private DetailRow As Classes.Table.Row
    ''' <summary>
    ''' Passes the caller's run-on-open flag to the form instance that FormRunner displays, because
    ''' DisplayForm is Shared and has no instance of its own.
    ''' </summary>
    Private Class FormOpener

        Private blnRunQueryOnOpen As Boolean

        ''' <summary>
        ''' Registers the display callback before calling DisplayForm, so the flag can be copied
        ''' onto the form that is shown.
        ''' </summary>
        Public Sub New(ByVal blnRunQueryOnOpen As Boolean)
            Me.blnRunQueryOnOpen = blnRunQueryOnOpen

            With FormRunner.GetFormRunner(GetType(frmInsuranceList))
                .SetOnFormDisplay(New RENBEBEX.Classes.FormRunnerEvent(AddressOf OnFormDisplay))
                .DisplayForm()
            End With
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As Classes.FormRunner)
            With CType(formRunner.GetForm(), frmInsuranceList)
                .blnRunQueryOnOpen = blnRunQueryOnOpen
            End With

        End Sub
    End Class

    ''' <summary>
    ''' The opener is used only for the work its constructor does, so the local variable is never
    ''' read.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal blnRunQueryOnOpen As Boolean)
        Dim Opener As New FormOpener(blnRunQueryOnOpen)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lbxInsurance.Columns = New Classes.Table.Columns
        ' The column headed "Date" reads the Insurance_Desc field and is fixed at 150 wide.
        lbxInsurance.Columns.Add(New Classes.Table.ColumnTextSimple("Date", enumRow.Insurance_Desc, 150))
        ' The "Destination" column reads SequenceNumber, and its width is the list width less 176,
        ' so it grows with the list.
        lbxInsurance.Columns.Add(New Classes.Table.ColumnTextSimple("Destination", enumRow.ResidentInsurance_SequenceNumber, Me.lbxInsurance.Width - 176))
    End Sub

#End Region

    ''' <summary>
    ''' Response slot indexes, where NumFields (4) is the slot count given to the transaction.
    ''' </summary>
    Public Enum ResidentInsuranceResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        InsuranceData = 3
        NumFields = 4
    End Enum

    ''' <summary>
    ''' Field order of each returned row, where NumFields (19) sets how many fields ParamList reads
    ''' per row.
    ''' </summary>
    Private Enum enumRow
        Insurance_Desc = 0
        ResidentInsurance_ID = 1
        Resident_ID = 2
        ResidentInsurance_SequenceNumber = 3
        ResidentInsurance_MembershipNum = 4
        ResidentInsurance_MedicalFlag = 5
        Insurance_ID = 6
        ResidentInsurance_PharmFlag = 7
        Partner_Name = 8
        Formulary_ID = 9
        RelationDesc = 10
        ResidentInsuredDesc = 11
        ResidentInsurance_GroupCode = 12
        ResidentInsurance_GroupName = 13
        ResidentInsurance_PlanCode = 14
        ResidentInsurance_PlanName = 15
        Insurance_Type = 16
        ResidentInsurance_StartDate = 17
        ResidentInsurance_ExpirationDate = 18
        NumFields = 19
    End Enum

    ''' <summary>
    ''' Defaults to True, so the form queries on display unless DisplayForm passed False.
    ''' </summary>
    Dim blnRunQueryOnOpen As Boolean = True
    ''' <summary>
    ''' Cleared and refilled on every query, so it holds only Resident_ID and Active.
    ''' </summary>
    Dim QueryCriteria As New Hashtable


#Region " IFormPreDisplay Members "
    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub
    ''' <summary>
    ''' Runs the query only when the flag is set, otherwise the list keeps whatever it last showed.
    ''' </summary>
    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        If (blnRunQueryOnOpen) Then
            PerformResidentInsuranceQuery()
        End If
    End Sub
#End Region


    '**************************************************************************************************
#Region " Button Clicks "


    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        FormRunner.DisplayForm(GetType(frmResidentSummaryDemographics))
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        FormLock()
        frmInsuranceDetail.DisplayForm(DetailRow)
    End Sub

    ''' <summary>
    ''' Fires on both check and uncheck, so every change of the radio choice sends a new query.
    ''' </summary>
    Private Sub rdoAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAll.CheckedChanged
        PerformResidentInsuranceQuery()
    End Sub
#End Region


    '**************************************************************************************************
#Region " Lbx Events "


    Private Sub lbxRt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxInsurance.SelectedIndexChanged

        'set the detail recordset to the newly selected row
        Dim SelectedRow As Integer = CType(e, Classes.Controls.ItemEventArgs).iRowPointer
        ' A negative pointer means no row is selected, so the labels and DetailRow keep their
        ' previous values.
        If SelectedRow < 0 Then
            Exit Sub
        End If
        Dim thisRow As Classes.Table.Row

        thisRow = Me.lbxInsurance.List(SelectedRow)

        'rebuild the header of this class
        RebuildDetailData(thisRow)

        'set the recordset to the new one
        SetDetailRow(thisRow)
    End Sub

    Private Sub lbxRt_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxInsurance.ItemActivated

        ' click the Next button for the user
        FormLock()
        frmInsuranceDetail.DisplayForm(DetailRow)

    End Sub

#End Region


    ''**************************************************************************************************
#Region " Set Details "

    Private Sub SetDetailRow(ByVal row As Classes.Table.Row)
        DetailRow = row
    End Sub

    ''' <summary>
    ''' Copies four fields of the row into the gray labels, using enumRow positions.
    ''' </summary>
    Private Sub RebuildDetailData(ByVal row As Classes.Table.Row)
        lblGrayInsuredIDValue.Text = row(enumRow.ResidentInsurance_MembershipNum)
        lblGrayGroupNbValue.Text = row(enumRow.ResidentInsurance_GroupCode)
        lblGrayGroupNameValue.Text = row(enumRow.ResidentInsurance_GroupName)
        lblGrayPlanValue.Text = row(enumRow.ResidentInsurance_PlanName)
    End Sub

    Private Sub ClearDetailData()
        lblGrayInsuredIDValue.Text = ""
        lblGrayGroupNbValue.Text = ""
        lblGrayGroupNameValue.Text = ""
        lblGrayPlanValue.Text = ""
    End Sub

#End Region


    '**************************************************************************************************
#Region " Query "


    ''' <summary>
    ''' Clears the labels first so stale details never stay on screen while a new query runs.
    ''' </summary>
    Private Sub PerformResidentInsuranceQuery()

        ClearDetailData()

        QueryCriteria.Clear()
        QueryCriteria.Add("Resident_ID", ResidentBar.Resident_ID)

        ' Active is 0 when "All" is checked and 1 otherwise.
        If rdoAll.Checked Then
            QueryCriteria.Add("Active", 0)
        Else
            QueryCriteria.Add("Active", 1)
        End If


        ResidentInsuranceQueryRequest()

    End Sub


    Private Sub ResidentInsuranceQueryRequest()

        PrepareForTrans()

        ' Names the server transaction and sizes it for the four response slots.
        Dim t As Classes.Comm.Transaction = New Classes.Comm.Transaction("ResidentInsuranceQuery", ResidentInsuranceResponseParams.NumFields, 4)
        'In params
        t.setParameter(2, QueryCriteria.Item("Resident_ID"))
        t.setParameter(3, QueryCriteria.Item("Active"))
        'tell the Transaction object how to interpret these incoming params
        t.setParamIn(ResidentInsuranceResponseParams.InsuranceData, New RENBEBEX.Classes.Comm.ParamList(50, enumRow.NumFields))
        ' The response is handled asynchronously in ResidentInsuranceQueryResponse.
        t.run(Me, AddressOf ResidentInsuranceQueryResponse)

    End Sub


    ''' <summary>
    ''' Checks, in order, for transport failure, then for a revoked session, and only then reads the
    ''' data.
    ''' </summary>
    Private Sub ResidentInsuranceQueryResponse(ByVal trans As Classes.Comm.Transaction)
        ' The error code is compared as the string "0", and any other value counts as failure.
        If trans.getErrorCode() <> "0" Then
            FinishedTrans()
            If Not trans.getErrorText() = "" Then
                MsgBox("Insurance search failed - error was: " & trans.getErrorText())
            Else
                MsgBox("Insurance search failed - unknown error")
            End If
            Exit Sub
        End If

        'OK we made it this far.  The transaction itself succeeded.  Now make sure the user is still authorized.
        If trans.getSessionInvalid() = "3" Then
            ' A session status of "3" means permission was denied, so the form returns to resident
            ' demographics.
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText())
            FormLock()
            FormRunner.DisplayForm(GetType(frmResidentSummaryDemographics))
            Exit Sub
        End If

        'we succeeded in the trans, so extract and do whatever we like with the response data.

        Dim ResponseTable As Classes.Table.List
        ' InsuranceData holds a Table.List of rows, each laid out as enumRow.
        ResponseTable = CType(trans.getParameter(ResidentInsuranceResponseParams.InsuranceData), Classes.Table.List)

        If ResponseTable.Count <> 0 Then
            Me.lbxInsurance.List = ResponseTable
            ' Selects the first row so that a detail row can be shown without a click.
            Me.lbxInsurance.SelectRow(0)
            Me.lbxInsurance.Focus()

            btnNext.Enabled = True
        Else
            ' On zero rows Next is disabled, while the list and DetailRow are left as they were.
            Me.lbxInsurance.DisplayHelperText(strNoResults)
            btnNext.Enabled = False
        End If

        ' Called last so the form is released only after the list and buttons have been updated.
        FinishedTrans()
    End Sub
#End Region

End Class
