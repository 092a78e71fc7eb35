' Shows a resident's employers in a one-column list box, filled by a "ResidentEmployerQuery"
' transaction that PreDisplay runs when runTrans is set. Selecting a row copies four of its fields
' into the gray labels and keeps the row as DetailRow, which Next or item activation passes to
' frmEmployerDetail. A failed response shows a message box. A session status of "3" reports
' permission denied and returns to frmResidentSummaryDemographics, as Back does. An empty result
' shows helper text, clears the labels and disables Next.
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Table

Partial Public Class frmEmployerList
    Implements FormTypes.IFormPreDisplay
    Implements FormTypes.IFormReusable
    Implements Classes.Menu.IMenuStandard
    Implements Classes.Toolbar.IToolbarHome
    Implements Classes.Toolbar.IToolbarChangeResident

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'setup listboxes' columns
        lbxEmployer.Columns = New Columns
        ' Only the description column is displayed, 170 wide. The other fields stay in each row
        ' for the labels and the detail form.
        lbxEmployer.Columns.Add(New ColumnTextSimple("Desc", enumRow.ResidentEmployer_Desc, 170))

    End Sub

    ''' <summary>
    ''' Helper text shown in the list box when the query returns no rows.
    ''' </summary>
    Private strNoResultsPt As String = "No results found."
    ''' <summary>
    ''' Holds the row last selected in the list and is handed to frmEmployerDetail. It stays Nothing
    ''' until a selection happens.
    ''' </summary>
    Private DetailRow As Table.Row

    ''' <summary>
    ''' Positions of the response parameters. EmployerData (3) is read back as the table of employer
    ''' rows.
    ''' </summary>
    Enum ResidentEmployerResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        EmployerData = 3
        NumFields = 4
    End Enum

    ''' <summary>
    ''' Column positions within each employer row. NumFields (19) sizes the list requested from the
    ''' transaction.
    ''' </summary>
    Private Enum enumRow
        ResidentEmployer_ID = 0
        ResidentEmployer_Status = 1
        ResidentEmployer_Desc = 2
        ResidentEmployer_Address = 3
        ResidentEmployer_Address2 = 4
        ResidentEmployer_City = 5
        ResidentEmployer_State = 6
        ResidentEmployer_ZipCode = 7
        ResidentEmployer_Country = 8
        ResidentEmployer_PhoneNumber = 9
        ResidentEmployer_FaxNumber = 10
        ResidentEmployer_Email = 11
        ResidentEmployer_EmployerID = 12
        ResidentEmployer_JobTitle = 13
        ResidentEmployer_Department = 14
        ResidentEmployer_Division = 15
        ResidentEmployer_StartDate = 16
        ResidentEmployer_EndDate = 17
        ResidentEmployer_Comment = 18

        NumFields = 19
    End Enum

    Dim SelectedResident As clsResident

    ''' <summary>
    ''' Gets the runner for this form type, registers OnFormDisplay and displays the form. The
    ''' callback then copies runTrans onto the form instance that the runner supplies.
    ''' </summary>
    Private Class FormOpener
        Private runTrans As Boolean

        Sub New(ByVal runTrans As Boolean)
            Me.runTrans = runTrans

            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmEmployerList))
            runner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            runner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim f As frmEmployerList = formRunner.GetForm
            f.runTrans = runTrans
        End Sub
    End Class

    'self-displays
    Public Shared Overloads Sub DisplayForm(ByVal runTrans As Boolean)
        ' The opener does all its work in its constructor, so the instance is not kept.
        Dim o As New FormOpener(runTrans)
    End Sub

    Private Sub SetDetailRow(ByVal row As Table.Row)
        Me.DetailRow = row
    End Sub

    ''' <summary>
    ''' Desc is already visible in the list, so only status, job title and start/end dates are
    ''' copied to labels.
    ''' </summary>
    Private Sub RebuildDetailData(ByVal row As Table.Row)

        lblGrayStatusValue.Text = row(enumRow.ResidentEmployer_Status)

        lblGrayJobTitleValue.Text = row(enumRow.ResidentEmployer_JobTitle)

        lblGrayStartDateValue.Text = row(enumRow.ResidentEmployer_StartDate)
        lblGrayEndDateValue.Text = row(enumRow.ResidentEmployer_EndDate)

    End Sub

    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed

    End Sub

    ''' <summary>
    ''' Defaults to True, so a form shown without DisplayForm(runTrans) still runs the query.
    ''' </summary>
    Dim runTrans As Boolean = True

    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay

        ' When runTrans is False, no query runs and the list is left as it is.
        If runTrans Then
            PerformEmployerQuery()
        End If

    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        FormRunner.DisplayForm(GetType(frmResidentSummaryDemographics))
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        FormLock()
        frmEmployerDetail.DisplayForm(Me.DetailRow)
    End Sub

    Private Sub lbxRt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxEmployer.SelectedIndexChanged
        Dim pointer As Integer
        ' The event args are cast to ItemEventArgs to read the row pointer. A negative pointer
        ' means no row, so nothing changes.
        pointer = CType(e, Classes.Controls.ItemEventArgs).iRowPointer

        If pointer < 0 Then
            Exit Sub
        End If

        Dim row As Table.Row
        row = Me.lbxEmployer.List.Item(pointer)

        RebuildDetailData(row)
        SetDetailRow(row)
    End Sub

    Private Sub lbxRt_ItemActivated(ByVal sender As Object, ByVal e As EventArgs) Handles lbxEmployer.ItemActivated
        FormLock()
        frmEmployerDetail.DisplayForm(Me.DetailRow)
    End Sub

#Region "Comms"

    Private Sub PerformEmployerQuery()

        PrepareForTrans()

        ' Parameter 2 carries the current resident's ID. Parameter 3 is an input list built with
        ' 50 and NumFields, matching enumRow's 19 columns.
        Dim trans As Transaction = New Transaction("ResidentEmployerQuery", 3, 4)
        trans.setParameter(2, Me.ResidentBar.Resident_ID)
        trans.setParamIn(3, New ParamList(50, enumRow.NumFields))

        ' ResidentQueryResponse receives the completed transaction.
        trans.run(Me, AddressOf ResidentQueryResponse)
    End Sub

    Private Sub ResidentQueryResponse(ByVal trans As Transaction)

        ' The error code is checked before session status, so a nonzero code shows the message
        ' even if the session is also invalid. Every branch calls FinishedTrans.
        If trans.getErrorCode <> "0" Then
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Employer search failed - error was: " + trans.getErrorText)
            Else
                MsgBox("Employer search failed - unknown error")
            End If
        ElseIf trans.getSessionInvalid = "3" Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText)
            FormLock()
            FormRunner.DisplayForm(GetType(frmResidentSummaryDemographics))
        Else 'ok
            Dim _table As Table.List = trans.getParameter(ResidentEmployerResponseParams.EmployerData)

            'actually set data.
            If _table.Count <> 0 Then
                Me.lbxEmployer.List = _table
                ' Clicking item 0 fires the selection handler, so the labels and DetailRow are
                ' filled before Next is enabled.
                Me.lbxEmployer.ClickItem(0)

                Me.lbxEmployer.Focus()
                Me.btnNext.Enabled = True
            Else
                ' The labels are blanked and Next disabled so no earlier employer's details remain
                ' shown.
                Me.lbxEmployer.DisplayHelperText(strNoResultsPt)
                lblGrayStatusValue.Text = ""
                lblGrayJobTitleValue.Text = ""
                lblGrayStartDateValue.Text = ""
                lblGrayEndDateValue.Text = ""
                Me.btnNext.Enabled = False
            End If

            'idle and allow
            FinishedTrans()

        End If
    End Sub

#End Region

End Class
