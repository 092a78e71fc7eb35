' Lists recent admissions and shows details for the chosen one. PreDisplay starts an asynchronous
' AdmissionsQuery transaction, and AdmissionsQueryResponse loads the returned rows into
' lbxAdmissions or shows a no-results message. Selecting a row fills the detail labels, rebuilds
' SelectedResident from the row's columns and enables Next only when the row's CompleteFlag is
' positive. Next or activating a row publishes SelectedResident as clsResident.Current and opens
' the resident summary, and Back returns to frmADT. Every column read goes through
' AdmissionsQueryColumns, so its order must match the field order of the query result.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Helper
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Reference
Imports RENBEBEX.Classes.Comm
Imports Microsoft.VisualBasic.ControlChars

Partial Public Class frmAdmissions
    Implements IMenuStandard
    Implements IToolbarHome
    Implements IFormPreDisplay

#Region "INIT"
    ''' <summary>
    ''' Last row passed to SetDetailRow by the selection handler.
    ''' </summary>
    Private DetailRow As Row
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lbxAdmissions.Columns = New Columns
        lbxAdmissions.Columns.Add(New ColumnCompleteIcon)
        lbxAdmissions.Columns.Add(New ColumnTextSimple("Name", 2, 100))
        lbxAdmissions.Columns.Add(New ColumnTextSimple("RoomBed", 3))
        ' Column 2 (RoomBed) takes the width left over after the icon and the 100-wide Name
        ' column, so a 400-wide list gives it 259.
        lbxAdmissions.Columns(2).ColumnWidth = Me.lbxAdmissions.Width - 141
    End Sub

    ''' <summary>
    ''' Shown in the list by AdmissionsQueryResponse when the query returns no rows.
    ''' </summary>
    Private strNoResultsPt As String = "No Admissions within the past 24 hours."
    ''' <summary>
    ''' Called before the form is shown, so the list is refreshed each time the form is displayed.
    ''' </summary>
    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        PerformAdmissionsQuery()
    End Sub

#End Region
#Region "EVENT HANDLING"
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        FormRunner.DisplayForm(GetType(frmADT))
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        GotoResidentSummary()
    End Sub

    Private Sub GotoResidentSummary()
        clsResident.Current = SelectedResident
        FormLock()
        frmResidentSummary.DisplayForm()
    End Sub


#End Region
#Region "DATABASE ACCESS"

    ''' <summary>
    ''' Field positions in each result row, from 0 (CompleteFlag) to 17 (Resident_GoneFlag).
    ''' </summary>
    Enum AdmissionsQueryColumns
        CompleteFlag
        ResidentID
        Name
        RoomBed
        AdmissionDate
        Facility
        Unit
        Physician
        Staff
        Resident_Gender
        Resident_DOB_External
        Room_Desc
        Bed_Desc
        Resident_Status
        Attending_ID
        Resident_AllergyFlag
        Resident_MedicalAlerts
        Resident_GoneFlag
        ''' <summary>
        ''' Not a field: its value, 18, is the field count passed to ParamList when the query is
        ''' built.
        ''' </summary>
        NumFields
    End Enum

    Private Class ColumnCompleteIcon
        Inherits ColumnImageRowBased

        ''' <summary>
        ''' Picks the icon from CompleteFlag: 1 gives RxSent.gif, 2 gives RxSending.gif, and any
        ''' other value, including one ConvInt turns into 0, gives RxError.gif. A Nothing flag
        ''' returns Nothing before any conversion.
        ''' </summary>
        Public Overrides Function RetrieveExternal(ByVal row As Table.Row) As String
            If IsNothing(row(AdmissionsQueryColumns.CompleteFlag)) Then
                Return Nothing
            End If
            Dim iCompleteType As Integer = ConvInt(row(AdmissionsQueryColumns.CompleteFlag), 0)
            Select Case iCompleteType
                Case 1
                    Return "RxSent.gif"
                Case 2
                    Return "RxSending.gif"
                Case Else
                    Return "RxError.gif"
            End Select

        End Function

        ''' <summary>
        ''' Clicking the icon cell shows the status in words, using the same 1 and 2 split as the
        ''' icon, and cancels the event. Focus then goes back to the list.
        ''' </summary>
        Private Sub CompleteType_ColumnMouseEvent(ByVal sender As Object, ByVal e As ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            e.Cancel = True
            Dim rowt As Table.Row = e.List(e.RowPointer)
            Dim strResult As String = ""
            Select Case ConvInt(rowt(AdmissionsQueryColumns.CompleteFlag), 0)
                Case 1
                    strResult = "Complete"
                Case 2
                    strResult = "Incomplete"
                Case Else
                    strResult = "Inactive"
            End Select
            If strResult <> "" Then
                MsgBox(strResult, , "Admission Status")
                e.lbxControl.Focus()
            End If
        End Sub

    End Class

    ''' <summary>
    ''' PrepareForTrans here is paired with FinishedTrans, which every branch of
    ''' AdmissionsQueryResponse calls.
    ''' </summary>
    Private Sub PerformAdmissionsQuery()
        PrepareForTrans()
        Dim trans As New Transaction("AdmissionsQuery", 2, 4)
        ' Parameter 3 is sent as an 18-field ParamList and read back as the result list in
        ' AdmissionsQueryResponse.
        trans.setParamIn(3, New ParamList(50, AdmissionsQueryColumns.NumFields))
        trans.run(Me, AddressOf AdmissionsQueryResponse)
    End Sub

    ''' <summary>
    ''' A nonzero error code shows the server text or a generic message. A session value of "3"
    ''' reports permission denied and returns to frmADT.
    ''' </summary>
    Private Sub AdmissionsQueryResponse(ByVal trans As Transaction)
        If trans.getErrorCode <> "0" Then
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Admissions search failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Admissions search failed - unknown error")
            End If
        Else
            If trans.getSessionInvalid = "3" Then
                FinishedTrans()
                MainHelper.PermissionDenied(trans.getErrorText)
                FormLock()
                FormRunner.DisplayForm(GetType(frmADT))
                Exit Sub
            End If
            ' A filled list selects row 0, which raises SelectedIndexChanged and so fills the
            ' details and Next state for the first admission.
            Dim resultList As List = trans.getParameter(3)
            If resultList.Count <> 0 Then
                lbxAdmissions.List = resultList
                lbxAdmissions.SelectRow(0)
                lbxAdmissions.Focus()
            Else
                ' With no rows, SelectedIndexChanged never runs, so Next is turned off here
                ' instead.
                lbxAdmissions.DisplayHelperText(strNoResultsPt)
                btnNext.Enabled = False
            End If
            FinishedTrans()
        End If
    End Sub
#End Region
#Region "LOGIC"
    Private Sub SetDetailRow(ByVal row As Row)
        DetailRow = row
    End Sub
    ''' <summary>
    ''' A blank AdmissionDate is written as "". The other labels take their row values directly.
    ''' </summary>
    Private Sub RebuildDetailData(ByVal row As Row)
        If row(AdmissionsQueryColumns.AdmissionDate) <> "" Then
            lblDateValue.Text = row(AdmissionsQueryColumns.AdmissionDate)
        Else
            lblDateValue.Text = ""
        End If
        lblFacilityValue.Text = row(AdmissionsQueryColumns.Facility)
        lblPhysicianValue.Text = row(AdmissionsQueryColumns.Physician)
        lblStaffValue.Text = row(AdmissionsQueryColumns.Staff)
        lblUnitValue.Text = row(AdmissionsQueryColumns.Unit)
    End Sub

    Private Sub lbxAdmissions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxAdmissions.SelectedIndexChanged
        Dim iSelectedRow As Integer = lbxAdmissions.SelectedRow
        ' A negative SelectedRow has no row to read, so the details, SelectedResident and Next
        ' keep their previous state.
        If iSelectedRow < 0 Then Exit Sub
        Dim row As Table.Row = lbxAdmissions.List(iSelectedRow)
        RebuildDetailData(row)
        SetDetailRow(row)
        SelectResident(row)
        ' Next is enabled for any positive flag, the same rule as activating a row.
        If CInt(row(AdmissionsQueryColumns.CompleteFlag)) > 0 Then
            btnNext.Enabled = True
        Else
            btnNext.Enabled = False
        End If
    End Sub

    Private SelectedResident As clsResident
    ''' <summary>
    ''' One clsResident instance is reused: created on first selection and cleared on later ones
    ''' before the new row's fields are set.
    ''' </summary>
    Private Sub SelectResident(ByVal rowResident As Table.Row)
        If SelectedResident Is Nothing Then SelectedResident = New clsResident Else SelectedResident.Clear()
        SelectedResident.SetResidentBarFields(rowResident(AdmissionsQueryColumns.ResidentID), rowResident(AdmissionsQueryColumns.Name), _
        rowResident(AdmissionsQueryColumns.Resident_AllergyFlag), rowResident(AdmissionsQueryColumns.Resident_MedicalAlerts))
        SelectedResident.Resident_Status = rowResident(AdmissionsQueryColumns.Resident_Status)
        SelectedResident.Attending_ID = rowResident(AdmissionsQueryColumns.Attending_ID)
        SelectedResident.Resident_GoneFlag = rowResident(AdmissionsQueryColumns.Resident_GoneFlag)
    End Sub

    Private Sub lbxAdmissions_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxAdmissions.ItemActivated
        ' Activating a row follows the same rule as Next: any positive flag opens the summary.
        If CInt(lbxAdmissions.List(lbxAdmissions.SelectedRow)(AdmissionsQueryColumns.CompleteFlag)) > 0 Then GotoResidentSummary()
    End Sub

#End Region
End Class
