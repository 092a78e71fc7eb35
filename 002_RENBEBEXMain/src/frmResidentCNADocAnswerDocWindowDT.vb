' Lets a user pick a documentation window date and time, then opens the CNA documentation question
' form. The shared entry point builds a private displayer, which has a FormRunner create and show
' this form and, on display, gives it the caller's CNA data. The Document button reads both
' pickers, checks them against the current trigger setting, saves the choice in clsCNACurrent and
' passes the CNA data on to the question form. Back opens the question form without saving a
' choice.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.DTS
Imports RENBEBEX.Classes.Control
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Toolbar

Public Class frmResidentCNADocAnswerDocWindowDT
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements IFormPreDisplay, IMenuStandard, IMenuResident, IToolbarHome
    Implements IToolbarChangeResident

    ' A dictionary of possible status codes.
    Public Enum enumStatusCodes
        All = -1
        Documented = 0
        Due = 1
        NotDocumented = 2

        ''' <summary>
        ''' Follows NotDocumented = 2, so it equals 3, the count of real status codes 0 to 2; All
        ''' (-1) is outside that range.
        ''' </summary>
        NumFields
    End Enum

    'Shared Implementation

    Public Shared Sub DisplayResidentCNADocAnswerDocWindowDT(ByVal cnadata As clsCNAData)
        ' The constructor does all the work: it creates, wires and shows the form.
        Dim rdd As ResidentCNADocAnswerDocWindowDTDisplayer = _
            New ResidentCNADocAnswerDocWindowDTDisplayer(cnadata)
    End Sub

    Private frmRunnerBack As FormRunner
    ''' <summary>
    ''' Holds a new instance until the displayer's display handler replaces it with the caller's
    ''' data.
    ''' </summary>
    Private CNAData As New clsCNAData

    Private StatusList As Table.List = New Table.List(2)
    ''' <summary>
    ''' An empty string means no choice was made yet; the click handler tests Length for this.
    ''' </summary>
    Private DocWindowIDSelection As String = ""
    Private DocWindowDateSelection As String = ""
    Private DocWindowTimeSelection As String = ""

    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay

        Me.Text = "Documentation Window"

        dtpDate.Text = ""

        dtpTime.Value = DateTime.Now()

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        GoToForm(Nothing, Nothing)

    End Sub

    Private Sub btnDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocument.Click

        If (dtpDate.Value.ToString <> "") Then
            ' Keeps only the date part, with the time set to midnight, as a culture-formatted
            ' string.
            DocWindowDateSelection = dtpDate.Value.Date.ToString()
        End If
        If (dtpTime.Value.ToString <> "") Then
            ' "t" is the short time pattern of the current culture, so only hours and minutes are
            ' kept.
            DocWindowTimeSelection = dtpTime.Value.ToString("t")
        End If

        ' Both triggers need a date and a time and differ only in their messages; any other
        ' trigger value does nothing.
        Select Case (clsCNACurrent.ResidentDocWindowTrigger)

            Case "0" ' Date & Time
                ' Determine if valid.
                If ((DocWindowDateSelection.Length > 0) And (DocWindowTimeSelection.Length > 0)) Then
                    GoToForm(DocWindowDateSelection, DocWindowTimeSelection)
                Else
                    MsgBox("Select a Documentation Window", , "Documentation Window")
                End If

            Case "1"
                ' Determine if valid.
                If (DocWindowDateSelection.Length <= 0) Then
                    MsgBox("Select a Documentation Window Date", , "Documentation Window")
                ElseIf (DocWindowTimeSelection.Length <= 0) Then
                    MsgBox("Select a Documentation Window Time", , "Documentation Window")
                Else
                    GoToForm(DocWindowDateSelection, DocWindowTimeSelection)
                End If

        End Select

    End Sub

    Private Sub GoToForm(ByVal Dt As String, ByVal Tm As String)

        'Disable Form
        Me.FormLock()

        ' Back passes Nothing, so the earlier window selection in clsCNACurrent stays as it was.
        If Not IsNothing(Dt) Then
            clsCNACurrent.ResidentCNADocWindowDateSelection = Dt
            clsCNACurrent.ResidentCNADocWindowTimeSelection = Tm
        End If
        frmResidentCNADocQuestion.DisplayResidentCNADocQuestionForm(CNAData, True)

    End Sub

    'Local implementation of the helper class.
    Private Class ResidentCNADocAnswerDocWindowDTDisplayer
        Private cnadata As clsCNAData

        Sub New(ByVal cnadata As clsCNAData)

            Me.cnadata = cnadata
            'Create the Menu & Form, set the properties, then run it.
            Dim frmRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentCNADocAnswerDocWindowDT))
            frmRunner.SetOnFormDisplay( _
               New FormRunnerEvent(AddressOf OnResidentCNADocAnswerDocWindowDTDisplay))
            'make sure the LastHandler is always set
            frmRunner.SetLastHandler(FormRunner.LastHandler.Close)
            frmRunner.DisplayForm()

        End Sub

        Private Sub OnResidentCNADocAnswerDocWindowDTDisplay( _
           ByVal frmRunner As FormRunner)
            Dim frm As frmResidentCNADocAnswerDocWindowDT = _
               CType(frmRunner.GetForm(), frmResidentCNADocAnswerDocWindowDT)

            ' The runner creates the form itself, so the data reaches the new instance only
            ' through this handler.
            frm.CNAData = cnadata

        End Sub
    End Class


End Class
