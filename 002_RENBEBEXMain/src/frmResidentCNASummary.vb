' Shows the CNA summary for the current resident, fetched from the server. Both entry points hand
' a string to a private displayer, whose FormRunner callback stores it as SummaryText and sets the
' title. The parameterless entry point passes an empty string. PreDisplay then sends the
' RetrieveCNASummaryDetails transaction for clsResident.Current. The response handler either
' reports an error, sends an invalid session to the home form, or replaces SummaryText and the
' text box with the server's summary.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Menu

Public Class frmResidentCNASummary
    Inherits FormExt
    Implements IFormPreDisplay, IMenuStandard, IMenuResident, IToolbarHome, IToolbarChangeResident

    ''' <summary>
    ''' Starts empty and is overwritten first by the displayer's callback and then by a successful
    ''' query response.
    ''' </summary>
    Dim SummaryText As String = ""

    Public Sub New()
        MyBase.new()
        InitializeComponent()
    End Sub

    Public Shared Sub DisplayResidentCNASummaryForm(ByVal InstructionText As String)
        Dim form As New ResidentCNASummaryFormDisplayer(InstructionText)
    End Sub

    Public Shared Sub DisplayResidentCNASummaryForm()
        Dim form As New ResidentCNASummaryFormDisplayer("")
    End Sub

    Private Class ResidentCNASummaryFormDisplayer
        Private InstructionText As String
        Sub New(ByVal InstructionText As String)
            Me.InstructionText = InstructionText
            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentCNASummary))
            runner.SetOnFormDisplay(AddressOf OnResidentCNASummaryFormDisplay)
            runner.SetLastHandler(FormRunner.LastHandler.HideAndShow)
            runner.DisplayForm()

        End Sub

        Private Sub OnResidentCNASummaryFormDisplay(ByVal formRunner As FormRunner)
            With CType(formRunner.GetForm(), frmResidentCNASummary)
                .Text = "Summary"
                .SummaryText = Me.InstructionText
            End With
        End Sub
    End Class

    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        Me.Text = "Summary"
        PerformResidentCNADocQuestionQuery()
        ' Shows the currently stored text, which the response handler replaces when the query
        ' succeeds.
        txtInstruction.Text = SummaryText
    End Sub

    ''' <summary>
    ''' Positions of the response fields. NumFields (4) is the field count passed to the
    ''' Transaction.
    ''' </summary>
    Public Enum ResidentCNASummaryResponseParams
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        SummaryText = 3
        NumFields = 4
    End Enum

    'Perform the query to obtain the CNA summary for this resident
    Private Sub PerformResidentCNADocQuestionQuery()
        PrepareForTrans()
        Dim trans As New Transaction("RetrieveCNASummaryDetails", 3, ResidentCNASummaryResponseParams.NumFields)
        ' Parameter slot 2 carries the current resident's ID.
        trans.setParameter(2, clsResident.Current.Resident_ID)
        trans.run(Me, AddressOf ResidentCNADocQuestionQueryResponse)
    End Sub

    'Function to process the response of the search
    Private Sub ResidentCNADocQuestionQueryResponse(ByVal trans As Transaction)
        'Check for error codes returned
        If trans.getErrorCode() <> "0" Then
            ' FinishedTrans is called on every exit path, each time before any message box or
            ' navigation.
            FinishedTrans()
            If trans.getErrorText() <> "" Then
                MsgBox("CNA Resident search failed - error was: " + trans.getErrorText())
            Else
                MsgBox("CNA Resident search failed - unknown error")
            End If
            Exit Sub
        End If

        'If the session was invalid, display the permission denied form
        If trans.getSessionInvalid() = "3" Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText())
            FormLock()
            FormRunner.DisplayForm(GetType(frmHome), 0)
            Exit Sub
        End If

        'Retrieve the summary text from the response
        SummaryText = trans.getParameter(ResidentCNASummaryResponseParams.SummaryText)

        'Finished talking to the server
        FinishedTrans()

        ' Shows the fetched summary in the text box.
        txtInstruction.Text = SummaryText

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        Me.Close()
    End Sub
End Class
