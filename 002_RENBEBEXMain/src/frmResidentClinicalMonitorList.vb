' Shows a resident's clinical monitor records from a paged server query, fills a detail panel from
' the selected row, and switches a record between active and inactive. When opened with no calling
' form, it starts in the Current view and all filters are usable. When opened from
' frmAdminRecordDocument, it is locked to the Trend view, takes its type and method from that
' form, disables Inactivate, and Next returns the selected row to that form. PreDisplay and Search
' go through SearchBasedOnRadioChoice, NewResidentClinicalMonitorQuery, PerformClinicalQuery and
' ClinicalQueryResponse, and later pages re-run PerformClinicalQuery with the saved criteria.
' DetailRow is shared state used by Next, item activation and the toggle transaction.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Statements "

Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
imports RENBEBEX.Classes.Toolbar
imports RENBEBEX.Classes.Menu
imports RENBEBEX.Classes.FormRunner
imports RENBEBEX.Classes.Comm
imports RENBEBEX.Classes.Table

#End Region

Partial Public Class frmResidentClinicalMonitorList
	Inherits FormExt
	Implements IFormPreDisplay, IFormReusable, IMenuStandard, IToolbarHome, IToolbarChangeResident
	
#Region " Enums "

	''' <summary>
	''' Column positions in each row the query returns; NumFields sizes the result ParamList, and
	''' RebuildDetailData reads the same positions by raw index (1 status, 9 comment, 10 and 11 date
	''' and time, 12 date inactivated).
	''' </summary>
	Public Enum MonitorQueryColumns
		ResidentClinicalMonitor_ID = 0
		ResidentClinicalMonitor_Status = 1
		ResidentClinicalMonitor_Type = 2
		ResidentClinicalMonitor_Type_External = 3
		ResidentClinicalMonitor_Method = 4
		ResidentClinicalMonitor_Value1 = 5
		ResidentClinicalMonitor_Value2 = 6
		ResidentClinicalMonitor_Desc_External = 7
		ResidentClinicalMonitor_Unit = 8
		ResidentClinicalMonitor_Comment = 9
		ResidentClinicalMonitor_DateIdentified_Date = 10
		ResidentClinicalMonitor_DateIdentified_Time = 11
		ResidentClinicalMonitor_DateInactivated = 12
		ResidentClinicalMonitor_SourceID = 13
		LockData = 14
		ResidentClinicalMonitor_PainSite = 15
		PainSiteRequired = 16
		NumFields = 17
	End Enum

	''' <summary>
	''' Stored in intCurrentRadioFocus; the radio click handlers compare it against the literals 0,
	''' 1 and 2, which match these values.
	''' </summary>
	Private Enum RadioButtons
		Current = 0
		Trend = 1
		Inactive = 2
	End Enum
	
	''' <summary>
	''' Codes placed in the second column of the type list; because SetClinicalMonitorTypeList adds
	''' them in this order, each code equals its row index, so Pain is row 5 and code 5.
	''' </summary>
	Public Enum ClinicalMonitorTypeCodes
		None = 0
		BloodPressure = 1
		BloodSugar = 2
		Height = 3
		OxygenSaturation = 4
		Pain = 5
		Pulse = 6
		Respiration = 7
		Temperature = 8
		Weight = 9
		Intake = 10
		Output = 11
	End Enum

	''' <summary>
	''' Slot positions in the ResidentClinicalMonitorQuery response; Data receives the result rows
	''' and NumFields sets the response size.
	''' </summary>
	Public Enum ResponseParams
		ErrorCode = 0
		ErrorText = 1
		SessionStatus = 2
		MoreFlag = 3
		Data = 4
		AddPermissionStr = 5
		PainSiteRequired = 6
		NumFields = 7
	End Enum
	
	''' <summary>
	''' Slot positions in the ResidentClinicalMonitorToggleActive response.
	''' </summary>
	Public Enum ToggleResponseParams
		ErrorCode = 0
		ErrorText = 1
		SessionStatus = 2
		NewFormNeeded = 3
		NumFields = 4
	End Enum
	
#End Region
	
#Region " Private Fields "

	''' <summary>
	''' strSearching labels the placeholder row added after a page when more rows exist; the other
	''' two are helper texts shown in the empty list.
	''' </summary>
	Private strSearching As String = "Search in progress..."
	Private strNoResults As String = "No results found."
	Private strSearchInstructions As String = "Enter search criteria and click the 'Search' button."
	Private DetailRow As Classes.Table.Row
	Private ClinicalMonitorTypeList As Classes.Table.List
	Private runTrans As Boolean = False
	Private moreFlag As Boolean = False
	Private pageNumber As Integer = 0
	Private Const InactivateText As String = "Inactivate"
	''' <summary>
	''' Nothing when opened standalone; otherwise set by FormOpener, and every mode check compares
	''' its type name to "frmAdminRecordDocument".
	''' </summary>
	Private frmCallingForm As FormExt
	''' <summary>
	''' Starts at -1 so the first radio click always clears the results.
	''' </summary>
	Private intCurrentRadioFocus As Integer = -1
	''' <summary>
	''' True only in the frmAdminRecordDocument mode, where ResetControls and the query response
	''' leave btnInactivate as PreDisplay set it.
	''' </summary>
	Private blnIgnoreToggleLogic As Boolean = False
	''' <summary>
	''' Refreshed from every query page; empty means Add is allowed, otherwise the text is passed to
	''' PermissionDenied.
	''' </summary>
	Private addPermissionStr As String = ""
	''' <summary>
	''' Comes from every query page and is forwarded to the detail form when Add is clicked.
	''' </summary>
	Private m_PainSiteRequired As String = ""

#End Region
	
#Region " Properties "

	Public Property PainSiteRequired As String
		Get
			Return m_PainSiteRequired
		End Get
		Set(value As String)
			m_PainSiteRequired = Value
		End Set
	End Property

#End Region
	
#Region " Public Methods "
	
#Region " Constructor "
	
	''' <summary>
	''' The list shows query columns 3 and 7 (external type and description), with the description
	''' taking the width left after the 90-wide type column and a margin; the combo shows column 0
	''' (the label) of the type list.
	''' </summary>
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		lbxClinical.Columns = New RENBEBEX.Classes.Table.Columns()
		lbxClinical.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Type", 3, 90))
		lbxClinical.Columns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Description", 7))
		lbxClinical.Columns(1).ColumnWidth = lbxClinical.Width - 95 - 30
		
		Dim cbxTypeColumns As New RENBEBEX.Classes.Table.Columns()
		cbxTypeColumns.Add(New RENBEBEX.Classes.Table.ColumnTextSimple("Type", 0, cbxType.Width - 22))
		cbxType.Columns = cbxTypeColumns
		cbxType.TextColumnPointer = 0
		cbxType.ListBoxVPlacement = RENBEBEX.Classes.Controls.ComboBoxListVPlacement.down
	End Sub

#End Region

#Region " FormRunner Region "

	''' <summary>
	''' Stores the calling form, registers the display callback before asking the form runner to
	''' display the form, and the callback copies the calling form onto the form instance the runner
	''' supplies.
	''' </summary>
	Private Class FormOpener
		
		Private frmCallingForm As FormExt

		Public Sub New(ByVal frmCallingForm As FormExt)

			Dim formObject As RENBEBEX.Classes.FormRunner
			Me.frmCallingForm = frmCallingForm

			formObject = RENBEBEX.Classes.FormRunner.GetFormRunner(GetType(frmResidentClinicalMonitorList))

			formObject.SetOnFormDisplay(AddressOf Me.OnFormDisplayTypeMethod)

			formObject.DisplayForm()
		End Sub

		Private Sub OnFormDisplayTypeMethod(ByVal formRunner As RENBEBEX.Classes.FormRunner)

			Dim pf As frmResidentClinicalMonitorList

			pf = DirectCast(formRunner.GetForm(), frmResidentClinicalMonitorList)

			pf.frmCallingForm = Me.frmCallingForm
		End Sub

	End Class

	''' <summary>
	''' Opens the list on behalf of a calling form, which selects the locked Trend mode in
	''' PreDisplay if that form is frmAdminRecordDocument.
	''' </summary>
	Public Shared Sub DisplayForm(ByVal frmCallingForm As FormExt)
		Dim opener As New FormOpener(frmCallingForm)
	End Sub
	
	''' <summary>
	''' Opens the list standalone, so PreDisplay uses the Current view with all filters enabled.
	''' </summary>
	Public Shared Sub DisplayForm()
		Dim opener As New FormOpener(Nothing)
	End Sub
	
#End Region

#Region " Interface Implementations "

#Region " IFormReusable "

	Public Sub FormRedisplayed() Implements IFormReusable.FormRedisplayed
		'nothing to do
	End Sub

#End Region

#Region " IFormPreDisplay "

	''' <summary>
	''' Builds the type list only the first time, sets the mode from the calling form, and then
	''' always runs a search; a calling form of any other type changes no controls before the
	''' search.
	''' </summary>
	Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
		If cbxType.List Is Nothing Then
			SetClinicalMonitorTypeList()
		End If
		
		If (frmCallingForm Is Nothing) Then
			rdoCurrent.Checked = True
			blnIgnoreToggleLogic = False
		
			btnInactivate.Enabled = true
		
			' Calling the handler directly clears the results unless Current was already the
			' focused view.
			rdoCurrent_CheckedChanged(New Object(), New EventArgs)
			intCurrentRadioFocus = RadioButtons.Current
		
			' None is 0, which selects the blank first row, so the search sends type 0.
			cbxType.SelectedRow = ClinicalMonitorTypeCodes.None
			cbxType.Enabled = True
			rdoCurrent.Enabled = True
			rdoInactive.Enabled = True
			btnSearch.Enabled = True
		ElseIf frmCallingForm.GetType().Name = "frmAdminRecordDocument" Then
			rdoTrend.Checked = True
			blnIgnoreToggleLogic = True
		
			btnInactivate.Enabled = False
		
			intCurrentRadioFocus = RadioButtons.Trend
		
			' Preselects the caller's required monitor type, and the lines below lock the filters
			' so this view cannot be changed.
			MainHelper.SelectIDFromCbx(cbxType, DirectCast(frmCallingForm, frmAdminRecordDocument).GetSelectedRequiredMonitorType(), "", 1, Nothing)
			cbxType.Enabled = False
			rdoCurrent.Enabled = False
			rdoInactive.Enabled = False
			btnSearch.Enabled = False
		End If
		
		SearchBasedOnRadioChoice()
	End Sub

#End Region

#End Region

#End Region

#Region " Private Methods "

	''' <summary>
	''' Shows the search instructions in place of the results and clears the detail panel.
	''' </summary>
	Private Sub ResetResultsList()
		lbxClinical.DisplayHelperText(strSearchInstructions)

		ResetControls()
	End Sub
	
	''' <summary>
	''' Next and the detail labels are always cleared; Inactivate is only disabled in standalone
	''' mode.
	''' </summary>
	Private Sub ResetControls()
	
		btnNext.Enabled = False
		If Not blnIgnoreToggleLogic Then
			btnInactivate.Enabled = False
		End If
		lblGrayDateActiveValue.Text = ""
		lblGrayDateInactiveValue.Text = ""
		lblGrayCommentsValue.Text = ""
	End Sub

	''' <summary>
	''' Wired to Click; clicking the view that is already focused keeps the current results.
	''' </summary>
	Private Sub rdoCurrent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCurrent.Click
		If intCurrentRadioFocus <> 0 Then
			ResetResultsList()
		End If
		intCurrentRadioFocus = RadioButtons.Current
	End Sub

	Private Sub rdoTrend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoTrend.Click
		If intCurrentRadioFocus <> 1 Then
			ResetResultsList()
		End If
		intCurrentRadioFocus = RadioButtons.Trend
	End Sub

	Private Sub rdoInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoInactive.Click
		If intCurrentRadioFocus <> 2 Then
			ResetResultsList()
		End If
		intCurrentRadioFocus = RadioButtons.Inactive
	End Sub

	''' <summary>
	''' Any change of type clears the results, so the list only shows rows for a type once Search is
	''' clicked again.
	''' </summary>
	Private Sub cbxType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxType.TextChanged
		ResetResultsList()
	End Sub

#Region " Control Event Handlers "

	Private Sub btnBack_Click( _
		ByVal sender As Object,  _
		ByVal e As System.EventArgs _
	) Handles btnBack.Click
		' With a calling form of any other type, Back does nothing.
		If (frmCallingForm Is Nothing) Then
			frmResidentSummary.DisplayForm()
		ElseIf frmCallingForm.GetType().Name = "frmAdminRecordDocument" Then
			frmAdminRecordDocument.RedisplayForm()
		End If
	End Sub

	Private Sub btnNext_Click( _
		ByVal sender As Object,  _
		ByVal e As System.EventArgs _
	) Handles btnNext.Click
		' In caller mode, the selected row is handed to frmAdminRecordDocument with -1 as the
		' first argument, and that form is shown again.
		If (frmCallingForm Is Nothing) Then
			frmResidentClinicalMonitorDetail.DisplayForm(DetailRow)
		ElseIf frmCallingForm.GetType().Name = "frmAdminRecordDocument" Then
			DirectCast(frmCallingForm, frmAdminRecordDocument).UpdateMonitorRowData(-1, DetailRow)
			frmAdminRecordDocument.RedisplayForm()
		End If
	End Sub

	Private Sub btnAdd_Click( _
		ByVal sender As Object, _
		ByVal e As System.EventArgs _
	) Handles btnAdd.Click
		' An empty permission string from the last query response means the user may add a record.
		If addPermissionStr = "" Then
			If (frmCallingForm Is Nothing) Then
				frmResidentClinicalMonitorDetail.DisplayForm(PainSiteRequired)
			Else
				frmResidentClinicalMonitorDetail.DisplayForm(frmCallingForm, PainSiteRequired)
			End If
		Else
			MainHelper.PermissionDenied(addPermissionStr)
		End If
	End Sub

	Private Sub btnInactivate_Click( _
		ByVal sender As Object,  _
		ByVal e As System.EventArgs _
	) Handles btnInactivate.Click
		' The toggle acts on DetailRow, so it only runs while a list row is selected.
		If (lbxClinical.SelectedRow >= 0) Then
			PerformResidentClinicalToggleActive()
		End If
	End Sub

	''' <summary>
	''' A negative index means no row is selected, and the detail panel and DetailRow are left as
	''' they are.
	''' </summary>
	Private Sub lbxClinical_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxClinical.SelectedIndexChanged
		Dim selIndex As Integer = lbxClinical.SelectedRow
		If (selIndex < 0) Then
		Else
		
			Dim row As RENBEBEX.Classes.Table.Row = lbxClinical.List.Item(selIndex)
			
			btnNext.Enabled = True
			
			RebuildDetailData(row)
			SetDetailRow(row)
		End If
	End Sub

	''' <summary>
	''' Opens the detail form for DetailRow, passing the calling form along when there is one.
	''' </summary>
	Private Sub lbxClinical_ItemActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxClinical.ItemActivated
		If (frmCallingForm Is Nothing) Then
			frmResidentClinicalMonitorDetail.DisplayForm(DetailRow)
		Else
			frmResidentClinicalMonitorDetail.DisplayForm(DetailRow, frmCallingForm)
		End If
	End Sub

	Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
		SearchBasedOnRadioChoice()
	End Sub
	
	''' <summary>
	''' The status is "" if no radio is checked; method is only filled in the frmAdminRecordDocument
	''' mode. cbxType.SelectedRow is sent as the type because the row index equals the type code.
	''' </summary>
	Private Sub SearchBasedOnRadioChoice()
		Dim method As String = ""
		Dim status As String
		If rdoCurrent.Checked Then
			status = "current"
		ElseIf rdoTrend.Checked Then
			status = "trend"
		ElseIf rdoInactive.Checked Then
			status = "inactive"
		Else
			status = ""
		End If
		
		If (Not frmCallingForm Is Nothing) Then
			If frmCallingForm.GetType().Name = "frmAdminRecordDocument" Then
				method = DirectCast(frmCallingForm, frmAdminRecordDocument).GetSelectedRequiredMonitorMethod()
			End If
		End If
		
		
		NewResidentClinicalMonitorQuery(status, cbxType.SelectedRow, method)
	End Sub
	
	''' <summary>
	''' Builds twelve rows of label and code, starting with the blank None entry, and makes them the
	''' combo's list.
	''' </summary>
	Public Sub SetClinicalMonitorTypeList()
		ClinicalMonitorTypeList = New RENBEBEX.Classes.Table.List(2)
		
		Dim dataArray(12, 2) As String
		dataArray(0, 0) = ""
		dataArray(0, 1) = CInt(ClinicalMonitorTypeCodes.None).ToString
		dataArray(1, 0) = "Blood Pressure"
		dataArray(1, 1) = CInt(ClinicalMonitorTypeCodes.BloodPressure).ToString
		dataArray(2, 0) = "Blood Sugar"
		dataArray(2, 1) = CInt(ClinicalMonitorTypeCodes.BloodSugar).ToString
		dataArray(3, 0) = "Height"
		dataArray(3, 1) = CInt(ClinicalMonitorTypeCodes.Height).ToString
		dataArray(4, 0) = "Oxygen Saturation"
		dataArray(4, 1) = CInt(ClinicalMonitorTypeCodes.OxygenSaturation).ToString
		dataArray(5, 0) = "Pain"
		dataArray(5, 1) = CInt(ClinicalMonitorTypeCodes.Pain).ToString
		dataArray(6, 0) = "Pulse"
		dataArray(6, 1) = CInt(ClinicalMonitorTypeCodes.Pulse).ToString
		dataArray(7, 0) = "Respiration"
		dataArray(7, 1) = CInt(ClinicalMonitorTypeCodes.Respiration).ToString
		dataArray(8, 0) = "Temperature"
		dataArray(8, 1) = CInt(ClinicalMonitorTypeCodes.Temperature).ToString
		dataArray(9, 0) = "Weight"
		dataArray(9, 1) = CInt(ClinicalMonitorTypeCodes.Weight).ToString
		dataArray(10, 0) = "Intake"
		dataArray(10, 1) = CInt(ClinicalMonitorTypeCodes.Intake).ToString
		dataArray(11, 0) = "Output"
		dataArray(11, 1) = CInt(ClinicalMonitorTypeCodes.Output).ToString
		
		Dim controlEnum As Integer = 0
		Do While (controlEnum < 12)
			
			Dim tempRow As New RENBEBEX.Classes.Table.Row(1)
			tempRow.Add(dataArray(controlEnum, 0))
			tempRow.Add(dataArray(controlEnum, 1))
			
			ClinicalMonitorTypeList.Add(tempRow)
			
			controlEnum += 1
		Loop
		
		cbxType.List = ClinicalMonitorTypeList
	End Sub
	
	Private Sub SetDetailRow(ByVal row As RENBEBEX.Classes.Table.Row)
		DetailRow = row
	End Sub
	
	''' <summary>
	''' Example: row(10) "3/4/2020" and row(11) "08:00" show as "3/4/2020 08:00". Status "0" or "1"
	''' gives "Inactivate"; any other status, such as "10" written by a Trend toggle, gives
	''' "Activate".
	''' </summary>
	Private Sub RebuildDetailData(ByVal row As RENBEBEX.Classes.Table.Row)
		lblGrayDateActiveValue.Text = row(10) + " " + row(11)
		lblGrayDateInactiveValue.Text = row(12)
		lblGrayCommentsValue.Text = row(9)
		
		If row(1) = "0" Then
			btnInactivate.Text = InactivateText
		ElseIf row(1) = "1" Then
			btnInactivate.Text = InactivateText
		Else
			btnInactivate.Text = "Activate"
		End If
	End Sub

	Dim ClinicalPageNumber As Integer = 0		
	''' <summary>
	''' Holds the criteria of the latest new search so that later pages send the same filters.
	''' </summary>
	Dim ResClinicalCriteria As New Hashtable()
	
	''' <summary>
	''' Page 0 and a cleared list mean the response will handle this as a fresh first page.
	''' </summary>
	Private Sub NewResidentClinicalMonitorQuery(ByVal status As String, ByVal type As Integer, ByVal method As String)
	
		PrepareForTrans()
		
		pageNumber = 0
		lbxClinical.List = Nothing
		ResClinicalCriteria.Clear()
		
		ResClinicalCriteria.Add("Resident_SysID", ResidentBar.Resident_ID)
		ResClinicalCriteria.Add("Status", status)
		ResClinicalCriteria.Add("Type", type)
		ResClinicalCriteria.Add("Method", method)
		
		PerformClinicalQuery()
	End Sub
	
	Private Sub PerformClinicalQuery()
		' Request slots 2 to 6 carry the page, resident, status, type and method, and the Data
		' slot is given a 50-row ParamList with one field per query column.
		Dim trans As Transaction = New Transaction("ResidentClinicalMonitorQuery", 7, ResponseParams.NumFields)
		
		trans.setParameter(2, pageNumber)
		trans.setParameter(3, ResClinicalCriteria.Item("Resident_SysID"))
		trans.setParameter(4, ResClinicalCriteria.Item("Status"))
		trans.setParameter(5, ResClinicalCriteria.Item("Type"))
		trans.setParameter(6, ResClinicalCriteria.Item("Method"))
		trans.setParamIn(ResponseParams.Data, New ParamList(50, MonitorQueryColumns.NumFields))
		
		trans.run(Me, AddressOf ClinicalQueryResponse)
	End Sub
	
	''' <summary>
	''' On success, a non-empty page enables the buttons, adds a trailing placeholder row when more
	''' rows exist, and either replaces the list (page 0) or swaps the previous placeholder for the
	''' new rows. An empty later page only drops the placeholder.
	''' </summary>
	Private Sub ClinicalQueryResponse(ByVal trans As Transaction)
	
		If trans.getErrorCode() <> "0" Then
			FinishedTrans()
			If trans.getErrorText() <> "" Then
				MsgBox("Clinical search failed - error was: " + trans.getErrorText())
			Else
				MsgBox("Clinical search failed - unknown error")
			End If
		Else
			addPermissionStr = trans.getParameter(ResponseParams.AddPermissionStr).ToString()
			PainSiteRequired = trans.getParameter(ResponseParams.PainSiteRequired).ToString()
			Dim data As RENBEBEX.Classes.Table.List = DirectCast(trans.getParameter(ResponseParams.Data), RENBEBEX.Classes.Table.List)

			If data.Count <= 0 Then
				FinishedTrans
				If (pageNumber = 0) Then
					lbxClinical.DisplayHelperText(strNoResults)

					ResetControls()
				Else
					lbxClinical.List.RemoveAt(lbxClinical.List.Count - 1)
					lbxClinical.List = lbxClinical.List
				End If
			Else
				btnNext.Enabled = True
				If Not blnIgnoreToggleLogic Then
					btnInactivate.Enabled = True
				End If
				moreFlag = trans.getBoolParameter(ResponseParams.MoreFlag, false)
				
				If moreFlag Then
					' Example: 50 rows give 25; 40 rows give 15, which is below 25, so 20 is used
					' instead. On later pages the current list count (which still includes the old
					' placeholder) is added, so 50 rows after 51 give 76.
					Dim newVirtualMax As Integer = data.Count - 25
					If newVirtualMax < 25 Then
						newVirtualMax = CInt(data.Count / 2)
					End If
					If Not IsNothing(lbxClinical.List) Then
						newVirtualMax += lbxClinical.List.Count
					End If
					lbxClinical.SetAdditionalRowsAvailable(newVirtualMax, AddressOf ClinicalQueryRequestNewPage)
					
					' This placeholder is always the last row and is removed when the next page
					' arrives, whether that page is empty or not.
					data.Add(New RowMessage("Searching Message", lbxClinical.Width - 20, strSearching))
				End if
				
				If (pageNumber = 0) Then
					lbxClinical.List = data
					lbxClinical.ClickItem(0)
					lbxClinical.Focus()
				Else
					lbxClinical.List.RemoveAt(lbxClinical.List.Count - 1)
					lbxClinical.AddList(data)
				End If
				
				' The detail panel and DetailRow go back to the first row after the first page
				' only.
				If (pageNumber = 0) Then
					Dim FirstRow As Classes.Table.Row = lbxClinical.List(0)
					
					RebuildDetailData(FirstRow)
					SetDetailRow(FirstRow)
				End If

				FinishedTrans
				runTrans = False
			End If
		End If
	End Sub
	
	''' <summary>
	''' Called by the list when more rows are needed; it advances the page and re-sends the saved
	''' criteria.
	''' </summary>
	Private Sub ClinicalQueryRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
		pageNumber += 1
		PerformClinicalQuery()
	End Sub
	
	''' <summary>
	''' Sends the record ID from column 0 of DetailRow, which follows the last selection or the
	''' first row of a fresh search.
	''' </summary>
	Private Sub PerformResidentClinicalToggleActive()
		
		PrepareForTrans
		
		Dim trans As Transaction = New Transaction("ResidentClinicalMonitorToggleActive", 3, ToggleResponseParams.NumFields)
		
		trans.setParameter(2, DetailRow(0))

		trans.run(Me, AddressOf ResidentClinicalToggleActiveResponse)
	End Sub

	Private Sub ResidentClinicalToggleActiveResponse(ByVal trans as Transaction)
		If (trans.getErrorCode() <> "0") Then

			FinishedTrans
			If trans.getErrorText() <> "" Then
				MsgBox("Clinical Toggle Active failed - error was: " + trans.getErrorText())
			Else
				MsgBox("Clinical Toggle Active failed - unknown error")
			End If

		Else
			' Session status "3" is treated as a permission denial, and the error text becomes the
			' denial message.
			If trans.getSessionInvalid() = "3" Then
				FinishedTrans
				MainHelper.PermissionDenied(trans.getErrorText())
				Return
			End If
			Dim newFormNeeded As Boolean = trans.getBoolParameter(ToggleResponseParams.NewFormNeeded,false)
			
			If newFormNeeded Then
				' The form is locked, and the toggled record's ID is copied into its source column
				' before the detail form opens with that row.
				FormLock
				DetailRow(MonitorQueryColumns.ResidentClinicalMonitor_SourceID) = DetailRow(MonitorQueryColumns.ResidentClinicalMonitor_ID)
				
				frmResidentClinicalMonitorDetail.DisplayForm(DetailRow, True)
			End If
			
			' In the Current and Inactive views the toggled row no longer belongs in the list,
			' so it is removed. The other rows stay without a new query.
			If (rdoCurrent.Checked OrElse rdoInactive.Checked) Then
				lbxClinical.List.Remove( lbxClinical.List(lbxClinical.SelectedRow))
				If (lbxClinical.List.Count > 0) Then
					' Reassigning the same list runs the List setter again, so the control works
					' from the list after the removal.
					lbxClinical.List = lbxClinical.List
					lbxClinical.SelectedRow = 0
				Else
					' No more results
					lbxClinical.SelectedRow = -1

					' The helper text is shown before the list is cleared, and ResetControls then
					' empties the detail panel.
					lbxClinical.DisplayHelperText(strNoResults)

					lbxClinical.List = Nothing
					
					ResetControls()
				End If
			ElseIf (rdoTrend.Checked) Then
				' update the field on the screen 
				lblGrayDateInactiveValue.Text =  System.DateTime.Today.ToShortDateString()
				' In Trend the row stays in the list and is changed in place, with today's date as
				' its inactivation date.
				lbxClinical.List(lbxClinical.SelectedRow)(MonitorQueryColumns.ResidentClinicalMonitor_DateInactivated) = System.DateTime.Today.ToShortDateString()
				' modify the list so that the row is considered inactive
				lbxClinical.List(lbxClinical.SelectedRow)(MonitorQueryColumns.ResidentClinicalMonitor_Status) = "10"
				' Matches what RebuildDetailData shows for status "10", so reselecting the row
				' keeps the same caption.
				btnInactivate.Text = "Activate"
			End If
			FinishedTrans
		End if
	End Sub


#End Region

#End Region
	
End Class
