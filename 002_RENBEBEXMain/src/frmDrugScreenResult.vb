Imports RENBEBEX.Classes
Partial Public Class frmDrugScreenResult
    Inherits Classes.Controls.FormExt
    Implements Classes.Menu.IMenuStandard
    Implements Classes.FormTypes.IFormPreDisplay
    Implements Classes.FormTypes.IFormReusable
    Implements Classes.Toolbar.IToolbarHome

    ' Description : Displays results of the drug screening


    Public Shared Sub ScreenDrugs(ByVal MedIDList As String)
        ' The instance is not kept, because its constructor does all the work of showing the form.
        Dim InfoOpener As New InfoOpener(MedIDList)
    End Sub

    ''' <summary>
    ''' List of MedIDs to screen
    ''' </summary>
    ''' <remarks>Set from the calling FormRunner handler</remarks>
    Private MedIDList As String

    '' enum facilitates using legible names for columns 
    Private Enum colResults
        Severity = 0
        Drugs = 1
        Details = 2
    End Enum

    ''' <summary>
    ''' DrugScreenQueryResponse keeps the DUR info in col#0 even if hidden for later use
    ''' </summary>
    ''' <remarks></remarks>
    Private Class ColumnDUR
        Inherits Classes.Table.ColumnImageRowBased

        Public Overrides Function RetrieveExternal(ByVal row As Classes.Table.Row) As String
            Dim str As String
            ' The icon file name comes from the severity value in column 0, so a severity of 2
            ' gives "IconDur2.gif".
            str = "IconDur" & row(CInt(colResults.Severity)) & ".gif"
            Return str
        End Function
    End Class

    ''' <summary>
    ''' Gets information passed into it by this form, and uses it to prepare the 
    ''' FormRunner that displays this form.  Created only to keep all of the complicated
    ''' events and delegate code close together.
    ''' </summary>
    ''' <remarks></remarks>
    Private Class InfoOpener
        Sub New(ByVal MedIDList As String)
            Me.MedIDList = MedIDList
            Dim formRunner As Classes.FormRunner
            formRunner = Classes.FormRunner.GetFormRunner(GetType(frmDrugScreenResult))
            ' 050609 drop into the select screen if EXIT pressed
            formRunner.SetLastHandler(Classes.FormRunner.LastHandler.HideAndShow)
            ' The handler is registered before DisplayForm so it is in place when the form is
            ' shown.
            formRunner.SetOnFormDisplay(AddressOf OnResultFormDisplay)
            formRunner.DisplayForm()
        End Sub

        Private Sub OnResultFormDisplay(ByVal formRunner As RENBEBEX.Classes.FormRunner)
            Dim frmDrugResult As frmDrugScreenResult
            frmDrugResult = DirectCast(formRunner.GetForm(), frmDrugScreenResult)
            ' This copies the opener's list into the form instance that the runner shows, so the
            ' query uses it.
            frmDrugResult.MedIDList = Me.MedIDList
        End Sub

        Private MedIDList As String
    End Class     

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' ug. The columns have to be added in code since the Collection Editor
        ' isn't available in the VS.Net designer for Compact .Net.
        '
        Me.lbxResults.Columns = New Classes.Table.Columns
        ' ColumnDUR must be added first so that it sits at index colResults.Severity (0), where
        ' the next line looks it up.
        Me.lbxResults.Columns.Add(New ColumnDUR)
        AddHandler Me.lbxResults.Columns(colResults.Severity).ColumnMouseEvent, AddressOf Me.DUR_ColumnMouseEvent
        Me.lbxResults.Columns.Add(New Classes.Table.ColumnTextSimple("Drugs", colResults.Drugs))
        ' The last 41 pixels are left for the severity icon column; with the designer width of 232
        ' the Drugs column gets 191.
        Me.lbxResults.Columns(colResults.Drugs).ColumnWidth = Me.lbxResults.Width - 41
    End Sub

#End Region

#Region "Backend"

    Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        ' Details stays disabled until a query returns at least one row.
        btnDetails.Enabled = False

        Call PerformDrugScreenQuery()
    End Sub

    Private Sub PerformDrugScreenQuery()
        Call SetDURHelper("")               ' suppress prior results in case of failure
        PrepareForTrans(strSearching)
        Dim t As New Classes.Comm.Transaction("DrugScreenQuery", 3, 4)
        t.setParameter(2, MedIDList)
        t.setParamIn(3, New Classes.Comm.ParamList(13, 3))
        t.run(Me, AddressOf Me.DrugScreenQueryResponse)
    End Sub

    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."

    Private Sub DrugScreenQueryResponse(ByVal trans As Classes.Comm.Transaction)
        If trans.getErrorCode = "0" Then
            Dim results As Classes.Table.List
            results = CType(trans.getParameter(3), Classes.Table.List)
            ' With no rows the Details button stays disabled and the list shows only the helper
            ' message.
            If (results.Count > 0) Then
                Me.btnDetails.Enabled = True
                Me.lbxResults.List = results
                Call Me.lbxResults.ClickItem(0) ' select up the first item
                Me.lbxResults.Focus()           ' necessary when return from drug detail
            Else
                Call SetDURHelper(strNoResults)
            End If
        Else
            If trans.getErrorText <> "" Then
                MsgBox("Drug Screening failed - error was: " & trans.getErrorText)
            Else
                MsgBox("Drug Screening failed - unknown error")
            End If
        End If
        ' This runs on success and on both failure paths, to pair with PrepareForTrans.
        Call FinishedTrans()
    End Sub

    Private Sub SetDURHelper(ByVal strText As String)
        Call lbxResults.DisplayHelperText(strText)
    End Sub

    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        ' A SelectedRow of -1 means nothing is selected, which is the designer's starting value.
        If (lbxResults.SelectedRow < 0) Then
            Exit Sub
        End If

        If (Not IsNothing(lbxResults.List)) Then
            Call HandleDetails()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub HandleDetails()
        If Me.txtDetails.Visible Then
            Me.txtDetails.Visible = False
            Me.btnDetails.Text = "Details"
            Me.lbxResults.Visible = True
            Me.txtDetails.Text = ""                     ' don't want to wait to see the previous text
        Else
            Dim selectedItem As Classes.Table.Row
            selectedItem = Me.lbxResults.List(Me.lbxResults.SelectedRow)
            Me.txtDetails.Visible = True
            Me.btnDetails.Text = "Results"              ' special handling - toggles back to results
            Me.lbxResults.Visible = False
            ' Details is read from the row itself, not from a display column, since only Severity
            ' and Drugs columns are added.
            Me.txtDetails.Text = selectedItem(colResults.Details)
        End If
    End Sub

    ''' <summary>
    ''' A reused form always opens on the list, never on the last details text.
    ''' </summary>
    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
        Me.txtDetails.Visible = False               ' Don't even wait to see the previous text
        Me.btnDetails.Text = "Details"
        Me.lbxResults.Visible = True
        Me.txtDetails.Text = ""                     ' don't let the user see the details text when going back to list
    End Sub

    Private Sub DUR_ColumnMouseEvent(ByVal sender As Object, ByVal e As RENBEBEX.Classes.Table.ColumnMouseEventArgs)

        Dim selectedItem As Classes.Table.Row
        selectedItem = Me.lbxResults.List(Me.lbxResults.SelectedRow)

        ' Tapping the severity icon toggles the same view as the Details button.
        e.Cancel = True
        Me.HandleDetails()

    End Sub
#End Region

#Region "Menu"

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        FormLock()
        Classes.FormRunner.DisplayForm(GetType(frmDrugScreenSelect))
    End Sub

#End Region

End Class
