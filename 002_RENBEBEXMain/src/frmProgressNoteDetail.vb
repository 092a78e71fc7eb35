' Shows the details of one resident progress note. DisplayForm builds a FormOpener, which gets a
' FormRunner for this form type, registers a callback that copies the note ID onto the form, and
' asks for display. PreDisplay runs the retrieve transaction for the stored ID. Its response
' handler either reports an error, redirects on permission denial, or fills the screen from the
' first returned row. The Correction and Original buttons reopen this same form for linked note
' IDs taken from that row.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Table

Public Class frmProgressNoteDetail
    Implements FormTypes.IFormReusable
    Implements FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome
    Implements RENBEBEX.Classes.Toolbar.IToolbarChangeResident

    ''' <summary>
    ''' Slots in the transaction's parameter array; ListData carries the result list and NumFields
    ''' (4) is the slot count passed to Transaction.
    ''' </summary>
    Public Enum ProgressNoteResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        ListData = 3
        NumFields = 4
    End Enum
    ''' <summary>
    ''' Column positions within a returned row; NumFields (9) sizes the row in the ParamList built
    ''' for the request.
    ''' </summary>
    Private Enum enumRow
        ResidentProgressNote_Note = 0
        ResidentProgressNote_Discipline
        ResidentProgressNote_Type
        EnteredOn
        EnteredBy
        ResidentProgressNote_Correction
        CorrectionDetails
        ResidentProgressNote_Original
        OriginalDetails
        NumFields
    End Enum

    ''' <summary>
    ''' The ID of the note being shown, set through FormOpener; the two fields below hold linked
    ''' note IDs read from the last row, or 0 when there is no link.
    ''' </summary>
    Private ResidentProgressNote_ID As Long
    Private ResidentProgressNote_Correction As Long
    Private ResidentProgressNote_Original As Long

    ''' <summary>
    ''' All the work happens in the FormOpener constructor, so the local variable is never used
    ''' after it is created.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal ResidentProgressNote_ID As Long)

        Dim fo As New FormOpener(ResidentProgressNote_ID)

    End Sub

    Private Class FormOpener

        Private ResidentProgressNote_ID As Long
        Public Sub New(ByVal ResidentProgressNote_ID As Long)
            Me.ResidentProgressNote_ID = ResidentProgressNote_ID
            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmProgressNoteDetail))
            runner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            runner.DisplayForm()
        End Sub
        ''' <summary>
        ''' Copies the captured ID onto the form instance supplied by the runner, so the retrieve
        ''' started by PreDisplay uses it.
        ''' </summary>
        Private Sub OnFormDisplay(ByVal runner As FormRunner)
            Dim frm As frmProgressNoteDetail = CType(runner.GetForm(), frmProgressNoteDetail)
            frm.ResidentProgressNote_ID = ResidentProgressNote_ID
        End Sub

    End Class

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub FormRedisplayed() Implements RENBEBEX.Classes.FormTypes.IFormReusable.FormRedisplayed

    End Sub
    ''' <summary>
    ''' The screen is filled later by ProgressNoteResponse, when the transaction completes.
    ''' </summary>
    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        PerformProgressNoteRetrieve()
    End Sub

    ''' <summary>
    ''' Hands focus straight back to the form, so the note box never keeps it.
    ''' </summary>
    Private Sub txtProgressNote_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProgressNote.GotFocus
        Me.Focus()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        frmProgressNoteList.DisplayForm()
    End Sub

    ''' <summary>
    ''' Uses the correction ID stored by PopulateScreenFromRow; the button is shown only when that
    ''' ID is above 0.
    ''' </summary>
    Private Sub btnCorrection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrection.Click
        FormLock()
        DisplayForm(ResidentProgressNote_Correction)
    End Sub

    Private Sub btnOriginal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOriginal.Click
        FormLock()
        DisplayForm(ResidentProgressNote_Original)
    End Sub

    Private Sub PopulateScreenFromRow(ByVal row As Row)
        txtProgressNote.Text = CType(row(enumRow.ResidentProgressNote_Note), String)
        lblEnteredByValue.Text = CType(row(enumRow.EnteredBy), String)
        lblProgressNoteTypeValue.Text = CType(row(enumRow.ResidentProgressNote_Type), String)

        ' Any value not above 0 hides the label, value and button, with 0 passed to ConvLong as
        ' the fallback. For example, 0 hides them, while 42 shows them and makes btnCorrection
        ' open note 42.
        ResidentProgressNote_Correction = Helper.ConvLong(row(enumRow.ResidentProgressNote_Correction), 0)
        If ResidentProgressNote_Correction > 0 Then
            lblCorrectionValue.Text = CType(row(enumRow.CorrectionDetails), String)

            lblCorrection.Show()
            lblCorrectionValue.Show()
            btnCorrection.Show()
        Else
            lblCorrection.Hide()
            lblCorrectionValue.Hide()
            btnCorrection.Hide()
        End If

        ' Follows the same rule as the correction link, but for the note that this one corrects.
        ResidentProgressNote_Original = Helper.ConvLong(row(enumRow.ResidentProgressNote_Original), 0)
        If ResidentProgressNote_Original > 0 Then
            lblOriginalValue.Text = CType(row(enumRow.OriginalDetails), String)

            lblOriginal.Show()
            lblOriginalValue.Show()
            btnOriginal.Show()
        Else
            lblOriginal.Hide()
            lblOriginalValue.Hide()
            btnOriginal.Hide()
        End If
    End Sub

    Private Sub PerformProgressNoteRetrieve()
        PrepareForTrans()

        Dim trans As New Transaction("ResidentProgressNoteRetrieve", ProgressNoteResponseParams.ListData, ProgressNoteResponseParams.NumFields)

        ' The note ID goes in parameter slot 2.
        trans.setParameter(ProgressNoteResponseParams.SessionStatus, ResidentProgressNote_ID)
        ' Reserves space for one result row of nine columns.
        trans.setParamIn(ProgressNoteResponseParams.ListData, New ParamList(1, enumRow.NumFields))

        trans.run(Me, AddressOf ProgressNoteResponse)

    End Sub

    Private Sub ProgressNoteResponse(ByVal trans As Transaction)
        ' Any error code other than "0" releases the transaction state and stops. The message
        ' shows the server's error text when there is any.
        If Not trans.getErrorCode = "0" Then
            '   error in search, give user message as to why
            FinishedTrans()
            If Not trans.getErrorText = "" Then
                MsgBox("Contact search error: " & trans.getErrorText, MsgBoxStyle.OkOnly, "Failed Contact")
            Else
                MsgBox("Contact search failed - unknown error", MsgBoxStyle.OkOnly, "Failed Contact")
            End If
            Return
        End If

        Dim search_status As String = trans.getSessionInvalid()
        ' Status "3" is handled as permission denied. The form is locked and the resident summary
        ' opens instead of the note.
        If search_status = "3" Then
            FinishedTrans()

            '	Permission denied
            MainHelper.PermissionDenied(trans.getErrorText())

            '   lock this form and redisplay other form
            FormLock()
            frmResidentSummary.DisplayForm()

            Return
        End If

        Dim listing As List = CType(trans.getParameter(ProgressNoteResponseParams.ListData), List)
        ' Only the first row is read, because the request asked for a single row.
        Dim row As Row = listing(0)

        PopulateScreenFromRow(row)
        FinishedTrans()

    End Sub

End Class
