' Names, for the order detail form, the zero-based positions of fields in order, schedule,
' monitor, diagnosis, drug and route data, of the parameters in several responses, and of the
' form's page tabs, so that each position can be written by name. Every enum numbers its members
' from zero without gaps and ends with NumFields, whose value equals the count of members before
' it. The enums are private and nest inside the partial class, so they are visible only within
' frmOrderDetail.
#Region " Imports "

Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.OrderData
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Menu

#End Region

Partial Public Class frmOrderDetail
	Inherits FormExt
	Implements IMenuStandard, IFormPreDisplay, IToolbarHome, IToolbarChangeResident, IFormNeedsCloseConfirm, IFormReusable

#Region " Enums "

	''' <summary>
	''' Two fields give NumFields = 2. Adding, removing or reordering a member in any enum here
	''' means renumbering the members after it and updating NumFields to match the new count.
	''' </summary>
	Private Enum OrderDetailDxDataFields
		ICD9_Code = 0
		ICD9_Desc = 1
		NumFields = 2
	End Enum

	''' <summary>
	''' MonitorSelectListFields further down repeats these four members with the same values.
	''' </summary>
	Private Enum OrderDetailMonitorDataFields
		ClinicalOrderClinicalMonitor_ID = 0
		Monitor_Type = 1
		Monitor_Type_External = 2
		Monitor_Method_External = 3
		NumFields = 4
	End Enum

	''' <summary>
	''' UpdateScheduleListScheduleDataFields repeats these seven positions exactly.
	''' ScheduleSelectListFields shares them and adds one more.
	''' </summary>
	Private Enum OrderDetailScheduleDataFields
		ClinicalOrderScheduleGroup_ID = 0
		AddType = 1
		Rotation = 2
		DetailDay = 3
		DetailTime = 4
		Duration = 5
		AddPrompt = 6
		NumFields = 7
	End Enum

	''' <summary>
	''' This is the widest layout: 59 members at positions 0 through 58, so NumFields is 59. A new
	''' order field goes just before NumFields, which then becomes 60.
	''' </summary>
	Private Enum OrderDetailOrderDataFields
		ClinicalOrder_ID = 0
		PermissionLevel = 1
		Physician = 2
		Resident_ID = 3
		Facility_ID = 4
		Unit_ID = 5
		DxRequired = 6
		SchedRequired = 7
		Diagnosis_Desc = 8
		Schedule_Desc = 9
		Monitor_Desc = 10
		ClinicalOrder_Type = 11
		ClinicalOrder_Type_External = 12
		ClinicalOrder_Detail = 13
		LockDetails = 14
		ClinicalOrder_Stock = 15
		ClinicalOrder_LOA = 16
		ClinicalOrder_LockSchedule = 17
		ClinicalOrder_ClinicalFindings = 18
		ClinicalOrder_Protocol = 19
		ClinicalOrderRx_MedID = 20
		ClinicalOrderRx_SIG = 21
		ClinicalOrderRx_DAW = 22
		DEAClass = 23
		ClinicalOrderRx_EKitUsed = 24
		ClinicalOrderRx_EKitCode = 25
		ClinicalOrderRx_NightPharmacy = 26
		ClinicalOrderRx_DosageTaken = 27
		ClinicalOrderRx_ControlNum = 28
		StockType = 29
		EKitType = 30
		NightType = 31
		OffFormularyTrackingType = 32
		StateRegWarning = 33
		Unit_BackOrderEntryMode = 34
		ClinicalOrder_BackOrderEntry = 35
		OrderBatchWaitPeriod = 36
		ClinicalOrderBatch_ChartCopy = 37
		ClinicalOrderRx_OffFormularyReason = 38
		ClinicalOrderRx_OffFormularyReasonExternal = 39
		ClinicalOrderRx_MedicationJustification = 40
		ClinicalOrder_First_Authorized = 41
		AddPrompt = 42
		AutoDCFlag = 43
		ClinicalOrder_StartDate = 44
		ClinicalOrder_StartTime = 45
		ClinicalOrder_AutoDC = 46
		ClinicalOrder_Designation = 47
		Unit_RehabActivation = 48
		ClinicalOrderRehab_Discipline = 49
		ClinicalOrderRehab_Discipline_External = 50
		ClinicalOrderRehab_Service = 51
		ClinicalOrderRehab_Service_External = 52
		ClinicalOrderRehab_Duration = 53
		ClinicalOrderRehab_DurationType = 54
		ClinicalOrderRehab_DurationType_External = 55
		ClinicalOrderRehab_Precaution = 56
		RehabString = 57
		HasPRN = 58
		NumFields = 59
	End Enum

	''' <summary>
	''' OrderSelectType sits at 6, the last real position, so NumFields is 7.
	''' </summary>
	Private Enum OrderDetailDrugDataFields
		MedID = 0
		DrugDesc = 1
		GenericName = 2
		FormData = 3
		DURIcon = 4
		ClassID = 5
		OrderSelectType = 6
		NumFields = 7
	End Enum

	Private Enum OrderDetailRxNoteDataFields
		RxNote = 0
		NumFields = 1
	End Enum

	''' <summary>
	''' Nine positions: the SIG text at 0, then quantity, dose, day and calculation values up to
	''' CalcMeasure at 8.
	''' </summary>
	Private Enum OrderDetailSIGDataFields
		SIG = 0
		QuantityPerDose = 1
		DosesPerDay = 2
		NumDays = 3
		CalculationType = 4
		QuantityType = 5
		SIGMethod = 6
		SIGMeasure = 7
		CalcMeasure = 8
		NumFields = 9
	End Enum

	''' <summary>
	''' DEAClass here sits at position 2, while the member of the same name in
	''' OrderDetailOrderDataFields sits at 23. Each name only identifies a position within its own
	''' enum.
	''' </summary>
	Private Enum OrderDetailRouteDataFields
		GCNSeqNo = 0
		Route = 1 'ex.  "Intravenous"
		DEAClass = 2	'1, 2, 3, 4, or 5
		NumFields = 3
	End Enum

	Private Enum OrderDetailDxLibraryDataFields
		DiagnosisLibrary_Desc = 0
		DiagnosisLibraryID = 1
		DiagnosisLibrary_Type = 2
		ICD9_Code = 3
		ICD9_Desc = 4
		RowNum = 5
		NumFields = 6
	End Enum

	''' <summary>
	''' The paging counts, TotalPages at 2 and PageNumber at 4, alternate with the two boolean flags
	''' at 3 and 5.
	''' </summary>
	Private Enum OrderDetailDxLibraryFlagDataFields
		DiagnosisLibrary_ID = 0
		Resident_ID = 1
		TotalPages = 2
		blnListTooLarge = 3
		PageNumber = 4
		blnSearchPerformed = 5
		NumFields = 6
	End Enum

	''' <summary>
	''' ICD9_Code and ICD9_Desc keep positions 0 and 1, as in OrderDetailDxDataFields, and the
	''' resident history details follow at 2 through 7.
	''' </summary>
	Private Enum OrderDetailDxResidentHxDataFields
		ICD9_Code = 0
		ICD9_Desc = 1
		ResidentDiagnosis_DateIdentified = 2
		Users_Physician = 3
		ResidentDiagnosis_ID = 4
		ResidentDiagnosis_Status = 5
		ResidentDiagnosis_SequenceNumber = 6
		ResidentDiagnosis_Primary = 7
		NumFields = 8
	End Enum

	''' <summary>
	''' Positions 0 to 2 hold ErrorCode, ErrorText and SessionStatus, as in every response enum
	''' here. Positions 3 to 14 each name one data set, for example DxLibraryFlagData at 10.
	''' </summary>
	Private Enum OrderDetailResponseParams
		ErrorCode = 0
		ErrorText = 1
		SessionStatus = 2
		OrderData = 3
		VendorData = 4
		ScheduleData = 5
		MonitorData = 6
		DxData = 7
		DxResidentHxData = 8
		DxLibraryData = 9
		DxLibraryFlagData = 10
		DrugData = 11
		RouteData = 12
		SIGData = 13
		RxNoteData = 14
		NumFields = 15
	End Enum

	Private Enum ProtocolFilterFields
		Protocol_ID = 0
		Protocol_Desc = 1
		Protocol_Text = 2
		MonitoringDesc = 3
		MonitoringList = 4
		NumFields = 5
	End Enum

	''' <summary>
	''' ProtocolFilterResponseParams, ScheduleLibraryFilterResponseParams,
	''' MonitorFilterResponseParams and DxSearchFilterResponseParams have identical layouts, with
	''' MorePages at 3 and Data at 4.
	''' </summary>
	Private Enum ProtocolFilterResponseParams
		ErrorCode = 0
		ErrorText = 1
		SessionStatus = 2
		MorePages = 3
		Data = 4
		NumFields = 5
	End Enum

	Private Enum ScheduleLibraryFilterFields   ' library related schedule filters
		AdministrationScheduleLibrary_ID = 0
		Desc = 1
		Frequency = 2
		NumFields = 3
	End Enum

	Private Enum ScheduleLibraryFilterResponseParams   ' library related schedule parameters
		ErrorCode = 0
		ErrorText = 1
		SessionStatus = 2
		MorePages = 3
		Data = 4
		NumFields = 5
	End Enum

	''' <summary>
	''' Positions 0 to 6 match OrderDetailScheduleDataFields. RemovableIconFlag adds position 7,
	''' which raises NumFields to 8.
	''' </summary>
	Private Enum ScheduleSelectListFields
		ClinicalOrderScheduleGroup_ID = 0
		AddType = 1
		Rotation = 2
		DetailDay = 3
		DetailTime = 4
		Duration = 5
		AddPrompt = 6
		RemovableIconFlag = 7
		NumFields = 8
	End Enum

	Private Enum MonitorFilterResponseParams
		ErrorCode = 0
		ErrorText = 1
		SessionStatus = 2
		MorePages = 3
		Data = 4
		NumFields = 5
	End Enum

	Private Enum MonitorSelectListFields
		ClinicalOrderClinicalMonitor_ID = 0
		Monitor_Type = 1
		Monitor_Type_External = 2
		Monitor_Method_External = 3
		NumFields = 4
	End Enum

	Private Enum MonitorMethodListFields
		Method = 0
		NumFields = 1
	End Enum

	''' <summary>
	''' ICD9_Display is added at 2 after the code and description. DxSelectListFields keeps only the
	''' first two.
	''' </summary>
	Private Enum DxSearchFilterFields
		ICD9_Code = 0
		ICD9_Desc = 1
		ICD9_Display = 2
		NumFields = 3
	End Enum

	Private Enum DxSearchFilterResponseParams
		ErrorCode = 0
		ErrorText = 1
		SessionStatus = 2
		MorePages = 3
		Data = 4
		NumFields = 5
	End Enum

	Private Enum DxSelectListFields
		ICD9_Code = 0
		ICD9_Desc = 1
		NumFields = 2
	End Enum

	'Only used in situations where the application is passing in some sort of unknown
	'selected value between itself and the CSC.
	Private Enum GenericLBXColumns
		Value = 0
		NumFields = 1
	End Enum

	''' <summary>
	''' Four tabs, numbered 0 to 3 in the order listed.
	''' </summary>
	Private Enum PageTabs
		SIGDetail = 0
		Schedule = 1
		ProtMonitor = 2
		DxFindings = 3
		NumFields = 4
	End Enum

	''' <summary>
	''' After the three shared error and session positions come two data sets, ScheduleData at 3 and
	''' ScheduleVarData at 4. The blank line does not affect numbering, so NumFields is 5.
	''' </summary>
	Private Enum UpdateScheduleListResponseParams
		ErrorCode = 0
		ErrorText = 1
		SessionStatus = 2
		ScheduleData = 3
		ScheduleVarData = 4

		NumFields = 5
	End Enum

	Private Enum UpdateScheduleListScheduleDataFields
		ClinicalOrderScheduleGroup_ID = 0
		AddType = 1
		Rotation = 2
		DetailDay = 3
		DetailTime = 4
		Duration = 5
		AddPrompt = 6
		NumFields = 7
	End Enum

	''' <summary>
	''' Schedule_Desc and AutoDCFlag also appear in OrderDetailOrderDataFields, at 9 and 43, but
	''' here they occupy only positions 0 and 1.
	''' </summary>
	Private Enum UpdateScheduleListScheduleVarDataFields
		Schedule_Desc = 0
		AutoDCFlag = 1

		NumFields = 2
	End Enum

#End Region

End Class
