' Lists a resident's diagnoses in a paged table, shows the details of the selected one, and lets
' the user add, open, activate or inactivate, and reorder diagnoses through server transactions.
' PreDisplay and the Active radio button start a fresh query at page 0, and its response fills the
' table. Further pages are requested through the table's additional-rows callback and appended to
' the table. Selecting a row copies it into the detail labels and into DetailRow, which the
' toggle, reorder and detail-form actions then read. The permission strings from the query
' response gate the add and detail actions, and an empty string means allowed.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls


''' <summary>
''' The sequence arrow columns reach this form through TopLevelControl and call
''' PerformResidentDiagnosisReorder, so the table must stay hosted directly on this form.
''' </summary>
Public Class frmResidentDiagnosisList
    Implements FormTypes.IFormPreDisplay
    Implements FormTypes.IFormReusable
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements Toolbar.IToolbarHome
    Implements Toolbar.IToolbarChangeResident

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

		lbxDiagnosis.Columns = New Table.Columns()
		lbxDiagnosis.Columns.Add(New ColumnPrimary())
		lbxDiagnosis.Columns.Add(New Table.ColumnTextSimple("ICD9", 2, 45))
		lbxDiagnosis.Columns.Add(New Table.ColumnTextSimple("Description", 1))
		' Columns(2) is the Description column, added third after the primary icon and the code
		' column, so it takes the table width less 128.
		lbxDiagnosis.Columns(2).ColumnWidth = lbxDiagnosis.Width - 128
		lbxDiagnosis.Columns.Add(New ColumnSequenceUp())
		lbxDiagnosis.Columns.Add(New ColumnSequenceDown())

	End Sub

	Const InactivateText As String = "Inactivate"

	''' <summary>
	''' Rows returned by the query are indexed by these ordinals, from 0 to 11. NumFields is 12, the
	''' same field count requested by ParamList(50, 12) in PerformDiagnosisQuery. Inserting or
	''' reordering members changes which field every row read gets.
	''' </summary>
	Enum DiagnosisQueryColumns
		ResidentDiagnosis_ID
		ICD9_Code_Desc
		ICD9_Code
		ResidentDiagnosis_Comment
		ResidentDiagnosis_DateIdentified
		ResidentDiagnosis_DateInactivated
		Physician_ID
		Physician_Name
		ResidentDiagnosis_SequenceNumber
		ResidentDiagnosis_Status
		ResidentDiagnosis_Primary
		Move
		NumFields
	End Enum

	''' <summary>
	''' These are the indexes into the query response. Data is 6, the same slot that
	''' PerformDiagnosisQuery fills with setParamIn(6, ...).
	''' </summary>
	Enum ResidentDiagnosisResponseParams
		ErrorCode
		ErrorText
		SessionStatus
		NumRows
		MoreFlag
		AddPermissionStr
		Data
		ReadPermissionStr
		NumFields
	End Enum

	Private strSearching As String = "Search in progress..."
	Private strNoResults As String = "No results found."
	Private DetailRow As Table.Row
	Private runTrans As Boolean = False
	Private moreFlag As Boolean = False
	Private pageNumber As Integer = 0
	Private newFormNeeded As Boolean = False

	''' <summary>
	''' An empty string grants the action. Any other value comes from the last query response and is
	''' shown through PermissionDenied.
	''' </summary>
	Private addPermissionStr As String = ""
	Private readPermissionStr As String = ""


	Public Shared Sub DisplayForm()
		Dim fo As New FormOpener()
    End Sub

	Private Class FormOpener
		Public Sub New()
			Dim fr As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentDiagnosisList))
			fr.SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
            fr.DisplayForm()
		End Sub

		Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim fr As frmResidentDiagnosisList = formRunner.GetForm()
		End Sub

	End Class

	Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed
	End Sub

    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        NewResidentDiagnosisQuery()
    End Sub

	Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
		FormLock()

		frmResidentSummary.DisplayForm()
	End Sub

	Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
		ShowDxDetailForm()
	End Sub

	Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
		If addPermissionStr = "" Then
			FormLock()
			frmResidentDiagnosisDetail.DisplayForm()
		Else
			PermissionDenied(addPermissionStr)
		End If
	End Sub

	''' <summary>
	''' The Loading check skips the query while the form is being set up, because PreDisplay already
	''' runs the first query.
	''' </summary>
	Private Sub rdoActiveDx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoActiveDx.CheckedChanged
        If Not Loading Then
            NewResidentDiagnosisQuery()
        End If
	End Sub

	Private Sub btnInactivate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInactivate.Click
		' The toggle acts on DetailRow, so it needs a selected row.
		If lbxDiagnosis.SelectedRow < 0 Then
			Return
		End If

		PerformResidentDiagnosisToggleActive()
	End Sub

	Private Sub lbxDiagnosis_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbxDiagnosis.SelectedIndexChanged
        Dim itemnum As Integer = lbxDiagnosis.SelectedRow
        ' A negative SelectedRow means nothing is selected, so the detail panel and DetailRow keep
        ' their previous values.
        If itemnum < 0 Then
            Exit Sub
        End If

        Dim row As Table.Row = lbxDiagnosis.List.Item(itemnum)
        RebuildDetailData(row)
        SetDetailRow(row)
	End Sub

	Private Sub lbxDiagnosis_ItemActivated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxDiagnosis.ItemActivated
        ShowDxDetailForm()
	End Sub

	''' <summary>
	''' The detail form receives DetailRow. This is the last row passed to SetDetailRow, either by a
	''' selection change or by the first-page load.
	''' </summary>
	Private Sub ShowDxDetailForm()
		If readPermissionStr = "" Then
			FormLock()

			frmResidentDiagnosisDetail.DisplayForm(DetailRow)
		Else
			PermissionDenied(readPermissionStr)
		End If
	End Sub

	Private Sub SetDetailRow(ByVal row As Table.Row)
		DetailRow = row
	End Sub

	Private Sub RebuildDetailData(ByVal row As Table.Row)
        lblGrayDateActiveValue.Text = row(DiagnosisQueryColumns.ResidentDiagnosis_DateIdentified)
        lblGrayDateInactiveValue.Text = row(DiagnosisQueryColumns.ResidentDiagnosis_DateInactivated)
        ' Status "0" is treated as active, so the button offers to inactivate it. The toggle
        ' response writes "1" after inactivating and "0" after activating.
        If row(DiagnosisQueryColumns.ResidentDiagnosis_Status) = "0" Then
            btnInactivate.Text = InactivateText
        Else
            btnInactivate.Text = "Activate"
        End If
        lblGrayComments.Text = "Comments:"
        lblGrayCommentsValue.Text = row(DiagnosisQueryColumns.ResidentDiagnosis_Comment)
    End Sub

    ''' <summary>
    ''' This starts a fresh listing. PrepareForTrans runs before the transaction, and the page
    ''' resets to 0. The criteria are rebuilt so that later pages and reorders reuse the same
    ''' resident and active filter. The filter is "1" when the Active radio button is checked and
    ''' "0" otherwise.
    ''' </summary>
    Private Sub NewResidentDiagnosisQuery()
        PrepareForTrans()
        pageNumber = 0
        ResDiagnosisCriteria.Clear()
        ResDiagnosisCriteria.Add("Resident_SysID", ResidentBar.Resident_ID)
        ResDiagnosisCriteria.Add("Active", IIf(rdoActiveDx.Checked, "1", "0"))
        PerformDiagnosisQuery()
    End Sub

    Private DxPageNumber As Integer = 0
    Private ResDiagnosisCriteria As Hashtable = New Hashtable()

    Private Sub PerformDiagnosisQuery()
        ' Parameters are set by position: the page at 2, the resident at 3, the active filter at
        ' 4, and the data list at 6.
        Dim trans As Comm.Transaction = New Comm.Transaction("ResidentDiagnosisQuery", 5, 8)
        trans.setParameter(2, pageNumber) ' Page Number
        trans.setParameter(3, ResDiagnosisCriteria("Resident_SysID"))
        trans.setParameter(4, ResDiagnosisCriteria("Active"))
        trans.setParamIn(6, New Comm.ParamList(50, 12)) ' Data
        trans.run(Me, AddressOf DiagnosisQueryResponse)
    End Sub

	''' <summary>
	''' Every return path calls FinishedTrans, to balance the PrepareForTrans that started the query
	''' or reorder chain.
	''' </summary>
	Private Sub DiagnosisQueryResponse(ByVal trans As Comm.Transaction)
		If trans.getErrorCode() <> "0" Then
			FinishedTrans()	  'clean up the status flag for transactions

			If trans.getErrorText() <> "" Then
                MsgBox("Diagnosis search failed - error was: " + trans.getErrorText())
            Else
                MsgBox("Diagnosis search failed - unknown error")
            End If
            Return
        End If

		' The permissions are refreshed on every page, so the most recent response decides whether
		' add and detail are allowed.
		addPermissionStr = trans.getParameter(ResidentDiagnosisResponseParams.AddPermissionStr).ToString()
		readPermissionStr = trans.getParameter(ResidentDiagnosisResponseParams.ReadPermissionStr).ToString()
		Dim list As Table.List = trans.getParameter(ResidentDiagnosisResponseParams.Data)

		' With no rows on the first page, the buttons that need a selection are disabled and the
		' detail panel is cleared. A later empty page only removes the searching row.
		If Not list.Count > 0 Then
			If pageNumber > 0 Then
				FinishedTrans()	  'clean up the status flag for transactions
				' This removes the trailing "Search in progress..." row that the previous page
				' appended. Reassigning the list to itself then makes the table redisplay it.
				lbxDiagnosis.List.RemoveAt(lbxDiagnosis.List.Count - 1)
				lbxDiagnosis.List = lbxDiagnosis.List
				Return
			End If
			FinishedTrans()	  'clean up the status flag for transactions
			lbxDiagnosis.DisplayHelperText(strNoResults)
			btnNext.Enabled = False
			btnInactivate.Enabled = False
			lblGrayDateActiveValue.Text = ""
			lblGrayDateInactiveValue.Text = ""
			lblGrayCommentsValue.Text = ""
			Return
        End If

        btnNext.Enabled = True
		btnInactivate.Enabled = True

		' The more flag defaults to False when the parameter is missing or cannot be read, so no
		' further page is offered.
		moreFlag = trans.getBoolParameter(ResidentDiagnosisResponseParams.MoreFlag, False)

		If moreFlag = True Then
			' The count passed to the table is derived from the page size. For example, if the
			' first page has 50 rows, then 50 - 25 = 25, which is not below 25, so 25 are
			' announced. The searching row then makes the table hold 51 rows. A second page of 50
			' rows announces 25 + 51 = 76. With 30 rows, 30 - 25 = 5 is below 25, so 30 / 2 = 15
			' is used instead.
			Dim subSequentAvailable As Integer = list.Count - 25

			If subSequentAvailable < 25 Then
				subSequentAvailable = list.Count / 2
			End If

			If pageNumber > 0 AndAlso Not IsNothing(lbxDiagnosis.List) Then
				subSequentAvailable = subSequentAvailable + lbxDiagnosis.List.Count
			End If

			lbxDiagnosis.SetAdditionalRowsAvailable(subSequentAvailable, AddressOf DiagnosisQueryRequestNewPage)
			' The message row appended here is the one that the next page's response removes
			' before it appends its own rows.
			list.Add(New Table.RowMessage("Searching Message", lbxDiagnosis.Width - 20, strSearching))
		End If

		If pageNumber = 0 Then
			lbxDiagnosis.List = list
			' The first row is selected and copied into the detail panel and DetailRow, so the
			' next, inactivate and reorder actions have a target.
			lbxDiagnosis.ClickItem(0)
			lbxDiagnosis.Focus()
			Dim row As Table.Row = lbxDiagnosis.List(0)
			RebuildDetailData(row)
			SetDetailRow(row)
		Else
			lbxDiagnosis.List.RemoveAt(lbxDiagnosis.List.Count - 1)
			lbxDiagnosis.AddList(list)
		End If

		FinishedTrans()	  'clean up the status flag for transactions
	End Sub

	''' <summary>
	''' The table calls this when the user reaches the announced extra rows. The query reruns with
	''' the same criteria for the next page.
	''' </summary>
	Private Sub DiagnosisQueryRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
		pageNumber = pageNumber + 1
		PerformDiagnosisQuery()
	End Sub


	Private Sub PerformResidentDiagnosisToggleActive()
		PrepareForTrans()
		Dim trans As Comm.Transaction
		trans = New Comm.Transaction("ResidentDiagnosisToggleActive", 3, 4)
		' Only the diagnosis ID is sent. The response carries the resident data at index 3.
		trans.setParameter(2, DetailRow(DiagnosisQueryColumns.ResidentDiagnosis_ID))
		trans.setParamIn(3, New Comm.ParamList(1, 4))
		trans.run(Me, AddressOf ResidentDiagnosisToggleActiveResponse)
	End Sub

	Private Sub ResidentDiagnosisToggleActiveResponse(ByVal trans As Comm.Transaction)
		' The transaction flag is cleared before any check, so every outcome below leaves the form
		' usable.
		FinishedTrans()	  'clean up the status flag for transactions

		If trans.getErrorCode() <> "0" Then
            If trans.getErrorText() <> "" Then
                MsgBox("Diagnosis Toggle Active failed - error was: " + trans.getErrorText())
            Else
                MsgBox("Diagnosis Toggle Active failed - unknown error")
            End If
            Return
        End If
        ' A session status of "3" is reported as a permission denial, using the error text as the
        ' permission string.
        If trans.getSessionInvalid() = "3" Then
            PermissionDenied(trans.getErrorText())
            Return
        End If

        If rdoActiveDx.Checked Then
            ' In the active-only view, the toggled row is removed locally instead of rerunning the
            ' query. The selection then moves to row 0, or the panel is cleared when no rows
            ' remain.
            lbxDiagnosis.List.Remove(lbxDiagnosis.List.Item(lbxDiagnosis.SelectedRow))
            If lbxDiagnosis.List.Count > 0 Then
                lbxDiagnosis.List = lbxDiagnosis.List
                lbxDiagnosis.SelectedRow = 0
            Else
                lbxDiagnosis.SelectedRow = -1
                lbxDiagnosis.DisplayHelperText("")
                lbxDiagnosis.List = Nothing
                btnNext.Enabled = False
                btnInactivate.Enabled = False
                lblGrayDateActiveValue.Text = ""
                lblGrayDateInactiveValue.Text = ""
                lblGrayCommentsValue.Text = ""
            End If
        Else
            ' In the all-diagnoses view, the row stays in place. The button caption tells which
            ' direction the toggle went, and the row's inactive date and status are updated to
            ' match.
            If btnInactivate.Text = InactivateText Then
                lblGrayDateInactiveValue.Text = DateTime.Today.ToShortDateString
                lbxDiagnosis.List.Item(lbxDiagnosis.SelectedRow).Item(DiagnosisQueryColumns.ResidentDiagnosis_DateInactivated) = DateTime.Today.ToShortDateString()
                lbxDiagnosis.List.Item(lbxDiagnosis.SelectedRow).Item(DiagnosisQueryColumns.ResidentDiagnosis_Status) = "1"
                btnInactivate.Text = "Activate"
            Else
                lblGrayDateInactiveValue.Text = ""
                lbxDiagnosis.List.Item(lbxDiagnosis.SelectedRow).Item(DiagnosisQueryColumns.ResidentDiagnosis_DateInactivated) = ""
                lbxDiagnosis.List.Item(lbxDiagnosis.SelectedRow).Item(DiagnosisQueryColumns.ResidentDiagnosis_Status) = "0"
                btnInactivate.Text = InactivateText
            End If
        End If

        ' The updated resident data from the response becomes the current resident, and the
        ' resident bar is repainted to show it.
        clsResident.SetCurrent(trans.getParameter(3)) ' Resident data
        ResidentBar.Invalidate()
    End Sub

    ''' <summary>
    ''' OrderDirection is 0 for up and 1 for down, as passed by the arrow columns. The resident ID
    ''' comes from the criteria of the current listing, while the diagnosis and its sequence number
    ''' come from DetailRow.
    ''' </summary>
    Public Sub PerformResidentDiagnosisReorder(ByVal OrderDirection As Integer)
        PrepareForTrans()
        Dim trans As Comm.Transaction
        trans = New Comm.Transaction("ResidentDiagnosisReorder", 6, 3)
        trans.setParameter(2, ResDiagnosisCriteria("Resident_SysID"))
        trans.setParameter(3, DetailRow(DiagnosisQueryColumns.ResidentDiagnosis_ID))
        trans.setParameter(4, DetailRow(DiagnosisQueryColumns.ResidentDiagnosis_SequenceNumber))
        trans.setParameter(5, OrderDirection)
        trans.run(Me, AddressOf ResidentDiagnosisReorderResponse)
    End Sub

	Private Sub ResidentDiagnosisReorderResponse(ByVal trans As Comm.Transaction)
		FinishedTrans()	  'clean up the status flag for transactions

		If trans.getErrorCode() <> "0" Then
            If trans.getErrorText() <> "" Then
                MsgBox("Diagnosis Reorder failed - error was: " + trans.getErrorText())
            Else
                MsgBox("Diagnosis Reorder failed - unknown error")
            End If
            Return
        End If
        If trans.getSessionInvalid() = "3" Then
            PermissionDenied(trans.getErrorText())
            Return
        End If
        ' On success, the whole listing is reloaded from page 0, so the new order comes from the
        ' server and row 0 is selected again.
        NewResidentDiagnosisQuery()
    End Sub


#Region " ColumnSequenceUp "

	Private Class ColumnPrimary
		Inherits Table.ColumnImage

		Public Overrides Function RetrieveExternal(ByVal list As Table.List, ByVal iRowPointer As Integer, ByVal row As Table.Row) As String
			' A Primary value that cannot be converted counts as False, so no icon is shown.
			If RENBEBEX.Classes.Helper.ConvBool(row(DiagnosisQueryColumns.ResidentDiagnosis_Primary), False) Then
				Return "IconDxPrimary.gif"
			Else
				Return ""
			End If
		End Function

	End Class
	Private Class ColumnSequenceUp
		Inherits Table.ColumnImage
		Private bNoSort As Boolean

		Public Overrides Function RetrieveExternal(ByVal list As Table.List, ByVal iPointer As Integer, ByVal row As Table.Row) As String
			' A row whose Move flag is false or cannot be converted shows disabled arrows and
			' ignores clicks.
			bNoSort = Not RENBEBEX.Classes.Helper.ConvBool(row(DiagnosisQueryColumns.Move), False)

			' The up arrow is disabled on the top row, or when the row's Move flag is false.
			If iPointer = 0 Or bNoSort Then
				Return "IconArrowUpDisabled.gif"
			Else
				Return "IconArrowUp.gif"
			End If
		End Function

        Private Sub SequenceUp_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            'default action for column is to toggle the sorting
            e.Cancel = True

            bNoSort = Not RENBEBEX.Classes.Helper.ConvBool(e.List.Item(e.RowPointer).Item(DiagnosisQueryColumns.Move), False)
            If bNoSort Then Return

            Dim listcount As Integer = e.List.Count

            ' Row 0 cannot move up, which matches the disabled icon that RetrieveExternal returns
            ' for it.
            If e.RowPointer <= 0 Then Return

            Dim tmpForm As frmResidentDiagnosisList = e.lbxControl.TopLevelControl
            tmpForm.PerformResidentDiagnosisReorder(0)
        End Sub
	End Class

#End Region
#Region " ColumnSequenceDown "
	Private Class ColumnSequenceDown
		Inherits Table.ColumnImage
		Private bNoSort As Boolean

        Public Overrides Function RetrieveExternal(ByVal list As Table.List, ByVal iPointer As Integer, ByVal row As Table.Row) As String
            bNoSort = Not RENBEBEX.Classes.Helper.ConvBool(row(DiagnosisQueryColumns.Move), False)

            ' The last row, at Count - 1, cannot move down. For example, in a 5-row list, row 4
            ' shows the disabled arrow.
            If (iPointer = list.Count - 1) Or bNoSort Then
                Return "IconArrowDownDisabled.gif"
            Else
                Return "IconArrowDown.gif"
            End If
        End Function
        Private Sub SequenceDown_ColumnMouseEvent(ByVal sender As Object, ByVal e As Table.ColumnMouseEventArgs) Handles Me.ColumnMouseEvent
            'ActionDownArrow
            'default action for column is to toggle the sorting
            e.Cancel = True
            bNoSort = Not RENBEBEX.Classes.Helper.ConvBool(e.List.Item(e.RowPointer).Item(DiagnosisQueryColumns.Move), False)
            If bNoSort Then Return

            Dim listcount As Integer = e.List.Count

            ' This mirrors the icon rule: clicks on the last row or beyond are ignored before any
            ' transaction starts.
            If (e.RowPointer >= listcount - 1) Then Return
            Dim tmpForm As frmResidentDiagnosisList = e.lbxControl.TopLevelControl
            tmpForm.PerformResidentDiagnosisReorder(1)

        End Sub
	End Class

#End Region

End Class
