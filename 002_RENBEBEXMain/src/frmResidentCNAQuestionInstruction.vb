' Shows one CNA question's instruction text, with the question description as the window title.
' The shared entry point builds a private displayer that stores both strings, gets the form's
' FormRunner, registers a display callback and then displays the form. The callback copies the
' strings onto the form instance. PreDisplay puts whatever InstructionText holds at that moment
' into the text box.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Menu

Public Class frmResidentCNAQuestionInstruction
    Inherits FormExt
    Implements IFormPreDisplay, IMenuStandard, IMenuResident, IToolbarHome, IToolbarChangeResident

    ''' <summary>
    ''' Set by the displayer's callback and read by PreDisplay.
    ''' </summary>
    Dim InstructionText As String

    Public Sub New()
        MyBase.new()
        InitializeComponent()
    End Sub

    Public Shared Sub DisplayResidentCNAQuestionInstructionForm(ByVal QuestionDesc As String, ByVal InstructionText As String)
        ' The displayer does all its work in its constructor, so the variable is never used
        ' afterwards.
        Dim form As New ResidentCNAQuestionInstructionFormDisplayer(QuestionDesc, InstructionText)
    End Sub

    Private Class ResidentCNAQuestionInstructionFormDisplayer
        Private InstructionText As String
        Private QuestionDesc As String
        ''' <summary>
        ''' Saves the strings before registering the callback, so the callback can read them when
        ''' the runner invokes it.
        ''' </summary>
        Sub New(ByVal QuestionDesc As String, ByVal InstructionText As String)
            Me.InstructionText = InstructionText
            Me.QuestionDesc = QuestionDesc
            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentCNAQuestionInstruction))
            runner.SetOnFormDisplay(AddressOf OnResidentCNAQuestionInstructionFormDisplay)
            runner.SetLastHandler(FormRunner.LastHandler.HideAndShow)
            runner.DisplayForm()
        End Sub

        Private Sub OnResidentCNAQuestionInstructionFormDisplay(ByVal formRunner As FormRunner)
            ' Casts the runner's form to this class so that it can reach the private
            ' InstructionText field.
            With CType(formRunner.GetForm(), frmResidentCNAQuestionInstruction)
                .InstructionText = Me.InstructionText
                .Text = Me.QuestionDesc
            End With
        End Sub
    End Class

    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        txtInstruction.Text = InstructionText
        txtInstruction.BackColor = Color.White
        txtInstruction.BackColor = Color.FromArgb(255, 255, 255)
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Locks the form before it closes.
        FormLock()
        Me.Close()
    End Sub
End Class
