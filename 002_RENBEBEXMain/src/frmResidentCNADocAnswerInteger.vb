' Lets the user enter a whole-number answer for one CNA data point on an on-screen keypad, then
' stores it and returns to the question form. A shared entry point builds a private displayer that
' asks the form runner to show this form and hands it the data through a display callback.
' PreDisplay then titles the form and derives an inclusive min*max range from the data point's
' sub-answer type. The keypad, backspace and delete buttons edit the text box's strExternal value,
' and Save validates it before writing it into the current answer collection keyed by data point
' code.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.FormTypes

Public Class frmResidentCNADocAnswerInteger
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.Menu.IMenuResident
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome
    Implements RENBEBEX.Classes.Toolbar.IToolbarChangeResident
    Implements RENBEBEX.Classes.Menu.IMenuUsesAssignment

    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    ''' <summary>
    ''' Holds the range as "min*max" once PreDisplay runs, or stays blank when the data point gives
    ''' no range; ValidateValue reads it.
    ''' </summary>
    Private strValidationOptions As String = ""
    Private frmRunnerBack As FormRunner
    Private CNAData As clsCNAData = New clsCNAData()

#Region "Natural Forms"
    Private Class ResidentCNADocAnswerIntegerFormDisplayer
        Private cnadata As clsCNAData

        Public Sub New(ByVal cnadata As clsCNAData)
            Me.cnadata = cnadata

            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentCNADocAnswerInteger))
            ' The callback puts the data given to the constructor into the shown form's CNAData,
            ' which PreDisplay and saving read.
            runner.SetOnFormDisplay(AddressOf OnResidentCNADocAnswerIntegerFormDisplay)
            runner.SetLastHandler(FormRunner.LastHandler.Close)
            runner.DisplayForm()
        End Sub

        Private Sub OnResidentCNADocAnswerIntegerFormDisplay(ByVal runner As FormRunner)
            Dim frm As frmResidentCNADocAnswerInteger = CType(runner.GetForm(), frmResidentCNADocAnswerInteger)
            frm.CNAData = cnadata

        End Sub
    End Class
#End Region

#Region "Natural Method"

    Public Shared Sub DisplayResidentCNADocAnswerIntegerForm(ByVal cnadata As clsCNAData)
        Dim formDisplayer As ResidentCNADocAnswerIntegerFormDisplayer = New ResidentCNADocAnswerIntegerFormDisplayer(cnadata)
    End Sub

#End Region


    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay

        Me.Text = clsCNAHelper.CNAQuestionHash(CNAData.CNAQuestion_Code).ToString()
        Me.lblDataPoint.Text = clsCNAHelper.ResidentCNADataPointHash(CNAData.CNADataPoint_Code).ToString()
        ' Commas become stars and the first character is dropped, so a sub-answer type of ",0,99"
        ' becomes "*0*99" and then "0*99", which ValidateValue splits into minimum 0 and maximum
        ' 99.
        strValidationOptions = CNAData.CNADataPoint_SubAnswerType.Replace(",", "*")
        If strValidationOptions.Trim.Length > 0 Then
            strValidationOptions = strValidationOptions.Substring(1, strValidationOptions.Length - 1)
        End If

        txtValue.SuppressAutoSIP = True
        RENBEBEX.Classes.Controls.TextBoxExt.HideSIP()

    End Sub
    Public Sub AssignmentChanged() Implements RENBEBEX.Classes.Menu.IMenuUsesAssignment.AssignmentChanged
        clsCNACurrent.CNALog_lbxResidentIndex = -5
        clsCNACurrent.CNALog_ResidentListPageIndex = 0
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Me.ValidateValue() Then PerformSave()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Only a non-empty entry asks for confirmation; an empty one returns straight to the
        ' question form without saving.
        If txtValue.strExternal.Length > 0 Then
            Dim button As MsgBoxResult = MsgBox("Your changes have not been saved.  Are you sure you want to cancel?", MsgBoxStyle.YesNo, "CNA Documentation")
            If button = MsgBoxResult.Yes Then GoToForm()
        Else
            GoToForm()
        End If
    End Sub
    Private Sub ButtonExtClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExt_0.Click, ButtonExt_1.Click, ButtonExt_2.Click, ButtonExt_3.Click, ButtonExt_4.Click, ButtonExt_5.Click, ButtonExt_6.Click, ButtonExt_7.Click, ButtonExt_8.Click, ButtonExt_9.Click, ButtonExt_Dec.Click
        Dim btnNumber As RENBEBEX.Classes.Controls.ButtonExt = sender
        ' Each keypad button carries its character in its Tag, which is appended to the current
        ' entry after focus moves to the text box.
        Dim Value As String = btnNumber.Tag
        If Not txtValue.Focused Then txtValue.Focus()
        FormLock()
        txtValue.strExternal += Value
        FormUnlock()
    End Sub
    Private Sub btnBackSpace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackSpace.Click
        ' With one character or none left, the entry is cleared rather than cut, so Substring
        ' never gets a negative length.
        If txtValue.strExternal.Length > 1 Then
            txtValue.strExternal = txtValue.strExternal.Substring(0, txtValue.strExternal.Length - 1)
        Else
            txtValue.strExternal = ""
        End If
    End Sub

    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel.Click
        txtValue.strExternal = ""
    End Sub
    Private Sub PerformSave()
        ' Any earlier answer for this data point is removed before adding, so the collection keeps
        ' one answer per data point code and Add never meets an existing key.
        If Not clsCNACurrent.ResidentCNACurrentAnswerCollection.ContainsKey(CNAData.CNADataPoint_Code) Then
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Add(CNAData.CNADataPoint_Code, txtValue.strExternal)
        Else
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Remove(CNAData.CNADataPoint_Code)
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Add(CNAData.CNADataPoint_Code, txtValue.strExternal)
        End If
        GoToForm()
    End Sub
    Private Sub GoToForm()
        FormLock()
        ' Both saving and cancelling end here, passing the same data back to the question form.
        frmResidentCNADocQuestion.DisplayResidentCNADocQuestionForm(CNAData, True)
    End Sub

    Private Function ValidateValue() As Boolean

        Dim bolResult As Boolean = False

        ' An empty entry passes unless the activation type is "1", in which case a value is
        ' required.
        If txtValue.strExternal = "" Then
            If CNAData.CNADataPoint_ActivationType <> "1" Then
                bolResult = True
            Else
                MsgBox("Please enter a value before saving.", MsgBoxStyle.OkOnly, "Missing Information")
            End If
        Else
            Dim txtVal As Integer
            ' Parsing reads the text box's Text, not strExternal; a decimal or a number too large
            ' for Integer fails here.
            If Not Integer.TryParse(txtValue.Text, txtVal) Then
                MsgBox("Please enter a whole number.", MsgBoxStyle.OkOnly, "Invalid Value")
                txtValue.SelectAll()
                Return False
            End If
            ' A blank sub-answer type gives no range, so any whole number passes.
            If strValidationOptions.Trim.Length = 0 Then Return True
            Dim sValueSpan As String = strValidationOptions
            Dim sValues() As String = sValueSpan.Split("*")
            Dim iMinVal As Integer = sValues(0)
            Dim iMaxVal As Integer = sValues(1)
            ' Both bounds are inclusive: with "0*99", 0 and 99 pass while 100 fails.
            If txtVal >= iMinVal And txtVal <= iMaxVal Then
                bolResult = True
            Else
                ' For an out-of-range value, the range is set on the text box only while the text
                ' is reassigned through strExternal, then cleared, and the function returns False.
                txtValue.ValidationOptions = strValidationOptions
                txtValue.strExternal = txtValue.Text
                txtValue.ValidationOptions = ""
                txtValue.SelectAll()
            End If
        End If
        Return bolResult

    End Function
End Class
