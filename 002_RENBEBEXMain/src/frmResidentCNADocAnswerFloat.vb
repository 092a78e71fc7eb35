' Collects a decimal answer for one CNA data point from an on-screen keypad, checks it against an
' optional min/max range taken from the data point's sub-answer type, and stores it in the shared
' current-answer collection. The nested displayer opens the form through its FormRunner and, in
' the display callback, assigns the CNA data that PreDisplay reads to set the title, label and
' range. Save calls ValidateValue first, which rewrites the entry to a two-decimal form and checks
' the range; only on success does PerformSave store the answer. Save and confirmed cancel both end
' in GoToForm, which locks the form and opens the question form for the same CNA data.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls

Public Class frmResidentCNADocAnswerFloat
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.Menu.IMenuResident, RENBEBEX.Classes.Toolbar.IToolbarHome, RENBEBEX.Classes.Toolbar.IToolbarChangeResident, RENBEBEX.Classes.Menu.IMenuUsesAssignment

    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    ''' <summary>
    ''' After PreDisplay this holds the range as "min*max", or stays empty when the data point has
    ''' no sub-answer type. ValidateValue splits it on "*".
    ''' </summary>
    Private strValidationOptions As String = ""

    Private frmRunnerBack As RENBEBEX.Classes.FormRunner

    ''' <summary>
    ''' Starts as an empty instance and is replaced by the displayer's callback with the data passed
    ''' to DisplayResidentCNADocAnswerFloatForm.
    ''' </summary>
    Private CNAData As New clsCNAData

#Region "FormRunner"

    ''' <summary>
    ''' All work happens in the constructor, so callers need only create an instance; the stored
    ''' cnadata outlives it for the display callback.
    ''' </summary>
    Private Class ResidentCNADocAnswerFloatFormDisplayer
        Private cnadata As clsCNAData

        Public Sub New(ByVal cnadata As clsCNAData)
            Me.cnadata = cnadata

            Dim frmRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentCNADocAnswerFloat))
            frmRunner.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnResidentCNADocAnswerFloatFormDisplay))
            frmRunner.SetLastHandler(FormRunner.LastHandler.Close)
            frmRunner.DisplayForm()
        End Sub

        Private Sub OnResidentCNADocAnswerFloatFormDisplay(ByVal formRunner As RENBEBEX.Classes.FormRunner)
            Dim frm As frmResidentCNADocAnswerFloat = formRunner.GetForm()

            frm.CNAData = cnadata
        End Sub
    End Class

    Public Shared Sub DisplayResidentCNADocAnswerFloatForm(ByVal cnadata As clsCNAData)
        Dim displayer As New frmResidentCNADocAnswerFloat.ResidentCNADocAnswerFloatFormDisplayer(cnadata)
    End Sub

#End Region

#Region "IMenuStandard, IMenuResident, IToolbarHome, IToolbarChangeResident Implementation"

    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay

        Me.Text = clsCNAHelper.CNAQuestionHash(Me.CNAData.CNAQuestion_Code).ToString

        lblDataPoint.Text = clsCNAHelper.ResidentCNADataPointHash(Me.CNAData.CNADataPoint_Code).ToString

        ' Parse out min and max values
        strValidationOptions = Me.CNAData.CNADataPoint_SubAnswerType.Replace(",", "*")

        If strValidationOptions.Trim.Length > 0 Then

            ' Drops two characters from each end after commas became "*". For example, "((0,10))"
            ' becomes "((0*10))", and Substring(2, 8 - 4) gives "0*10". A non-blank value needs at
            ' least four characters for this to succeed.
            Me.strValidationOptions = Me.strValidationOptions.Substring(2, Me.strValidationOptions.Length - 4)

            txtValue.ValidationOptions = Me.strValidationOptions
            txtValue.Validation = ""

        End If

        ' Entry comes from the form's keypad buttons, so the SIP is suppressed and hidden.
        txtValue.SuppressAutoSIP = True

        TextBoxExt.HideSIP()

    End Sub

    Public Sub AssignmentChanged() Implements RENBEBEX.Classes.Menu.IMenuUsesAssignment.AssignmentChanged
        ' A change of assignment resets the stored resident list index and page to their starting
        ' values.
        clsCNACurrent.CNALog_lbxResidentIndex = -5
        clsCNACurrent.CNALog_ResidentListPageIndex = 0
    End Sub

#End Region

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ValidateValue() Then
            PerformSave()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Confirmation is asked only when something has been entered; an empty box returns at
        ' once.
        If txtValue.strExternal.Length > 0 Then
            Dim Results As MsgBoxResult
            Results = MsgBox("Your changes have not been saved.  Are you sure you want to cancel?", MsgBoxStyle.YesNo, "CNA Documentation")
            If Results = MsgBoxResult.Yes Then
                GoToForm()
            End If
        Else
            GoToForm()
        End If

    End Sub

    ''' <summary>
    ''' Each button's Tag holds the character it appends. A second "." is refused, so the text holds
    ''' at most one decimal point.
    ''' </summary>
    Private Sub ButtonExtClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExt_0.Click, ButtonExt_1.Click, ButtonExt_2.Click, ButtonExt_3.Click, ButtonExt_4.Click, ButtonExt_5.Click, ButtonExt_6.Click, ButtonExt_7.Click, ButtonExt_8.Click, ButtonExt_9.Click, ButtonExt_Dec.Click

        Dim btn As ButtonExt = CType(sender, ButtonExt)
        Dim i As String = CStr(btn.Tag)
        If Not txtValue.Focused Then txtValue.Focus()
        Me.FormLock()
        If i = "." AndAlso txtValue.Text.IndexOf(".") >= 0 Then
            MsgBox("Invalid entry. Cannot enter more than one decimal point.", , "Invalid entry")
            Me.FormUnlock()
        Else
            txtValue.Text = txtValue.Text & i
            Me.FormUnlock()
        End If

    End Sub

    Private Sub btnBackSpace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackSpace.Click
        ' Removes the last character; with one or no characters left, the box is simply emptied.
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

        Dim CurrentValue As String = txtValue.strExternal

        ' An empty entry passes validation only where the data point is not required. It is
        ' stored as "", as the integer form does, so it replaces an earlier answer.
        Dim strAnswerVal As String = ""
        If CurrentValue.Length > 0 Then
            ' ValidateValue has already rewritten the entry in "F" form, so parsing it again and
            ' formatting with "F" keeps the same value.
            Dim DA As Double = CDbl(CurrentValue)
            strAnswerVal = DA.ToString("F")
        End If

        ' Removing before adding replaces an earlier answer for this data point instead of adding
        ' a duplicate key.
        If Not clsCNACurrent.ResidentCNACurrentAnswerCollection.ContainsKey(CNAData.CNADataPoint_Code) Then
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Add(CNAData.CNADataPoint_Code, strAnswerVal)
        Else
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Remove(CNAData.CNADataPoint_Code)
            clsCNACurrent.ResidentCNACurrentAnswerCollection.Add(CNAData.CNADataPoint_Code, strAnswerVal)
        End If

        Me.GoToForm()

    End Sub

    Private Sub GoToForm()
        FormLock()
        frmResidentCNADocQuestion.DisplayResidentCNADocQuestionForm(CNAData, True)
    End Sub

    Private Function ValidateValue() As Boolean

        Dim returnValue As Boolean = False
        Dim ParsedTime() As String

        ' An empty entry is accepted unless the activation type is "1".
        If Me.txtValue.strExternal = "" Then
            If CNAData.CNADataPoint_ActivationType <> "1" Then
                returnValue = True
            Else
                MsgBox("Please enter a value before saving.", , "Missing Information")
            End If
        Else

            Dim strHour As String
            Dim strValue As String
            Dim CurrentValue As Double = CDbl(0)
            ' A fractional part is padded or cut to two digits. "3.456" gives "3.45", ".5" gives
            ' "0.50", and "7." gives "7.00".
            ParsedTime = Me.txtValue.Text.Split("."c)
            Select Case ParsedTime.Length
                Case 0
                    CurrentValue = CDbl(Me.txtValue.Text)
                Case 1
                    CurrentValue = CDbl(ParsedTime(0))
                Case Else

                    If ParsedTime(0).Length = 0 Then
                        strHour = "0"
                    Else
                        strHour = ParsedTime(0)
                    End If

                    If ParsedTime(1).Length = 0 Then
                        strValue = "00"
                    ElseIf ParsedTime(1).Length = 1 Then
                        strValue = ParsedTime(1) + "0"
                    Else
                        strValue = ParsedTime(1).Substring(0, 2)
                    End If

                    CurrentValue = CDbl(strHour + "." + strValue)

            End Select

            ' Writes the normalised value back, so PerformSave and the range check use the same
            ' number.
            Me.txtValue.strExternal = CurrentValue.ToString("F")

            Dim valMin As Integer
            Dim valMax As Integer

            Dim ValParsed() As String = strValidationOptions.Split("*"c)

            ' A blank sub-answer type gives no range, so any entered value passes.
            If strValidationOptions.Trim.Length = 0 Then
                returnValue = True
            Else
            ' The bounds are whole numbers, and both ends are inclusive. With "0*10", 10.00 passes
            ' and 10.01 fails.
            valMin = CInt(ValParsed(0))
            valMax = CInt(ValParsed(1))

            If CurrentValue >= valMin And CurrentValue <= valMax Then
                txtValue.strExternal = CurrentValue.ToString("F")
                returnValue = True
            Else
                ' On failure, the box gets Float validation and the range before the value is
                ' written back. The options are then cleared and the text selected so the user can
                ' retype it.
                txtValue.Validation = "Float"
                txtValue.ValidationOptions = strValidationOptions
                txtValue.strExternal = CurrentValue.ToString("F")
                txtValue.ValidationOptions = ""
                txtValue.SelectAll()
            End If
            End If

        End If

        ' Validation settings are cleared on every path, so later keypad entry is not validated
        ' until the next save.
        txtValue.Validation = ""
        txtValue.ValidationOptions = ""

        Return returnValue

    End Function

End Class
