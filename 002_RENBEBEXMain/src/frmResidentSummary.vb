' Resident summary screen: each picture icon opens a related resident form, and most do nothing
' else but call FormLock and hand off. Before display, PreDisplay starts the
' "ResidentSummaryRetrieve" server transaction, whose callback stores the admin record and
' diagnosis permission strings that gate those two icons. An empty permission string grants
' access; any other value is passed to MainHelper.PermissionDenied. Scanning an active resident's
' barcode makes that resident current and shows this form again.
Option Strict On
Option Explicit On 

Partial Public Class frmResidentSummary
    Implements Classes.Menu.IMenuStandard, Classes.FormTypes.IFormPreDisplay, Classes.FormTypes.IFormReusable, Classes.Toolbar.IToolbarHome, Classes.Toolbar.IToolbarChangeResident, IBarcodeFormResident

    ''' <summary>
    ''' Starts as "none" so the admin record icon is denied until a successful query supplies the
    ''' server's value.
    ''' </summary>
    Private sAdminRecordIconPermission As String = "none"
    ''' <summary>
    ''' Same rule as the admin record permission: empty grants, any other text is the denial passed
    ''' to PermissionDenied.
    ''' </summary>
    Private sDiagnosisIconPermission As String = "none"

#Region " Form Display "
    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

    ''' <summary>
    ''' All the work happens in the FormOpener constructor, so creating the instance is enough to
    ''' show the form.
    ''' </summary>
    Public Shared Sub DisplayForm()
        Dim fo As New FormOpener
    End Sub

    Private Class FormOpener
        Sub New()
            Dim fr As Classes.FormRunner = Classes.FormRunner.GetFormRunner(GetType(frmResidentSummary))
            ' The callback is registered before DisplayForm so the runner has it when the form is
            ' shown.
            fr.SetOnFormDisplay(AddressOf OnFormDisplay)
            fr.DisplayForm()
        End Sub
        Private Sub OnFormDisplay(ByVal formRunner As Classes.FormRunner)
            Dim frm As frmResidentSummary = CType(formRunner.GetForm(), frmResidentSummary)
        End Sub
    End Class

    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        ' The query completes in ResidentSummaryRetrieveResponse, so the permission fields stay
        ' "none" until that callback succeeds.
        ResidentSummaryRetrieve()
    End Sub

#End Region

#Region " Lists "
    ' ADT List
    Private Sub pictADTInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictADTInfo.Click
        ADTList()
    End Sub
    Private Sub ADTList()
        ' Every handler here that opens another form calls FormLock first; the denied paths for
        ' diagnosis and admin record skip it.
        FormLock()
        frmResidentADTList.DisplayForm(True)
    End Sub

    ' Allergy List
    Private Sub pictAllergyInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictAllergies.Click
        AllergyList()
    End Sub
    Private Sub AllergyList()
        FormLock()
        frmResidentAllergyList.DisplayForm()
    End Sub

    ' Contact List
    Private Sub pictContactInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictContacts.Click
        ContactList()
    End Sub
    Private Sub ContactList()
        FormLock()
        Classes.FormRunner.DisplayForm(GetType(frmResidentSummaryContacts))
    End Sub

    ' Demographics
    Private Sub pictDemographics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictDemographics.Click
        Demographics()
    End Sub
    Private Sub Demographics()
        FormLock()
        Classes.FormRunner.DisplayForm(GetType(frmResidentSummaryDemographics))
    End Sub

    ' Diagnosis List
    Private Sub pictDiagnosisInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictDiagnosis.Click
        DiagnosisList()
    End Sub
    Private Sub DiagnosisList()
        ' For example, a server value of "" opens the list, while "none" (the reset value) or any
        ' other text is passed to PermissionDenied and no form opens.
        If (sDiagnosisIconPermission = "") Then
            FormLock()
            frmResidentDiagnosisList.DisplayForm()
        Else
            MainHelper.PermissionDenied(sDiagnosisIconPermission)
        End If
    End Sub

    ' Clinical Monitor List
    Private Sub pictClinicalMonitorInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictMonitoring.Click
        ClinicalMonitorList()
    End Sub
    Private Sub ClinicalMonitorList()
        FormLock()
        frmResidentClinicalMonitorList.DisplayForm()
    End Sub

    ' Order History
    Private Sub pictOrderHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictOrderHistory.Click
        FormLock()
        Classes.FormRunner.DisplayForm(GetType(frmResidentOrderHistory))
    End Sub

    'Progress Note
    Private Sub pictProgressNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictProgressNote.Click
        ProgressNote()
    End Sub
    Private Sub ProgressNote()
        FormLock()
        frmProgressNoteList.DisplayForm(True)
    End Sub

    'Admin Record
    Private Sub pictAdminRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictAdminRecord.Click
        ' The account type check comes before the permission check, so an account type other than
        ' 50 always gets the message, whatever the permission string holds.
        If (Classes.Session.Account_Type <> 50) Then
            MsgBox("Administration record has not been activated for your facility." & vbCrLf & "Please contact your Administrator or Client Support for more details.", MsgBoxStyle.Information, "Administration Record Not Active")
        Else
            If (sAdminRecordIconPermission = "") Then
                FormLock()
                frmAdminRecordResidentList.DisplayForm()
            Else
                MainHelper.PermissionDenied(sAdminRecordIconPermission)
            End If
        End If
    End Sub

    'CNA Assignments
    Private Sub pictCNA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictCNA.Click
        CNA()
    End Sub
    Private Sub CNA()
        FormLock()

        'Set up CNA object
        Dim CNAData As New clsCNAData
        ' The resident comes from clsResident.Current, which HandleResidentBarcode replaces on a
        ' scan.
        CNAData.Resident_ID = clsResident.Current.Resident_ID

        CNAData.Shift_ID = Classes.Session.Shift_ID
        CNAData.Shift_StartTime = Classes.Session.Shift_StartTime
        CNAData.IncludeAllDaysFlag = Classes.Session.CNAIncludeAllDaysFlag

        'Check if resident on leave, if so set the Resident_LOA flag to true
        If clsResident.Current.Resident_GoneFlag = "1" Then
            CNAData.Resident_LOA = True
        Else
            CNAData.Resident_LOA = False
        End If

        ' Records this form's type on the CNA object before it is handed to the CNA category list.
        CNAData.FormModuleQuit = Me.GetType()
        'Open the CNA List
        frmResidentCNACategoryList.DisplayResidentCategoryForm(CNAData, False)
    End Sub

#End Region

#Region "Load Resident"

    ''' <summary>
    ''' The member positions (ErrorCode 0 through DiagnosisIconPermission 4) are the indexes read by
    ''' getParameter, and NumFields (5) is the field count given to the Transaction.
    ''' </summary>
    Private Enum ResidentSummaryRetrieveResponseParams As Integer
        ErrorCode
        ErrorText
        SessionStatus
        AdminRecordIconPermission
        DiagnosisIconPermission
        NumFields
    End Enum

    Private Sub ResidentSummaryRetrieve()
        ' The form is reusable, so the admin record and diagnosis permissions are reset to "none"
        ' before each query and a failed query cannot reuse an earlier grant.
        ClearQueryRelatedData()
        ' PrepareForTrans is matched by FinishedTrans, which both branches of the response handler
        ' call.
        PrepareForTrans()
        Dim CommTimeout As Integer = 0
        Dim residentSummaryRetrieveTrans As New RENBEBEX.Classes.Comm.Transaction("ResidentSummaryRetrieve", CommTimeout, ResidentSummaryRetrieveResponseParams.NumFields)
        ' run returns before the reply arrives; the reply is handled in the
        ' ResidentSummaryRetrieveResponse callback.
        residentSummaryRetrieveTrans.run(Me, AddressOf ResidentSummaryRetrieveResponse)
    End Sub
    Private Sub ResidentSummaryRetrieveResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
        ' The error code is compared as text, so any value other than "0" counts as failure.
        ' Clearing again on failure keeps both icons denied.
        If (trans.getErrorCode() <> "0") Then
            FinishedTrans()
            ClearQueryRelatedData()
            DisplayQueryErrorMsgBox(trans)
        Else
            ' Server values replace the permissions only on success, and they are assigned before
            ' FinishedTrans.
            sAdminRecordIconPermission = CType(trans.getParameter(ResidentSummaryRetrieveResponseParams.AdminRecordIconPermission), String)
            sDiagnosisIconPermission = CType(trans.getParameter(ResidentSummaryRetrieveResponseParams.DiagnosisIconPermission), String)
            FinishedTrans()
        End If
    End Sub
    ''' <summary>
    ''' The admin record and diagnosis permissions are reset here.
    ''' </summary>
    Private Sub ClearQueryRelatedData()
        sAdminRecordIconPermission = "none"
        sDiagnosisIconPermission = "none"
    End Sub
    Private Sub DisplayQueryErrorMsgBox(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
        ' An empty error text falls back to the generic message.
        If (trans.getErrorText() <> "") Then
            MsgBox("Page query failed - error was: " & trans.getErrorText())
        Else
            MsgBox("Page query failed - unknown error")
        End If
    End Sub
#End Region


#Region " IResidentBarcodeForm Implementation "

    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode
        'Check if scanned resident is active 
        If (Resident.Resident_Status <> "0") Then ' Not Active
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation, "Resident Not Active")
            FinishedTrans()
        Else
            ' The scanned resident becomes current before DisplayForm, so the reopened summary and
            ' any CNA data use that resident.
            clsResident.Current = Resident
            Call DisplayForm()
        End If
    End Sub

#End Region
End Class
