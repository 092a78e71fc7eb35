' Holds the state of one clinical order on the device and answers the drug bar's questions about
' it through IDrugBarData. Formulary data arrives as one "_" delimited string through FormData;
' the setter splits it once and clears the cached FormText and AltType, which are rebuilt on their
' next read, so the formulary properties always follow the last string assigned. Status, text and
' icon helpers turn numeric formulary and DUR codes into messages and gif file names, and the
' shared ones need no instance. DisplayDrugInfo and HandleDURClick lock the current form before
' handing off to the drug info and DUR alert forms.
Imports RENBEBEX.Classes
Imports System.Collections.Generic
Imports System.Windows.Forms

''' <summary>
''' Mostly public fields with no validation, so callers set and read them directly; the IDrugBarData
''' members let a drug bar control show icons and open detail forms for this order without knowing
''' the rest of the class.
''' </summary>
Public Class Order
    Implements Classes.Controls.IDrugBarData

#Region "Declarations"

    ''' <summary>
    ''' Only carried along by CreateDeepCopy here; AutoDCEnabled is not copied with it.
    ''' </summary>
    Public AutoDC As Integer
    Public AutoDCEnabled As Boolean
    Public Unit_BackOrderEntry As Integer
    Public Unit_BackOrderEntryMode As Boolean
    Public BuilderUsed As Boolean
    Public ClassID As Integer
    Public ClinicalOrder_ClinicalFindings As String
    Public ClinicalOrder_Protocol As String
    Public ClinicalOrder_DC As Long                     'date part of order DC date/time
    Public ClinicalOrder_Detail As String
    Public ClinicalOrder_ID As Long
    Public ClinicalOrder_Type As Integer
    Public ClinicalOrder_Type_External As String
    Public ClinicalOrderBatch_ChartCopy As Boolean
    Public ConfirmGetPerformed As Boolean               'Keep track of Confirm Get Volumes, lots to avoid doing it multiple times
    Public DCReason As Integer
    Public ClinicalOrderRx_NumDays As Integer
    Public ClinicalOrderRx_DAW As Boolean
    Public DAWToken As String
    Public DEAClass As Integer
    Public DenyRenewal As Boolean
    Public ClinicalOrderRx_DosesPerDay As Double
    Public ClinicalOrderRx_DosageTaken As String
    Public DrugDesc As String
    Public DrugName As String
    Public DURIcon As Integer
    ''' <summary>
    ''' Starts at 0 explicitly and is copied as is by CreateDeepCopy.
    ''' </summary>
    Public DxActive As Integer = 0
    Public DxList As String
    Public DxRequired As Boolean
    Public SchedRequired As Boolean
    Public ClinicalOrderRx_EKitCode As String
    Public ClinicalOrderRx_EKitUsed As Boolean
    Public ClinicalOrder_LOA As Boolean
    Public ClinicalOrder_LockDetails As Integer
    Public ClinicalOrderRx_MedicalJustification As String
    Public ClinicalOrderRx_MedID As Integer
    Public ClinicalOrderRx_NightPharmacy As Boolean
    Public ClinicalOrderRx_OffFormularyReason As Integer
    Public ClinicalOrder_OneTimeOrder As Boolean
    Public Order_Source As Long
    ''' <summary>
    ''' Backing field for OrderLibrary_ID; 0 means not yet set and makes the getter fall back to the
    ''' current resident's value.
    ''' </summary>
    Private m_OrderLibrary_ID As Long
    Public ClinicalOrder_OrderSelectType As Integer
    Public ClinicalOrderRx_OrderType As String
    Public PermissionLevel As Integer
    Public ClinicalOrder_Phone As Boolean
    Public PhysicianName As String
    ''' <summary>
    ''' Printer_ID defaults to 0 and PrinterIndex to -1, and both defaults survive CreateDeepCopy
    ''' unless changed first.
    ''' </summary>
    Public Printer_ID As Long = 0
    Public PrinterIndex As Integer = -1
    Public ClinicalOrderRx_Quantity As Double
    Public ClinicalOrderRx_QuantityType As String
    Public ClinicalOrderRx_QuantityPerDose As Double
    Public Route As String
    Public RequestComment As String
    Public ClinicalOrderRx_SIG As String
    Public SourceType As Integer
    Public ClinicalOrder_Stat As Boolean
    Public StateRegWarning As String
    Public ClinicalOrder_Stock As Boolean
    Public SuppressSelectProductRefresh As Boolean
    Public SuppressOrderConfirmRetrieve As Boolean
    Public ClinicalOrder_Transcribed As Boolean
    Public Users_Physician As Long
    ''' <summary>
    ''' Rows read by CreateDestinations; column 0 holds the product id and column 2 the flag that
    ''' selects the row.
    ''' </summary>
    Public VendorList As Classes.Table.List
    'Follow on values used in Front-End clients (possibly Rx library only)
    Public AddPrompt As Integer
    Public Physician As String
    Public Sched_Desc As String
    Public Monitor_Desc As String
    Public DxFind_Desc As String
    Public OrderBatchWaitPeriod As String
    Public StockType As Integer
    Public EKitType As Integer
    Public NightType As Integer
    Public OffFormularyTrackingType As Integer
    Public ClinicalOrderRx_ControlNum As String
    Public ClinicalMonitor_List As String
    'Rehab
    Public Unit_RehabActivation As Boolean
    Public ClinicalOrder_Designation As Integer
    Public ClinicalOrderRehab_Discipline As String
    Public ClinicalOrderRehab_Service As String
    Public ClinicalOrderRehab_Duration As String
    Public ClinicalOrderRehab_DurationType As String
    Public ClinicalOrderRehab_Precaution As String
    Public ClinicalOrderRehab_Discipline_External As String
    Public ClinicalOrderRehab_Service_External As String
    Public ClinicalOrderRehab_DurationType_External As String
    Public RehabString As String


#End Region

#Region "Constructors"

    ''' <summary>
    ''' Leaves every field at its declared default, including an empty FormData, so the formulary
    ''' properties report their "no data" values until FormData is assigned.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets only the order id; all other fields keep their defaults.
    ''' </summary>
    Public Sub New(ByVal ClinicalOrder_ID As Long)
        Me.ClinicalOrder_ID = ClinicalOrder_ID
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Reads lazily: while the stored id is 0 the getter pulls clsResident.Current.OrderLibrary_ID
    ''' through ConvLong with a default of 0 and stores it through the setter. If the resident value
    ''' is also 0, the lookup runs again on every read.
    ''' </summary>
    Public Property OrderLibrary_ID() As Long
        Get
            If m_OrderLibrary_ID = 0 Then
                Me.OrderLibrary_ID = ConvLong(clsResident.Current.OrderLibrary_ID, 0)
            End If
            Return m_OrderLibrary_ID
        End Get
        Set(ByVal value As Long)
            m_OrderLibrary_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a new Order and copies the fields listed below one by one; fields not listed keep the
    ''' new instance's defaults. The split formulary array is assigned by reference, so both orders
    ''' share one array until either gets a new FormData string. Reading OrderLibrary_ID here runs
    ''' the lazy lookup, so the copy can receive the resident's id even when this order's own field
    ''' is still 0.
    ''' </summary>
    Public Function CreateDeepCopy() As Order

        'create an instance of the object to save into
        Dim temp As New Order

        ' Copies the private backing fields directly rather than through FormData, so the cached
        ' FormText and AltType carry over instead of being reset.
        temp.m_FormData = m_FormData
        temp.m_aFormData = m_aFormData
        temp.m_FormText = m_FormText
        temp.m_AltTypeSet = m_AltTypeSet
        temp.m_AltType = m_AltType
        temp.AutoDC = AutoDC
        temp.Unit_BackOrderEntry = Unit_BackOrderEntry
        temp.Unit_BackOrderEntryMode = Unit_BackOrderEntryMode
        temp.BuilderUsed = BuilderUsed
        temp.ClassID = ClassID
        temp.ClinicalOrder_ClinicalFindings = ClinicalOrder_ClinicalFindings
        temp.ClinicalOrder_DC = ClinicalOrder_DC
        temp.ClinicalOrder_Detail = ClinicalOrder_Detail
        temp.ClinicalOrder_ID = ClinicalOrder_ID
        temp.ClinicalOrder_Type = ClinicalOrder_Type
        temp.ClinicalOrder_Type_External = ClinicalOrder_Type_External
        temp.ClinicalOrderBatch_ChartCopy = ClinicalOrderBatch_ChartCopy
        temp.ConfirmGetPerformed = ConfirmGetPerformed
        temp.DCReason = DCReason
        temp.ClinicalOrderRx_NumDays = ClinicalOrderRx_NumDays
        temp.ClinicalOrderRx_DAW = ClinicalOrderRx_DAW
        temp.DAWToken = DAWToken
        temp.DEAClass = DEAClass
        temp.DenyRenewal = DenyRenewal
        temp.ClinicalOrderRx_DosesPerDay = ClinicalOrderRx_DosesPerDay
        temp.ClinicalOrderRx_DosageTaken = ClinicalOrderRx_DosageTaken
        temp.DrugDesc = DrugDesc
        temp.DrugName = DrugName
        temp.DURIcon = DURIcon
        temp.DxActive = DxActive
        temp.DxList = DxList
        temp.DxRequired = DxRequired
        temp.SchedRequired = SchedRequired
        temp.ClinicalOrderRx_EKitCode = ClinicalOrderRx_EKitCode
        temp.ClinicalOrderRx_EKitUsed = ClinicalOrderRx_EKitUsed
        temp.ClinicalOrder_LOA = ClinicalOrder_LOA
        temp.ClinicalOrder_LockDetails = ClinicalOrder_LockDetails
        temp.ClinicalOrderRx_MedicalJustification = ClinicalOrderRx_MedicalJustification
        temp.ClinicalOrderRx_MedID = ClinicalOrderRx_MedID
        temp.ClinicalOrderRx_NightPharmacy = ClinicalOrderRx_NightPharmacy
        temp.ClinicalOrderRx_OffFormularyReason = ClinicalOrderRx_OffFormularyReason
        temp.ClinicalOrder_OneTimeOrder = ClinicalOrder_OneTimeOrder
        temp.Order_Source = Order_Source
        temp.OrderLibrary_ID = OrderLibrary_ID
        temp.ClinicalOrder_OrderSelectType = ClinicalOrder_OrderSelectType
        temp.ClinicalOrderRx_OrderType = ClinicalOrderRx_OrderType
        temp.PermissionLevel = PermissionLevel
        temp.ClinicalOrder_Phone = ClinicalOrder_Phone
        temp.PhysicianName = PhysicianName
        temp.Printer_ID = Printer_ID
        temp.PrinterIndex = PrinterIndex
        temp.ClinicalOrderRx_Quantity = ClinicalOrderRx_Quantity
        temp.ClinicalOrderRx_QuantityType = ClinicalOrderRx_QuantityType
        temp.ClinicalOrderRx_QuantityPerDose = ClinicalOrderRx_QuantityPerDose
        temp.Route = Route
        temp.RequestComment = RequestComment
        temp.ClinicalOrderRx_SIG = ClinicalOrderRx_SIG
        temp.SourceType = SourceType
        temp.ClinicalOrder_Stat = ClinicalOrder_Stat
        temp.StateRegWarning = StateRegWarning
        temp.ClinicalOrder_Stock = ClinicalOrder_Stock
        temp.SuppressSelectProductRefresh = SuppressSelectProductRefresh
        temp.SuppressOrderConfirmRetrieve = SuppressOrderConfirmRetrieve
        temp.ClinicalOrder_Transcribed = ClinicalOrder_Transcribed
        temp.Users_Physician = Users_Physician
        Return temp
    End Function


    ''' <summary>
    ''' Treats any MedID above 0 as a medication; 0 or a negative id means a non-drug order.
    ''' </summary>
    Public Function IsMedication() As Boolean
        Return ConvInt(ClinicalOrderRx_MedID, 0) > 0
    End Function

    ''' <summary>
    ''' Compares the order type against the Rehab member of ClinicalOrderType after ConvInt with a
    ''' default of 0.
    ''' </summary>
    Public Function IsRehab() As Boolean
        Return ConvInt(ClinicalOrder_Type, 0) = ClinicalOrderType.Rehab
    End Function

    ''' <summary>
    ''' True only when the order is designated Rehab and the unit has rehab activation on; VB's And
    ''' evaluates both sides, which is harmless here since both are plain fields.
    ''' </summary>
    Public Function RehabActivated() As Boolean
        Return ClinicalOrder_Designation = ClinicalOrderDesignation.Rehab And Unit_RehabActivation
    End Function


    'order formulary information is stored as a "_" delimited string with values in the format:
    '0) Standard Formulary Status (Display Icon - if available)
    '1) Standard Formulary Status (Display Icon - if not available)
    '2) PBM - AlternativeType (0 Therapy Class, 1- PDP)
    '3) DAW Formulary Status (Display Icon) - if available)
    '4) Non-DAW Formulary Status (Display Icon - if not available)
    '5) Prior Auth Required (0 / 1)
    '6) PBM - AlternativeValue (0 Therapy Class Desc , 1- PDP Name)
    '7) PBM - AlternativeText (Specific PDP Message to Display
    Private m_FormData As String
    ''' <summary>
    ''' Cached results of parsing m_FormData; the FormData setter refreshes the array and clears the
    ''' text and alternative-type caches.
    ''' </summary>
    Private m_aFormData As String()
    Private m_FormText As String
    Private m_AltTypeSet As Boolean
    Private m_AltType As AltTypes
    Public FormBookmark As String

    ''' <summary>
    ''' Assigning a string splits it on "_" into the part list described above. For example
    ''' "30_0_1_10_20_1_Class_Msg" gives FormDAW 10, FormNoDAW 20, prior auth true and AltType 1.
    ''' </summary>
    Public Property FormData() As String
        Get
            Return Me.m_FormData
        End Get
        Set(ByVal value As String)

            Me.m_FormData = value
            Me.m_aFormData = Split(value, "_")
            Me.m_FormText = ""
            Me.m_AltTypeSet = False
        End Set
    End Property

    Public ReadOnly Property PBMMessage() As String
        Get
            ' In VB a String compared with Nothing is also equal when it is empty, so an empty
            ' FormData counts as no data here and in the sibling properties.
            If Me.m_FormData = Nothing Then
                PBMMessage = Nothing
            Else
                ' Part 7 is the PBM text, so the string must split into at least eight parts or
                ' GetValue throws.
                PBMMessage = Me.m_aFormData.GetValue(7).ToString()
            End If
        End Get
    End Property

    Public ReadOnly Property PriorAuthNeeded() As Boolean
        Get
            If Me.m_FormData = Nothing Then
                PriorAuthNeeded = False
            Else
                ' Part 5 is converted with a default of False, so a missing or unreadable flag
                ' means no prior authorization.
                PriorAuthNeeded = ConvBool(Me.m_aFormData.GetValue(5).ToString(), False)
            End If
        End Get
    End Property

    Public ReadOnly Property FormDAW() As Integer
        Get
            If Me.m_FormData = Nothing Then
                FormDAW = -1
            Else
                ' Part 3 is the DAW status code; -1 is returned both when there is no data and
                ' when the part does not convert.
                FormDAW = ConvInt(Me.m_aFormData.GetValue(3).ToString(), -1)
            End If

        End Get
    End Property

    Public ReadOnly Property FormNoDAW() As Integer
        Get
            If Me.m_FormData = Nothing Then
                FormNoDAW = -1
            Else
                ' Part 4 is the non-DAW status code, with the same -1 fallback as FormDAW.
                FormNoDAW = ConvInt(Me.m_aFormData.GetValue(4).ToString(), -1)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Built once from the split array and cached; the cache is cleared when FormData is assigned,
    ''' and an empty result is rebuilt on every read.
    ''' </summary>
    Public ReadOnly Property FormText() As String
        Get

            If m_FormText = "" Then
                m_FormText = GetFormText(m_aFormData)
            End If

            FormText = m_FormText

        End Get
    End Property

    ''' <summary>
    ''' Picks the status that matches how the order is written: the DAW code when
    ''' ClinicalOrderRx_DAW is set, otherwise the generic code.
    ''' </summary>
    Public Function GetFormStatus() As Integer
        If Me.ClinicalOrderRx_DAW Then
            GetFormStatus = FormDAW
        Else
            GetFormStatus = FormNoDAW
        End If
    End Function

    ''' <summary>
    ''' Joins up to four paragraphs with blank lines: the PBM alternative notice, the formulary
    ''' status, the prior authorization note and the PBM text. Status text is added only for codes 1
    ''' to 29. For example DAW off, FormDAW 10 and FormNoDAW 20 gives status 20; since 10 is less
    ''' than 20 the text reads "Prior Authorization Required if prescribed generically." then "Not
    ''' On Formulary if prescribed 'DAW' (Brand Only)."
    ''' </summary>
    Public Function GetPBMMessageText() As String
        Dim sMsgText As String = ""
        Dim iFormVal As Integer

        iFormVal = GetFormStatus()

        ' The PBM notice replaces the text rather than appending, which works because it is always
        ' the first paragraph.
        If AltType = AltTypes.PBM Then
            If Len(sMsgText) > 0 Then sMsgText &= vbCrLf & vbCrLf
            sMsgText = "There are preferred medications offered by the patient's PBM/PDP."
        End If

        If iFormVal < 30 And iFormVal > 0 Then
            If Len(sMsgText) > 0 Then sMsgText &= vbCrLf & vbCrLf

            ' When the DAW code is at least the generic code only the DAW status is shown;
            ' otherwise both are shown with their conditions.
            If FormDAW >= FormNoDAW Then
                sMsgText &= FormStatusText(FormDAW)
            Else
                sMsgText &= FormStatusText(FormNoDAW)
                sMsgText &= " if prescribed generically."
                sMsgText &= vbCrLf & vbCrLf
                sMsgText &= FormStatusText(FormDAW) & " if prescribed 'DAW' (Brand Only)."
            End If


        End If


        If PriorAuthNeeded Then
            If Len(sMsgText) > 0 Then sMsgText &= vbCrLf & vbCrLf
            sMsgText &= "Prior authorization may be required."
        End If

        If PBMMessage <> Nothing Then
            If Len(sMsgText) > 0 Then sMsgText &= vbCrLf & vbCrLf
            sMsgText &= PBMMessage
        End If

        Return sMsgText

    End Function

    ''' <summary>
    ''' Resolved once and cached: TherapyClass when no data has been split, otherwise part 2 through
    ''' ConvInt with a default of 0. Assigning FormData clears the cache.
    ''' </summary>
    Public ReadOnly Property AltType() As AltTypes
        Get
            If Not m_AltTypeSet Then
                m_AltType = AltTypes.TherapyClass
                If Me.m_aFormData IsNot Nothing Then m_AltType = ConvInt(Me.m_aFormData.GetValue(2), 0)
                Me.m_AltTypeSet = True
            End If
            Return m_AltType
        End Get
    End Property

    ''' <summary>
    ''' With bUseRxDAW the code follows the order's DAW flag: DAW uses FormDAW with the DAW icon
    ''' set, and generic uses FormNoDAW with the DAW set only when both codes are equal. Without it,
    ''' part 0 gives the code and part 1, converted with a default of True and negated, chooses the
    ''' set, so these reads need FormData to have been set.
    ''' </summary>
    Public Function GetFormIcon(Optional ByVal bUseRxDAW As Boolean = False) As String
        Dim iFormVal As Integer
        Dim bUseStandard As Boolean

        If bUseRxDAW Then
            If ClinicalOrderRx_DAW Then
                iFormVal = FormDAW
                bUseStandard = True
            Else
                iFormVal = FormNoDAW
                bUseStandard = (FormDAW = FormNoDAW)
            End If
        Else
            iFormVal = ConvInt(Me.m_aFormData.GetValue(0).ToString(), -1)
            bUseStandard = Not ConvBool(Me.m_aFormData.GetValue(1).ToString, True)
        End If

        GetFormIcon = GetFormIcon(iFormVal, bUseStandard)
    End Function

    ''' <summary>
    ''' Returns an empty string for Nothing or an empty string; otherwise splits on "_" and uses the
    ''' array overload.
    ''' </summary>
    Public Shared Function GetFormText(ByVal strFormData As String) As String

        If strFormData = Nothing Then
            GetFormText = ""
        Else
            GetFormText = GetFormText(Split(strFormData, "_"))
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no vendor list, otherwise a comma-separated list of product
    ''' ids from the selected rows. For example products 101, 102 and 103 with flags True, False,
    ''' True give "101,103"; an empty list or no selected rows gives an empty string.
    ''' </summary>
    Public Function CreateDestinations() As String

        Dim sDestinations As String = ""
        Dim count As Integer

        If VendorList Is Nothing Then
            CreateDestinations = Nothing
        Else
            count = VendorList.Count
            If count > 0 Then
                For x As Integer = 0 To count - 1
                    Dim r As Table.Row = VendorList(x)
                    If ConvBool(r(2), False) Then
                        sDestinations &= r(Order.OrderDetailVendorDataFields.Product_ID) & ","
                    End If
                Next
                If Len(sDestinations) > 0 Then
                    ' Drops the trailing comma added after the last id.
                    sDestinations = Left(sDestinations, Len(sDestinations) - 1)
                End If
            End If
            CreateDestinations = sDestinations
        End If

    End Function


    ''' <summary>
    ''' Starts from the generic status text and adds the DAW status only when the two codes differ,
    ''' then adds the prior authorization note. For example generic 30 and DAW 10 gives "On
    ''' Formulary if prescribed generically." followed by "Not On Formulary if prescribed 'DAW'
    ''' (Brand Only)." Reading part 6 requires at least seven parts.
    ''' </summary>
    Public Shared Function GetFormText(ByVal strAFormData As String()) As String

        Dim iFormDaw As Integer
        Dim iFormNoDaw As Integer
        Dim bPriorAuthRequired As Boolean
        Dim sPBMMessage As String
        Dim sMsgText As String

        iFormDaw = ConvInt(strAFormData.GetValue(3).ToString(), -1)
        iFormNoDaw = ConvInt(strAFormData.GetValue(4).ToString(), -1)
        bPriorAuthRequired = ConvBool(strAFormData.GetValue(5).ToString(), False)
        sPBMMessage = strAFormData.GetValue(6).ToString()

        sMsgText = FormStatusText(iFormNoDaw)

        If iFormDaw <> iFormNoDaw Then
            sMsgText &= " if prescribed generically."
            sMsgText &= vbCrLf & vbCrLf
            sMsgText = sMsgText & FormStatusText(iFormDaw) & " if prescribed 'DAW' (Brand Only)."
        End If

        If bPriorAuthRequired Then
            sMsgText &= vbCrLf & vbCrLf & "Prior authorization may be required."
        End If

        If sPBMMessage <> Nothing Then
            sMsgText = sMsgText
        End If

        GetFormText = sMsgText

    End Function

    ''' <summary>
    ''' Maps a formulary status code to display text; codes 50 and 70 both read "In Stock", 25 gives
    ''' an empty string and any code not listed gives "Invalid Status".
    ''' </summary>
    Public Shared Function FormStatusText(ByVal iFormVal As Integer) As String
        Select Case iFormVal
            Case -1
                FormStatusText = "No Formulary"

            Case 0
                FormStatusText = "Formulary Status Unknown"

            Case 3
                FormStatusText = "Excluded"

            Case 5
                FormStatusText = "Not Reimbursable"

            Case 10
                FormStatusText = "Not On Formulary"

            Case 11
                FormStatusText = "Restricted"

            Case 20
                FormStatusText = "Prior Authorization Required"

            Case 22
                FormStatusText = "Prior Authorization May Be Required"

            Case 25
                'if the patient is over age, no icon is displayed and no message is displayed
                'it is handled this way due to verbage issues
                FormStatusText = ""

            Case 30
                FormStatusText = "On Formulary"

            Case 50
                FormStatusText = "In Stock"

            Case 70
                FormStatusText = "In Stock"

            Case 60
                FormStatusText = "Preferred"

            Case Else
                FormStatusText = "Invalid Status"
        End Select
    End Function

    ''' <summary>
    ''' Maps a status code to an icon file name, choosing the DAW or NoDAW variant when bDAW
    ''' matters. Codes -1, 0, 3 and 25 ignore bDAW, and any unlisted code returns an empty string.
    ''' </summary>
    Public Shared Function GetFormIcon(ByVal iForm As Integer, ByVal bDAW As Boolean) As String
        GetFormIcon = ""
        Select Case iForm
            Case -1
                GetFormIcon = "IconFormNA.gif"

            Case 0
                GetFormIcon = "IconForm0.gif"

            Case 3
                GetFormIcon = "IconForm5DAW.gif"

            Case 5
                If bDAW Then
                    GetFormIcon = "IconForm5DAW.gif"
                Else
                    GetFormIcon = "IconForm5NoDAW.gif"
                End If

            Case 10
                If bDAW Then
                    GetFormIcon = "IconForm10DAW.gif"
                Else
                    GetFormIcon = "IconForm10NoDAW.gif"
                End If

            Case 11
                If bDAW Then
                    GetFormIcon = "IconForm11DAW.gif"
                Else
                    GetFormIcon = "IconForm11NoDAW.gif"
                End If

            Case 20
                If bDAW Then
                    GetFormIcon = "IconForm20DAW.gif"
                Else
                    GetFormIcon = "IconForm20NoDAW.gif"
                End If

            Case 22
                If bDAW Then
                    GetFormIcon = "IconForm22DAW.gif"
                Else
                    GetFormIcon = "IconForm22NoDAW.gif"
                End If

            Case 25
                'if the patient is over age, no icon is displayed and no message is displayed
                'it is handled this way due to verbage issues
                GetFormIcon = "IconFormNA.gif"

            Case 30
                If bDAW Then
                    GetFormIcon = "IconForm30DAW.gif"
                Else
                    GetFormIcon = "IconForm30NoDAW.gif"
                End If

            Case 50
                If bDAW Then
                    GetFormIcon = "IconForm50DAW.gif"
                Else
                    GetFormIcon = "IconForm50NoDAW.gif"
                End If

            Case 60
                If bDAW Then
                    GetFormIcon = "IconForm60DAW.gif"
                Else
                    GetFormIcon = "IconForm60NoDAW.gif"
                End If

            Case 70
                If bDAW Then
                    GetFormIcon = "IconForm70DAW.gif"
                Else
                    GetFormIcon = "IconForm70NoDAW.gif"
                End If

        End Select

    End Function

    ''' <summary>
    ''' Required by IDrugBarData but does nothing; DUR clicks are handled by HandleDURClick instead.
    ''' </summary>
    Private Sub DisplayDURInfo(ByVal FormCurrent As System.Windows.Forms.Form, ByVal MsgBoxType As Integer) Implements Classes.Controls.IDrugBarData.DisplayDURInfo
    End Sub

    ''' <summary>
    ''' Shows the cached formulary text from FormText in an OK-only message box; the form argument
    ''' is not used.
    ''' </summary>
    Public Sub DisplayFormInfo(ByVal FormCurrent As Windows.Forms.Form) Implements Classes.Controls.IDrugBarData.DisplayFormInfo
        MsgBox(FormText, MsgBoxStyle.OkOnly, "Formulary Status")
    End Sub

    Public Sub DisplayDrugInfo(ByVal FormCurrent As Windows.Forms.Form) Implements Classes.Controls.IDrugBarData.DisplayDrugInfo
        ' Locks the current form only when it is a FormExt; other forms open the drug info form
        ' without being locked.
        If TypeOf FormCurrent Is Controls.FormExt Then
            CType(FormCurrent, Controls.FormExt).FormLock()
        End If

        Main.frmDrugInfo.DisplayDrugInfo(Me.ClinicalOrderRx_MedID, Me.DrugDesc)
    End Sub

    Public Function GetDrugDesc() As String Implements Classes.Controls.IDrugBarData.GetDrugDesc
        Return Me.DrugDesc
    End Function


    ''' <summary>
    ''' Builds the icon name from the DUR code, so DURIcon 2 gives "IconDur2.gif".
    ''' </summary>
    Public Function GetDURIcon() As String Implements Classes.Controls.IDrugBarData.GetDURIcon
        GetDURIcon = "IconDur" & Me.DURIcon & ".gif"
    End Function

    ''' <summary>
    ''' Private bridge that lets the interface call reach the instance GetFormIcon overload.
    ''' </summary>
    Private Function GetFormIcon1(ByVal UseRxDAW As Boolean) As String Implements Classes.Controls.IDrugBarData.GetFormIcon
        Return Me.GetFormIcon(UseRxDAW)
    End Function


    ''' <summary>
    ''' For codes below 9 with a box type below 2, type 1 opens the details directly while any other
    ''' type first asks OK/Cancel, with Cancel as the default button. All other cases show an
    ''' OK-only box without the "Select 'OK'" line and never open details. For example DURIcon 2
    ''' with type 0 shows "Severe Alert" and opens details only if OK is pressed.
    ''' </summary>
    Public Sub HandleDURClick(ByVal iMsgBoxType As Integer, ByVal myForm As Classes.Controls.FormExt, ByVal myOrder As Order, ByVal sFormBookmark As String)

        'for # #s 2 -4, display the info as a messagebox
        Dim bDisplayForm As Boolean = False
        If Me.DURIcon < 9 And iMsgBoxType < 2 Then
            If iMsgBoxType = 1 Then
                bDisplayForm = True
            Else
                If MsgBoxResult.Ok = MsgBox(GetDURText(Me.DURIcon), MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "DUR Alert") Then
                    bDisplayForm = True
                End If
            End If
        Else
            MsgBox(GetDURText(Me.DURIcon, False), MsgBoxStyle.OkOnly, "DUR Alert")
        End If

        'if user wants to see DUR display DUR details with bookmark
        If bDisplayForm Then
            ' The detail form shows this instance's alerts, and its Back hands myOrder to
            ' sFormBookmark.
            myForm.FormLock()
            Main.frmDURAlert.DisplayForm(myOrder, sFormBookmark, Me)
        End If
    End Sub

    ''' <summary>
    ''' Maps a DUR code to alert text. Codes 0 and 5 to 8 fall to "No DUR Information Available",
    ''' and since they are below 9 they still get the "Select 'OK'" line when bSelect is True.
    ''' </summary>
    Public Shared Function GetDURText(ByVal iIconVal As Integer, Optional ByVal bSelect As Boolean = True) As String
        Select Case iIconVal
            Case 1
                GetDURText = "Contraindication Alert"
            Case 2
                GetDURText = "Severe Alert"
            Case 3
                GetDURText = "Moderate Alert"
            Case 4
                GetDURText = "Informational Alert"
            Case 9
                GetDURText = "No DUR Alerts"
            Case Else
                GetDURText = "No DUR Information Available"
        End Select
        If iIconVal < 9 And bSelect Then
            GetDURText &= vbCrLf & vbCrLf & "Select 'OK' for more information."

        End If
    End Function

    ''' <summary>
    ''' Column positions in a vendor row, with NumFields holding the count of columns 0 to 6;
    ''' CreateDestinations reads Product_ID through this enum.
    ''' </summary>
    Public Enum OrderDetailVendorDataFields
        Product_ID = 0
        Vendor_Desc = 1
        Vendor_PhoneNumber = 2
        Vendor_FaxNumber = 3
        Active = 4
        RxStateRule_OriginalRequired = 5
        Vendor_ID = 6
        NumFields = 7
    End Enum

#End Region

End Class
