' Shows the details of one resident contact. A caller passes a contact ID to DisplayForm, and the
' nested opener gets this form from the shared form runner. In the display callback, the opener
' copies the ID onto the form. PreDisplay then sends a "ResidentContactInfo" transaction carrying
' that ID. Its handler either reports an error, sends the user to the resident summary when access
' is refused, or fills the labels from the returned row. The transaction reads the form's ID
' field, so it depends on the callback having set it.
Partial Public Class frmResidentContactDetail
    Implements RENBEBEX.Classes.FormTypes.IFormReusable, RENBEBEX.Classes.FormTypes.IFormPreDisplay, _
               RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.Toolbar.IToolbarHome, _
               RENBEBEX.Classes.Toolbar.IToolbarChangeResident

    Public Shared Sub DisplayForm(ByVal ResidentContact_ID As String)
        ' The opener is created only for its constructor, which registers the callback that will
        ' carry the ID to the form.
        Dim x As New FormOpener(ResidentContact_ID)
    End Sub

    Private Class FormOpener
        ''' <summary>
        ''' Kept here because the form instance is only reachable inside the runner's display
        ''' callback.
        ''' </summary>
        Private ResidentContact_ID As String

        Public Sub New(ByVal ResidentContact_ID As String)
            Me.ResidentContact_ID = ResidentContact_ID

            Dim formRunner As RENBEBEX.Classes.FormRunner = RENBEBEX.Classes.FormRunner.GetFormRunner(GetType(frmResidentContactDetail))
            ' Registered before DisplayForm so the callback is in place when the runner hands out
            ' the form.
            formRunner.SetOnFormDisplay(New RENBEBEX.Classes.FormRunnerEvent(AddressOf OnFormDisplay))
            formRunner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As RENBEBEX.Classes.FormRunner)
            Dim form As frmResidentContactDetail = CType(formRunner.GetForm(), frmResidentContactDetail)

            ' PerformResidentContactInfo sends this field, so a form shown without this step would
            ' request with an unset ID.
            form.ResidentContact_ID = Me.ResidentContact_ID
        End Sub
    End Class

    ''' <summary>
    ''' Slot positions in the transaction response. ListData is read back as the result table, and
    ''' NumFields is the slot count given to the Transaction constructor.
    ''' </summary>
    Public Enum ResidentContactInfoResponseParams
        ErrorCode = 0
        ErrorText
        SessionStatus
        ListData
        NumFields
    End Enum

    ''' <summary>
    ''' Column positions in a returned row. PopulateScreenFromRow indexes by these, so the order
    ''' must match the columns the transaction returns. NumFields (9) sizes the ParamList.
    ''' </summary>
    Private Enum enumRow
        ResidentContact_Name = 0
        ResidentContact_RelationshipType
        ResidentContact_Roles
        ResidentContact_PHIAccessType
        ResidentContact_Address
        ResidentContact_CSZ
        ResidentContact_PhoneNumber
        ResidentContact_WorkNumber
        ResidentContact_MobileNumber
        NumFields
    End Enum

    Private ResidentContact_ID As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Left empty, so a reused form reloads its data only through PreDisplay.
    ''' </summary>
    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        PerformResidentContactInfo()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        frmResidentContactList.DisplayForm(False)
    End Sub

    Private Sub PopulateScreenFromRow(ByVal row As RENBEBEX.Classes.Table.Row)
        lblNameValue.Text = row(enumRow.ResidentContact_Name)
        lblRelationshipTypeValue.Text = row(enumRow.ResidentContact_RelationshipType)
        lblRolesValue.Text = row(enumRow.ResidentContact_Roles)
        lblPHIAccessValue.Text = row(enumRow.ResidentContact_PHIAccessType)
        lblAddressValue.Text = row(enumRow.ResidentContact_Address)
        lblCSZValue.Text = row(enumRow.ResidentContact_CSZ)
        lblHomePhoneValue.Text = row(enumRow.ResidentContact_PhoneNumber)
        lblWorkPhoneValue.Text = row(enumRow.ResidentContact_WorkNumber)
        lblMobilePhoneValue.Text = row(enumRow.ResidentContact_MobileNumber)
    End Sub

#Region " Transactions and Response Handlers "
#Region " Transaction Preparer "

    Private Sub PerformResidentContactInfo()
        PrepareForTrans()

        Dim transact As New RENBEBEX.Classes.Comm.Transaction("ResidentContactInfo", _
                                                         ResidentContactInfoResponseParams.ListData, _
                                                         ResidentContactInfoResponseParams.NumFields)
        ' The contact ID goes into request slot 2.
        transact.setParameter(2, ResidentContact_ID)
        ' Prepares the ListData slot for rows of 9 columns, which the handler later casts to a
        ' Table.List.
        transact.setParamIn(ResidentContactInfoResponseParams.ListData, New RENBEBEX.Classes.Comm.ParamList(50, enumRow.NumFields))
        ' Control resumes in ResidentContactInfoResponse, where every branch calls FinishedTrans
        ' to pair with PrepareForTrans above.
        transact.run(Me, AddressOf ResidentContactInfoResponse)
    End Sub

#End Region

#Region " Response Handler "

    Private Sub ResidentContactInfoResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)
        ' The error code is compared as a string, and anything but "0" is a failure. This check
        ' comes before the session status.
        If trans.getErrorCode() <> "0" Then
            'an error occurred
            FinishedTrans()
            If trans.getErrorText() <> "" Then
                MsgBox("Contact search error: " & trans.getErrorText(), , "Failed Contact")
            Else
                MsgBox("Contact search failed - unknown error", , "Failed Contact")
            End If
        ElseIf trans.getSessionInvalid() = "3" Then
            'DB says we dont have permission
            FinishedTrans()
            ' Session status "3" is handled as a permission refusal. The server's text is shown,
            ' then the user leaves for the resident summary.
            MainHelper.PermissionDenied(trans.getErrorText())
            FormLock()
            frmResidentSummary.DisplayForm()
        Else
            Dim resultList As RENBEBEX.Classes.Table.List = CType(trans.getParameter(ResidentContactInfoResponseParams.ListData), RENBEBEX.Classes.Table.List)

            ' An empty list leaves the labels as they were, so a reused form keeps the previous
            ' contact's values.
            If resultList.Count > 0 Then
                ' Only the first row is read, and any further rows are ignored.
                Dim row As RENBEBEX.Classes.Table.Row = resultList(0) 'device will only return 1 row
                PopulateScreenFromRow(row)
            End If

            FinishedTrans()
        End If
    End Sub

#End Region
#End Region
End Class
