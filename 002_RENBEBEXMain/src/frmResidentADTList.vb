' Loads one resident's ADT entries from the server and lists them with a date and an action
' column, showing extra fields for the selected entry in labels below. DisplayForm creates a
' FormOpener, whose display callback copies the runTrans flag onto the form. PreDisplay then runs
' the ResidentADTQuery transaction only when that flag is set. The response either fills the list
' or shows a no-results message. Selecting a row updates the labels and DetailRow, which the Next
' button and item activation both pass to frmResidentADTDetail.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Toolbar

Public Class frmResidentADTList : Inherits FormExt : Implements IFormPreDisplay, IFormReusable
    Implements IMenuStandard, IToolbarHome, IToolbarChangeResident


    ''' <summary>
    ''' Positions of values in the query response; NumFields is the response parameter count (4).
    ''' </summary>
    Public Enum ResidentADTInfoResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        ResidentData
        NumFields
    End Enum

    ''' <summary>
    ''' Column positions within each returned row; NumFields (15) sizes the rows requested in the
    ''' transaction.
    ''' </summary>
    Private Enum enumRow
        ResidentADT_ID
        Facility_Desc
        Unit_Desc
        Room_Desc
        Bed_Desc
        Physician
        Notes
        ResidentADT_Type
        Action
        Requester
        ADT_Date
        ADT_ShortDate
        Entry_Date
        ADT_From
        ADT_To
        NumFields
    End Enum

    Private strNoResultsPt As String = "No results found."

    Private DetailRow As Row
    ''' <summary>
    ''' Defaults to True, so the query still runs if the form is shown without going through
    ''' FormOpener.
    ''' </summary>
    Private runTrans As Boolean = True


    Public Sub New()
        Me.InitializeComponent()

        lbxResidentADT.Columns = New Columns
        lbxResidentADT.Columns.Add(New ColumnTextSimple("Date", 11, 100))
        ' The Action column gets the list width minus 126: the 100-wide Date column plus a further
        ' 26.
        lbxResidentADT.Columns.Add(New ColumnTextSimple("Action", 8, Me.lbxResidentADT.Width - 126))
    End Sub

    Public Shared Sub DisplayForm(ByVal runTrans As Boolean)
        ' The constructor does all the work; the opener is reached afterwards only through the
        ' callback it registers.
        Dim opener As New FormOpener(runTrans)
    End Sub

    Private Class FormOpener

        Private runTrans As Boolean

        Public Sub New(ByVal runTrans As Boolean)
            Me.runTrans = runTrans
            Dim formRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentADTList))
            ' The callback sets runTrans on the form instance the runner supplies, so each display
            ' can choose whether to re-query.
            formRunner.SetOnFormDisplay(New FormRunnerEvent(AddressOf Me.OnFormDisplay))
            formRunner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim frm As frmResidentADTList = CType(formRunner.GetForm(), frmResidentADTList)
            frm.runTrans = runTrans
        End Sub

    End Class

    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed
    End Sub

    ''' <summary>
    ''' When runTrans is False nothing is reloaded, and the list and labels are left as they are.
    ''' </summary>
    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        If runTrans Then
            Me.PerformResidentADTQuery()
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.FormLock()
        frmResidentSummary.DisplayForm()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.FormLock()
        frmResidentADTDetail.DisplayForm(Me.DetailRow)
    End Sub

    Private Sub SetDetailRow(ByVal row As Row)
        Me.DetailRow = row
    End Sub

    Private Sub RebuildDetailData(ByVal row As Row)
        Me.lblGrayFromValue.Text = row.Item(enumRow.ADT_From)
        Me.lblGrayToValue.Text = row.Item(enumRow.ADT_To)
        Me.lblGrayEntryByValue.Text = row.Item(enumRow.Requester)
        Me.lblGrayEntryOnValue.Text = row.Item(enumRow.Entry_Date)
    End Sub

    Private Sub PerformResidentADTQuery()
        PrepareForTrans()
        ' Three request parameters: slot 2 carries the resident ID and slot 3 is a row list of 50
        ' by 15 fields.
        Dim trans As New Transaction("ResidentADTQuery", _
                                      3, _
                                      ResidentADTInfoResponseParams.NumFields)
        trans.setParameter(2, Me.ResidentBar.Resident_ID)
        trans.setParamIn(3, New ParamList(50, enumRow.NumFields))

        trans.run(Me, AddressOf Me.ResidentADTQueryResponse)
    End Sub

    Private Sub ResidentADTQueryResponse(ByVal trans As Transaction)
        ' The error code is checked before the session status, and FinishedTrans is called on
        ' every exit path.
        If trans.getErrorCode <> "0" Then
            FinishedTrans()
            If trans.getErrorText <> "" Then
                MsgBox("Resident search failed - error was: " & _
                    trans.getErrorText())
            Else
                MsgBox("Resident search failed - unknown error")
            End If
            Return
        End If
        ' A session status of "3" is treated as denied permission, and the user is sent back to
        ' the summary form.
        If trans.getSessionInvalid = "3" Then
            FinishedTrans()
            MainHelper.PermissionDenied(trans.getErrorText)
            Me.FormLock()
            frmResidentSummary.DisplayForm()
        Else
            Dim iADT_List As List = CType(trans.getParameter(ResidentADTInfoResponseParams.ResidentData), List)
            ' Next is enabled only when rows exist, because it passes DetailRow on to the detail
            ' form.
            If iADT_List.Count <> 0 Then
                lbxResidentADT.List = iADT_List
                lbxResidentADT.ClickItem(0)
                lbxResidentADT.Focus()
                Me.btnNext.Enabled = True
            Else
                ' DetailRow is not cleared here, so it may still hold a row from an earlier
                ' result.
                lbxResidentADT.DisplayHelperText(strNoResultsPt)
                Me.lblGrayFromValue.Text = ""
                Me.lblGrayToValue.Text = ""
                Me.lblGrayEntryByValue.Text = ""
                Me.lblGrayEntryOnValue.Text = ""
                Me.btnNext.Enabled = False
            End If
            FinishedTrans()
        End If
    End Sub

    Private Sub lbxRt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxResidentADT.SelectedIndexChanged
        Dim iRowPointer As Integer = CType(e, ItemEventArgs).iRowPointer
        ' A negative pointer means nothing is selected, so the labels and DetailRow keep their
        ' current values.
        If iRowPointer < 0 Then Return
        Dim row As Row = Me.lbxResidentADT.List.Item(iRowPointer)
        Me.RebuildDetailData(row)
        Me.SetDetailRow(row)
    End Sub

    ''' <summary>
    ''' This opens the same detail form as Next, but it does not check whether btnNext is enabled.
    ''' </summary>
    Private Sub lbxRt_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxResidentADT.ItemActivated
        Me.FormLock()
        frmResidentADTDetail.DisplayForm(Me.DetailRow)
    End Sub
End Class
