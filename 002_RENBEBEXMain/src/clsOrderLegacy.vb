' Holds the state of one clinical order in public fields and exposes it to a drug bar through
' IDrugBarData. A formulary string set through FormData is split on underscores into positional
' parts. Those parts feed the formulary icons, the status and PBM text, the prior-authorization
' flag and the alternative type, and the text and alternative type are cached until FormData is
' set again. Three nested transaction classes each send a Comm.Transaction for the current
' FormExt; their callbacks release the form and write the results back onto the order. CloneOrder,
' GetOrderFields, PopulateOrder and ClearOrderDetails copy, seed, load and reset the fields, and
' the Create methods flatten the vendor and diagnosis lists into delimited strings.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Helper
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Table

    ''' <summary>
    ''' Provides a memory object to store information about one clinical order.
    ''' </summary>
    ''' <remarks>
    ''' Used by a variety of form-runner display forms to store data that is gathered
    ''' for various clinical orders.
    ''' </remarks>
Public Class clsOrderLegacy
    Implements IDrugBarData

    ' ORDERFORMAT object contains data fields from ClinicalOrder table.
    Public ClinicalOrder_ID As Long
    Public ClinicalOrder_Type As Integer

    Public OrderType As String  'ClinicalOrderType_Display

    Public OrderSelectType As Integer  'ClinicalOrderSelectType_ID

    Public Users_Physician As Long
    Public PhysicianName As String      'User_FormalDisplay
    Public Resident_ID As Long  'Resident_ID

    Public OrderLibrary_ID As Long

    Public ClinicalOrder_Detail As String  'SIG
    Public DxRequired As Boolean  'ClinicalOrderType_DxRequired
    Public DxActive As Integer = 0
    Public PermissionLevel As Integer
    ''' <summary>
    ''' The confirm-product callbacks and GetOrderFields set this to 1, and ClearOrderDetails puts
    ''' it back to 0.
    ''' </summary>
    Public DetailStatus As Integer = 0   '0=001=Complete-OK,10=Incomplete
    Public Phone As Boolean = False   '.Order_Phone
    Public Stat As Boolean = False  'ClinicalOrder_Stat'ClinicalOrder_Phone
    Public Stock As Boolean = False   '.Order_StockFill
    Public OneTime As Boolean = False   '.Order_OneTime
    ''' <summary>
    ''' Loaded from row column 8 by PopulateOrder and carried into new orders by GetOrderFields.
    ''' </summary>
    Public LockDetails As Boolean = False  'N/A to ClinicalOrder
    Public Transcribed As Boolean = False   '.Order_Transcription
    Public LOA As Boolean = False   '.LOA

    Public ClinicalFindings As String  'ClinicalOrder_ClinicalFindings
    Public RequestComment As String  'ClinicalOrder_RequestComment
    Public DCReason As Integer  'ClinicalOrder_DC_Reason
    Public ClinicalOrder_DC As Long  'ClinicalOrder_DC
    Public DenyRenewal As Boolean = False  'ClinicalOrder_DenyRenewal
    Public Unit_BackOrderEntry As Integer  ' Unit_BackOrder_Entry
    Public BackOrderEntryMode As Boolean = False
    Public CloseBatch As Boolean = False    'Fake field to close batch after confirm
    ''' <summary>
    ''' RunDURForm overwrites FormBack with the current form's type unless that form is a
    ''' frmDrugAlt; GetOrderFields copies both FormBack and FormCancel.
    ''' </summary>
    Public FormBack As Type
    Public FormCancel As Type
    Public Order_Source As Long
    Public SourceType As Integer
    Public DAWToken As String
    Public SuppressSelectProductRefresh As Boolean = False
    ''' <summary>
    ''' ClearOrderDetails resets SuppressOrderConfirmRetrieve but leaves
    ''' SuppressSelectProductRefresh as it is.
    ''' </summary>
    Public SuppressOrderConfirmRetrieve As Boolean = False
    ''' <summary>
    ''' Created empty so CloneOrder can append rows to a clone without creating the list first.
    ''' CreateDestinations reads column 0 of each row as the value and column 2 as a boolean
    ''' selection flag.
    ''' </summary>
    Public VendorList As ArrayList = New ArrayList()
    ''' <summary>
    ''' Starts as Nothing and is filled from a confirm-product response, with DxActive set to its
    ''' count. CreateDxCodes and CreateDxString read columns 0 and 1 of each row.
    ''' </summary>
    Public DxList As List
    Public ConfirmGetPerformed As Boolean = False
    Public ClinicalOrderBatch_ChartCopy As Boolean = False

    'ChartCopy fields  (Printer_ID values taken from PrinterList and Unit_PrinterCode field;
    '                    PrinterIndex field read from Users_Unit_ChartCopies table after initial printer selection)
    ''' <summary>The Printer_ID chosen for printing of this Order (Null until first chart copy batch entry)</summary>
    Public Printer_ID As Long = 0
    ''' <summary>Index of the selected printer within the LookupList (index persistent between batches, zero-based)</summary>
    Public PrinterIndex As Integer = -1

    Public MedID As Integer
    Public DrugName As String
    Public DrugDesc As String
    Public ClassID As Integer
    Public DEAClass As Integer
    Public StateRegWarningText As String
    Public Route As String
    Public SIG As String
    Public Qty As Double
    Public QtyType As String
    Public QtyPerDose As Double
    Public DosesPerDay As Double
    Public Days As Integer
    Public DAW As Boolean = False
    Public BuilderUsed As Boolean = False
    Public EKitUsed As Boolean = False
    Public EKitCode As String
    Public NightPharmacy As Boolean = False
    Public DosageTaken As String
    Public AutoDC As Integer
    Public OffFormularyReason As Integer
    Public MedicalJustification As String


    ''' <summary>
    ''' Raw formulary string, as last given to the FormData setter.
    ''' </summary>
    Private m_FormData As String
    ''' <summary>
    ''' Underscore-split parts of m_FormData, read by position in the formulary properties.
    ''' </summary>
    Private m_aFormData As String()
    ''' <summary>
    ''' Lazy cache for FormText; an empty value means the text has not been built yet.
    ''' </summary>
    Private m_FormText As String
    Private m_AltType As AltTypes
    ''' <summary>
    ''' False until AltType first parses part 2; the FormData setter clears it so a new string is
    ''' parsed again.
    ''' </summary>
    Private m_AltTypeSet As Boolean = False

    ''' <summary>
    ''' Starts at 9, which GetDURText shows as "No DUR Alerts". Values below 9 count as alerts in
    ''' HandleDURClick, and GetDURIcon puts the number into the icon file name.
    ''' </summary>
    Public DURIcon As Integer = 9


    ''' <summary>
    ''' Replaces the caller's reference with a new instance and copies every field, private
    ''' formulary caches included, so the clone does not parse the formulary string again.
    ''' </summary>
    Public Sub CloneOrder(ByRef orderClone As clsOrderLegacy)

        orderClone = New clsOrderLegacy

        orderClone.AutoDC = AutoDC
        orderClone.Unit_BackOrderEntry = Unit_BackOrderEntry
        orderClone.BackOrderEntryMode = BackOrderEntryMode
        orderClone.BuilderUsed = BuilderUsed
        orderClone.ClassID = ClassID
        orderClone.ClinicalFindings = ClinicalFindings
        orderClone.ClinicalOrder_DC = ClinicalOrder_DC
        orderClone.ClinicalOrder_ID = ClinicalOrder_ID
        orderClone.ClinicalOrder_Type = ClinicalOrder_Type
        orderClone.CloseBatch = CloseBatch
        orderClone.ConfirmGetPerformed = ConfirmGetPerformed
        orderClone.DAW = DAW
        orderClone.DAWToken = DAWToken
        orderClone.Days = Days
        orderClone.DCReason = DCReason
        orderClone.DEAClass = DEAClass
        orderClone.DenyRenewal = DenyRenewal
        orderClone.DetailStatus = DetailStatus
        orderClone.DosageTaken = DosageTaken
        orderClone.DosesPerDay = DosesPerDay
        orderClone.DrugDesc = DrugDesc
        orderClone.DrugName = DrugName
        orderClone.DURIcon = DURIcon
        orderClone.DxActive = DxActive
        ' A Nothing DxList stays Nothing in the clone. Otherwise the same rows are added to a new
        ' List sized from the source's Count and iNumColumns, so adding or removing rows in one
        ' list leaves the other unchanged.
        If Not IsNothing(DxList) Then
            orderClone.DxList = New List(DxList.Count, DxList.iNumColumns)
            For Each dxRow As Row In DxList
                orderClone.DxList.Add(dxRow)
            Next
        End If
        orderClone.DxRequired = DxRequired
        orderClone.EKitCode = EKitCode
        orderClone.EKitUsed = EKitUsed
        orderClone.FormBack = FormBack
        orderClone.FormCancel = FormCancel
        orderClone.LOA = LOA
        orderClone.LockDetails = LockDetails
        ' The split array is shared by reference. The FormData setter replaces the array rather
        ' than editing it, so setting FormData on one copy leaves the other copy's parts
        ' unchanged.
        orderClone.m_aFormData = Me.m_aFormData
        orderClone.m_AltType = Me.m_AltType
        orderClone.m_AltTypeSet = Me.m_AltTypeSet
        orderClone.m_FormData = m_FormData
        orderClone.m_FormText = m_FormText
        orderClone.MedicalJustification = MedicalJustification
        orderClone.MedID = MedID
        orderClone.NightPharmacy = NightPharmacy
        orderClone.ClinicalOrder_Detail = ClinicalOrder_Detail
        orderClone.OffFormularyReason = OffFormularyReason
        orderClone.OneTime = OneTime
        orderClone.Order_Source = Order_Source
        orderClone.OrderLibrary_ID = OrderLibrary_ID
        orderClone.OrderSelectType = OrderSelectType
        orderClone.OrderType = OrderType
        orderClone.PermissionLevel = PermissionLevel
        orderClone.Phone = Phone
        orderClone.PhysicianName = PhysicianName
        orderClone.ClinicalOrderBatch_ChartCopy = ClinicalOrderBatch_ChartCopy
        orderClone.Printer_ID = Printer_ID
        orderClone.PrinterIndex = PrinterIndex
        orderClone.Qty = Qty
        orderClone.QtyPerDose = QtyPerDose
        orderClone.QtyType = QtyType
        orderClone.RequestComment = RequestComment
        orderClone.Resident_ID = Resident_ID
        orderClone.Route = Route
        orderClone.SIG = SIG
        orderClone.SourceType = SourceType
        orderClone.Stat = Stat
        orderClone.StateRegWarningText = StateRegWarningText
        orderClone.Stock = Stock
        orderClone.SuppressOrderConfirmRetrieve = SuppressOrderConfirmRetrieve
        orderClone.SuppressSelectProductRefresh = SuppressSelectProductRefresh
        orderClone.Transcribed = Transcribed
        orderClone.Users_Physician = Users_Physician
        ' The clone's VendorList is the fresh empty list from its field initializer, so these rows
        ' are appended to an empty list.
        If Not IsNothing(VendorList) Then
            For Each vendorRow As Row In VendorList
                orderClone.VendorList.Add(vendorRow)
            Next
        End If

    End Sub

    ''' <summary>
    ''' No temporary order is passed to HandleDURClick, so it runs with this order's DURIcon only.
    ''' </summary>
    Private Sub DisplayDURInfo(ByVal FormCurrent As System.Windows.Forms.Form, ByVal MsgBoxType As Integer) Implements IDrugBarData.DisplayDURInfo
        HandleDURClick(MsgBoxType, FormCurrent, Nothing)
    End Sub


    Public Sub DisplayFormInfo(ByVal FormCurrent As System.Windows.Forms.Form) Implements IDrugBarData.DisplayFormInfo
        ' FormText builds and caches the status text on first use.
        MsgBox(Me.FormText, MsgBoxStyle.OkOnly, "Formulary Status")
    End Sub


    Public Sub DisplayDrugInfo(ByVal FormCurrent As System.Windows.Forms.Form) Implements IDrugBarData.DisplayDrugInfo
        ' FormLock is called only when the form is a FormExt; any other form type is shown drug
        ' info without being locked.
        If TypeOf FormCurrent Is FormExt Then DirectCast(FormCurrent, FormExt).FormLock()

        frmDrugInfo.DisplayDrugInfo(MedID, DrugDesc)
    End Sub
    Public Function GetDrugDesc() As String Implements IDrugBarData.GetDrugDesc
        Dim sRet As String = DrugDesc
        Return sRet
    End Function

    Public Function GetDURIcon() As String Implements IDrugBarData.GetDURIcon
        ' For example, a DURIcon of 2 gives "IconDur2.gif".
        Dim sRet As String = "IconDur" & DURIcon & ".gif"
        Return sRet
    End Function

    ''' <summary>
    ''' Explicit interface implementation that forwards to the public overload, so callers holding
    ''' an IDrugBarData get the same icon logic.
    ''' </summary>
    Private Function IDrugBarData_GetFormIcon(ByVal UseRxDAW As Boolean) As String Implements IDrugBarData.GetFormIcon
        Return Me.GetFormIcon(UseRxDAW)
    End Function

    ''' <summary>
    ''' The current form must be a FormExt, or CType throws. PrepareForTrans runs before the
    ''' request, and the matching response callback calls FinishedTrans. bMed chooses between the
    ''' medication and non-medication confirm requests.
    ''' </summary>
    Public Sub PerformConfirmProduct(ByVal bMed As Boolean)
        Dim formCurrent As FormExt = CType(FormRunner.CurrentFormRunner().GetForm(), FormExt)
        formCurrent.PrepareForTrans()

        If bMed Then
            Dim medTrans As New clsOrderLegacy.MedConfirmProductTransaction(Me)
            medTrans.Invoke(formCurrent)
        Else
            Dim nonMedTrans As New clsOrderLegacy.NonMedConfirmProductTransaction(Me)
            nonMedTrans.Invoke(formCurrent)
        End If


    End Sub

    Public Sub PerformRxRetrieve()
        ' Detail fields are cleared first, while IDs are kept because bClearID defaults to False.
        ' If the lookup fails or finds no row, the order is left cleared.
        ClearOrderDetails()
        Dim formCurrent As FormExt = CType(FormRunner.CurrentFormRunner().GetForm(), FormExt)
        formCurrent.PrepareForTrans()
        Dim rxTrans As New clsOrderLegacy.RxRetrieveTransaction(Me)
        rxTrans.Invoke(formCurrent)
    End Sub

    Public Property FormData() As String
        Get
            Return m_FormData
        End Get
        Set(ByVal Value As String)
            m_FormData = Value
            ' Parts are read by position: 0 form value, 1 NoDAW flag, 2 alternative type, 3 DAW
            ' status, 4 NoDAW status, 5 prior-authorization flag, 6 and 7 message text. For
            ' example, parts 3 = "20" and 4 = "30" give FormDAW 20 and FormNoDAW 30.
            m_aFormData = Split(Value, "_")
            ' Clearing both caches makes FormText and AltType rebuild from the new parts.
            m_FormText = ""
            m_AltTypeSet = False
        End Set
    End Property
    Public ReadOnly Property PBMMessage() As String
        Get
            Dim RetVal As String
            ' VB compares a String with Nothing as an empty string, so an empty FormData also
            ' returns Nothing. Otherwise the split data must have at least eight parts for index 7
            ' to exist.
            If FormData = Nothing Then RetVal = Nothing Else RetVal = m_aFormData.GetValue(7).ToString
            Return (RetVal)
        End Get
    End Property
    Public ReadOnly Property PriorAuthNeeded() As Boolean
        Get
            Dim RetVal As Boolean
            ' Returns False when there is no formulary data; otherwise part 5 is converted with
            ' False as its fallback.
            If FormData = Nothing Then RetVal = False Else RetVal = ConvBool(m_aFormData.GetValue(5).ToString, False)
            Return (RetVal)
        End Get
    End Property
    Public ReadOnly Property FormDAW() As Integer
        Get
            Dim RetVal As Integer
            ' Returns -1, shown as "No Formulary", when there is no data; -1 is also the fallback
            ' when part 3 does not convert.
            If FormData = Nothing Then RetVal = -1 Else RetVal = ConvInt(m_aFormData.GetValue(3).ToString, -1)
            Return (RetVal)
        End Get
    End Property
    Public ReadOnly Property FormNoDAW() As Integer
        Get
            Dim RetVal As Integer
            If FormData = Nothing Then RetVal = -1 Else RetVal = ConvInt(m_aFormData.GetValue(4).ToString, -1)
            Return (RetVal)
        End Get
    End Property
    Public ReadOnly Property FormText() As String
        Get
            ' The text is rebuilt whenever the cache is empty, so a result that is itself empty is
            ' built again on every read.
            If m_FormText = "" Then m_FormText = GetFormText(m_aFormData)
            Return m_FormText
        End Get
    End Property
    ''' <summary>
    ''' With bUseRxDAW, a DAW order uses the DAW status and the DAW icon. A non-DAW order uses the
    ''' NoDAW status and gets the DAW icon only when both statuses are equal. For example, DAW
    ''' False, FormDAW 30 and FormNoDAW 10 give "IconForm10NoDAW.gif".
    ''' </summary>
    Public Function GetFormIcon(Optional ByVal bUseRxDAW As Boolean = False) As String
        'bUseRxDAW - Default = False.  If DAW was requested by prescriber, default DAW=TRUE, override with FormDAW 
        Dim iFormVal As Integer
        Dim bDAW As Boolean
        If bUseRxDAW Then
            If DAW Then
                iFormVal = FormDAW
                bDAW = True
            Else
                iFormVal = FormNoDAW
                bDAW = (FormDAW = FormNoDAW)
            End If
        Else
            ' Without bUseRxDAW, parts 0 and 1 are read directly, so m_aFormData must hold at
            ' least two parts. A part 1 that does not convert defaults to True, which selects the
            ' NoDAW icon.
            iFormVal = ConvInt(m_aFormData.GetValue(0).ToString, -1)
            bDAW = (Not ConvBool(m_aFormData.GetValue(1).ToString, True))
        End If
        GetFormIcon = GetFormIcon(iFormVal, bDAW)
    End Function
    ''' <summary>
    ''' Picks the DAW or NoDAW status to match the order's DAW flag, so each is -1 when there is no
    ''' formulary data.
    ''' </summary>
    Public Function GetFormStatus() As Integer
        Dim iFormVal As Integer
        If DAW = True Then
            iFormVal = Me.FormDAW
        Else
            iFormVal = Me.FormNoDAW
        End If
        GetFormStatus = iFormVal
    End Function


    ''' <summary>
    ''' Builds the alert text as paragraphs separated by blank lines, adding a PBM-preference line,
    ''' status wording, a prior-authorization line and the PBM message as each applies.
    ''' </summary>
    Public Function GetPBMMessageText() As String
        Dim sInfo As String = ""
        Dim iFormVal As Integer

        iFormVal = GetFormStatus()

        If AltType = AltTypes.PBM Then  'Modified order is PBM-preferred
            If Len(sInfo) > 0 Then sInfo = sInfo & vbCrLf & vbCrLf
            sInfo = "There are preferred medications offered by the patient's PBM/PDP."
        End If

        ' Status wording is added only for codes strictly between 0 and 30, which among
        ' FormStatusText's codes are 3, 5, 10, 20, 22 and 25.
        If iFormVal < 30 And iFormVal > 0 Then
            If Len(sInfo) > 0 Then sInfo = sInfo & vbCrLf & vbCrLf

            'NoDAW better than DAW ... only give DAW message
            'DAW better than NoDAW ... give DAW message and NoDAW message
            If FormDAW >= FormNoDAW Then
                sInfo = sInfo & FormStatusText(FormDAW)
            Else
                sInfo = sInfo & FormStatusText(FormNoDAW)
                sInfo = sInfo & " if prescribed generically."
                sInfo = sInfo & vbCrLf & vbCrLf
                sInfo = sInfo & FormStatusText(FormDAW) & " if prescribed 'DAW' (Brand Only)."
            End If
        End If
        If PriorAuthNeeded Then
            If Len(sInfo) > 0 Then sInfo = sInfo & vbCrLf & vbCrLf
            sInfo = sInfo & "Prior authorization may be required."
        End If
        ' The message is added only when the part is a non-empty string.
        If PBMMessage <> Nothing Then
            If Len(sInfo) > 0 Then sInfo = sInfo & vbCrLf & vbCrLf
            sInfo = sInfo & PBMMessage
        End If
        Return sInfo
    End Function
    Public ReadOnly Property AltType() As AltTypes
        Get
            If m_AltTypeSet = False Then
                ' No data, or fewer than three parts, gives alternative type 0 without reading
                ' part 2. The result is cached until FormData is set again.
                If m_aFormData Is Nothing OrElse m_aFormData.Length < 3 Then
                    m_AltType = 0
                Else
                    m_AltType = ConvInt(m_aFormData.GetValue(2), 0)
                End If
                m_AltTypeSet = True
            End If
            Return m_AltType
        End Get
    End Property
    ''' <summary>
    ''' Nothing gives an empty string; otherwise the string is split on underscores and passed to
    ''' the array overload.
    ''' </summary>
    Public Shared Function GetFormText(ByVal strFormData As String) As String
        If strFormData Is Nothing Then Return ""
        GetFormText = GetFormText(Split(strFormData, "_"))
    End Function
    ''' <summary>
    ''' The array must hold at least seven parts, because indexes 3 to 6 are read. The text starts
    ''' with the NoDAW status and adds generic and DAW wording only when the two statuses differ.
    ''' For example, 3 = "20" and 4 = "30" give "On Formulary if prescribed generically." and then
    ''' "Prior Authorization Required if prescribed 'DAW' (Brand Only)."
    ''' </summary>
    Public Shared Function GetFormText(ByVal strAFormData As String()) As String
        Dim iFormDaw As Integer
        Dim iFormNoDAW As Integer
        Dim bPriorAuthNeeded As Boolean
        Dim sPBMMessage As String

        Dim sRet As String

        iFormDaw = ConvInt(strAFormData.GetValue(3).ToString, -1)
        iFormNoDAW = ConvInt(strAFormData.GetValue(4).ToString, -1)
        bPriorAuthNeeded = ConvBool(strAFormData.GetValue(5).ToString, False)
        sPBMMessage = strAFormData.GetValue(6).ToString

        sRet = FormStatusText(iFormNoDAW)
        If iFormDaw <> iFormNoDAW Then
            sRet = sRet & " if prescribed generically."
            sRet = sRet & vbCrLf & vbCrLf
            sRet = sRet & FormStatusText(iFormDaw) & " if prescribed 'DAW' (Brand Only)."
        End If
        ' The prior-authorization line is appended after a blank line, even when the status text
        ' before it is empty, as it is for code 25.
        If bPriorAuthNeeded Then
            sRet = sRet & vbCrLf & vbCrLf & "Prior authorization may be required."
        End If
        If sPBMMessage <> Nothing Then
            sRet = sRet
        End If
        GetFormText = sRet
    End Function
    ''' <summary>
    ''' Maps a formulary code to display text. Code 25 maps to an empty string, and any code not
    ''' listed, such as 15, gives "Invalid Status".
    ''' </summary>
    Private Shared Function FormStatusText(ByVal iFormVal As Integer) As String
        Select Case iFormVal
            Case Is = -1
                FormStatusText = "No Formulary"
            Case Is = 0
                FormStatusText = "Formulary Status Unknown"
            Case Is = 3
                FormStatusText = "Excluded"
            Case Is = 5
                FormStatusText = "Not Reimbursable"
            Case Is = 10
                FormStatusText = "Not On Formulary"
            Case Is = 20
                FormStatusText = "Prior Authorization Required"
            Case Is = 22
                FormStatusText = "Prior Authorization May Be Required"
            Case Is = 25
                FormStatusText = ""
            Case Is = 30
                FormStatusText = "On Formulary"
            Case Is = 50
                FormStatusText = "In Stock"
            Case Is = 60
                FormStatusText = "Preferred"
            Case Else
                FormStatusText = "Invalid Status"
        End Select
    End Function
    ''' <summary>
    ''' Codes -1 and 25 share the NA icon, and codes 0 and 3 ignore bDAW; code 3 reuses the code 5
    ''' DAW icon. A code not listed returns an empty file name.
    ''' </summary>
    Public Shared Function GetFormIcon(ByVal iForm As Integer, ByVal bDAW As Boolean) As String
        Dim sVal As String = ""
        Select Case iForm
            Case Is = -1
                sVal = "IconFormNA.gif"
            Case Is = 0
                sVal = "IconForm0.gif"
            Case Is = 3
                sVal = "IconForm5DAW.gif"
            Case Is = 5
                If bDAW = True Then
                    sVal = "IconForm5DAW.gif"
                Else
                    sVal = "IconForm5NoDAW.gif"
                End If
            Case Is = 10
                If bDAW = True Then
                    sVal = "IconForm10DAW.gif"
                Else
                    sVal = "IconForm10NoDAW.gif"
                End If
            Case Is = 20
                If bDAW = True Then
                    sVal = "IconForm20DAW.gif"
                Else
                    sVal = "IconForm20NoDAW.gif"
                End If
            Case Is = 22
                If bDAW = True Then
                    sVal = "IconForm22DAW.gif"
                Else
                    sVal = "IconForm22NoDAW.gif"
                End If
            Case Is = 25
                sVal = "IconFormNA.gif"
            Case Is = 30
                If bDAW = True Then
                    sVal = "IconForm30DAW.gif"
                Else
                    sVal = "IconForm30NoDAW.gif"
                End If
            Case Is = 50
                If bDAW = True Then
                    sVal = "IconForm50DAW.gif"
                Else
                    sVal = "IconForm50NoDAW.gif"
                End If
            Case Is = 60
                If bDAW = True Then
                    sVal = "IconForm60DAW.gif"
                Else
                    sVal = "IconForm60NoDAW.gif"
                End If
        End Select
        GetFormIcon = sVal
    End Function

    Public Sub HandleDURClick(ByVal iMsgBoxType As Integer, ByVal FormCurrent As System.Windows.Forms.Form, ByVal OrderTemp As clsOrderLegacy)

        'Display DUR messages based on the iMsgBoxType
        If DURIcon < 9 And iMsgBoxType < 2 Then
            'Processing message box type of EnumMsgBoxStep::
            If iMsgBoxType = 1 Then   'Do not display standard DUR message
                'Run the DUR form directly without bothering with a MsgBox cue
                RunDURForm(FormCurrent, OrderTemp)
            Else
                'Run the DUR form only if the user elects to go with the MsgBox cue
                'Processing message box type of non-EnumMsgBoxStep::
                Dim mRes As MsgBoxResult = MsgBox(Order.GetDURText(DURIcon, True), MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "DUR Alert")
                If mRes = MsgBoxResult.Ok Then
                    'Run the DUR form
                    RunDURForm(FormCurrent, OrderTemp)
                End If
            End If
        Else
            ' No alert, or a message type of 2 or more, shows an OK-only box without the "Select
            ' 'OK'" line, because bSelect is False here.
            MsgBox(Order.GetDURText(DURIcon, False), MsgBoxStyle.OkOnly, "DUR Alert")
        End If
    End Sub
    ''' <summary>
    ''' The order of steps is lock the form, let it run its pre-navigation hook, then record
    ''' FormBack. FormBack is skipped for a frmDrugAlt, so a DUR alternative keeps the earlier back
    ''' target.
    ''' </summary>
    Private Sub RunDURForm(ByVal FormCurrent As System.Windows.Forms.Form, ByVal OrderTemp As clsOrderLegacy)
        If TypeOf FormCurrent Is FormExt Then CType(FormCurrent, FormExt).FormLock()
        If TypeOf FormCurrent Is IOrderFormPreNavigate Then CType(FormCurrent, IOrderFormPreNavigate).PreNavigate()
        Select Case TypeOf FormCurrent Is frmDrugAlt
            Case Is = False
                Me.FormBack = FormCurrent.GetType
            Case Else
            'Don't change form BACK if this is a DUR alternative
        End Select
        If IsNothing(OrderTemp) Then
        End If
    End Sub
    ''' <summary>
    ''' Levels 1 to 4 and 9 have named text, and anything else falls to "No DUR Information
    ''' Available". Because the prompt test is only below 9, codes 0 and 5 to 8 also get "Select
    ''' 'OK' for more information." when bSelect is True.
    ''' </summary>
    Public Shared Function GetDURText(ByVal iIconVal As Integer, Optional ByVal bSelect As Boolean = True) As String
        Dim sText As String
        Select Case iIconVal
            Case Is = 1
                sText = "Contraindication Alert"
            Case Is = 2
                sText = "Severe Alert"
            Case Is = 3
                sText = "Moderate Alert"
            Case Is = 4
                sText = "Informational Alert"
            Case Is = 9
                sText = "No DUR Alerts"
            Case Else
                sText = "No DUR Information Available"
        End Select
        If iIconVal < 9 And bSelect = True Then
            sText = sText & vbCrLf & vbCrLf & "Select 'OK' for more information."
        End If
        Return sText
    End Function

    ''' <summary>
    ''' Hands this order to the runner's form only if the form implements IOrderForm; any other form
    ''' is left untouched.
    ''' </summary>
    Public Sub OnOrderFormDisplay(ByVal frmRunner As RENBEBEX.Classes.FormRunner)

        Dim frmControl As Form = frmRunner.GetForm()
        If TypeOf frmControl Is IOrderForm Then
            DirectCast(frmControl, IOrderForm).SetOrderData(Me)
        End If
    End Sub

    'Modifies the currently selected item in a combobox with the one that's provided.
    Public Sub SetListSelection(ByRef cBox As ComboBoxExt, ByRef list As List, ByVal str As String)


        ' Does a linear search of column 0 and stops at the first exact match. A Nothing list, an
        ' empty str or no match leaves the combobox selection unchanged.
        If Not IsNothing(list) And str <> "" Then
            Dim i As Integer
            Dim c As Integer = -1
            ' i starts at 0 by VB default; c stays -1 until a match, which ends the loop.
            While i < list.Count And c < 0
                If list.Item(i).Item(0) = str Then
                    c = i
                End If
                i += 1
            End While

            If c >= 0 Then cBox.SelectedRow = c

        End If
    End Sub

    ''' <summary>
    ''' Maps a retrieved row by fixed column position, using the fallback given to each Conv call
    ''' when a column does not convert. DxRequired falls back to True, while the other flags fall
    ''' back to False. StateRegWarningText comes from OrderRetrieveList rather than the row, and
    ''' AutoDC is always reset to 0.
    ''' </summary>
    Public Sub PopulateOrder(ByVal row As Row)

        Users_Physician = ConvLong(row.Item(0), 0)
        ClinicalOrder_Detail = ConvString(row.Item(1), "")
        OrderSelectType = ConvInt(row.Item(2), 0)
        Resident_ID = ConvLong(row.Item(3), 0)
        Phone = ConvBool(row.Item(4), False)
        Stat = ConvBool(row.Item(5), False)
        Stock = ConvBool(row.Item(6), False)
        OneTime = ConvBool(row.Item(7), False)
        LockDetails = ConvBool(row.Item(8), False)
        Transcribed = ConvBool(row.Item(9), False)
        LOA = ConvBool(row.Item(10), False)
        ClinicalFindings = ConvString(row.Item(11), "")

        MedID = ConvInt(row.Item(12), 0)

        Route = ConvString(row.Item(13), "")
        DEAClass = ConvInt(row.Item(14), 0)
        StateRegWarningText = ConvString(OrderRetrieveList.StateRegWarningText, "")

        SIG = ConvString(row.Item(15), "")
        Qty = ConvDouble(row.Item(16), 0)
        QtyType = ConvString(row.Item(17), "")
        QtyPerDose = ConvDouble(row.Item(18), 0)
        DosesPerDay = ConvDouble(row.Item(19), 0)
        Days = ConvInt(row.Item(20), 0)
        DAW = ConvBool(row.Item(21), False)

        EKitUsed = ConvBool(row.Item(22), False)
        EKitCode = ConvString(row.Item(23), "")
        NightPharmacy = ConvBool(row.Item(24), False)
        DosageTaken = ConvString(row.Item(25), "")
        PermissionLevel = ConvInt(row.Item(26), 0)
        OrderType = ConvString(row.Item(27), "")
        ClinicalOrder_Type = ConvInt(row.Item(28), 0)
        DxRequired = ConvBool(row.Item(29), True)

        OrderLibrary_ID = ConvLong(row.Item(30), 0)
        ' Column 33 fills MedicalJustification and column 32 fills OffFormularyReason.
        MedicalJustification = ConvString(row.Item(33), "")
        OffFormularyReason = ConvInt(row.Item(32), 0)

        AutoDC = 0

    End Sub

    ''' <summary>
    ''' Resets the entry details while keeping identity fields such as physician, resident, order
    ''' type, drug and vendor list. Value-type fields set to Nothing take their defaults, so Days
    ''' and Qty become 0 and DAW becomes False.
    ''' </summary>
    Public Sub ClearOrderDetails(Optional ByVal bClearID As Boolean = False)

        DetailStatus = 0
        ClinicalOrder_Detail = Nothing
        Stat = False
        Stock = False
        OneTime = False
        Transcribed = False
        LOA = False
        CloseBatch = False    'Fake field to close batch after confirm
        Phone = False
        SIG = Nothing
        Days = Nothing
        Qty = Nothing
        QtyType = Nothing
        QtyPerDose = Nothing
        DosesPerDay = Nothing
        DAW = Nothing
        ClinicalOrderBatch_ChartCopy = False
        Printer_ID = 0
        PrinterIndex = -1
        SuppressOrderConfirmRetrieve = False
        BuilderUsed = False
        EKitUsed = False
        EKitCode = Nothing
        NightPharmacy = Nothing
        DosageTaken = Nothing
        AutoDC = 0
        OffFormularyReason = Nothing
        MedicalJustification = Nothing
        LockDetails = Nothing

        ' With bClearID, DxList must already exist, because Clear is called on it directly.
        ' DxActive is zeroed so the next confirm response loads a fresh diagnosis list.
        If bClearID Then
            DxList.Clear()
            DxActive = 0
            ClinicalOrder_ID = 0
        End If


    End Sub

    ''' <summary>
    ''' Despite its name, this writes this order's header fields into an existing orderNew and marks
    ''' it complete. Drug and detail fields are not copied.
    ''' </summary>
    Public Sub GetOrderFields(ByRef orderNew As clsOrderLegacy)

        With Me

            orderNew.ClinicalOrder_Type = .ClinicalOrder_Type
            orderNew.DetailStatus = 1 'complete
            orderNew.DxRequired = .DxRequired
            orderNew.LockDetails = .LockDetails
            orderNew.OrderType = .OrderType
            orderNew.PermissionLevel = .PermissionLevel
            orderNew.PhysicianName = .PhysicianName
            orderNew.Resident_ID = .Resident_ID
            orderNew.Users_Physician = .Users_Physician
            orderNew.FormBack = .FormBack
            orderNew.FormCancel = .FormCancel
            orderNew.OrderLibrary_ID = .OrderLibrary_ID

        End With

    End Sub

    Public Function CreateDestinations() As String

        Dim iListMax As Integer
        Dim i As Integer
        Dim sRetVal As String = ""

        ' A Nothing list returns Nothing, while an empty list returns an empty string.
        If VendorList Is Nothing Then Return Nothing
        iListMax = VendorList.Count
        If iListMax <= 0 Then Return sRetVal

        Dim v As Row
        For i = 0 To iListMax - 1
            ' Only rows whose column 2 converts to True contribute, so rows (A, True), (B, False)
            ' and (C, True) give "A,C" once the trailing comma is trimmed.
            v = VendorList(i)
            If ConvBool(v.Item(2), False) = True Then
                sRetVal = sRetVal & v.Item(0) & ","
            End If
        Next

        If Len(sRetVal) > 0 Then
            sRetVal = Left(sRetVal, Len(sRetVal) - 1)
        End If

        Return sRetVal

    End Function
    ''' <summary>
    ''' Joins column 0 of every diagnosis row with commas, without filtering. A Nothing list returns
    ''' Nothing and an empty list returns an empty string.
    ''' </summary>
    Public Function CreateDxCodes() As String
        Dim sRetVal As String = ""

        If DxList Is Nothing Then Return Nothing

        Dim iListMax As Integer = DxList.Count
        If iListMax <= 0 Then Return sRetVal

        For i As Integer = 0 To iListMax - 1
            With DxList.Item(i)
                sRetVal = sRetVal & .Item(0) & ","
            End With
        Next

        If Len(sRetVal) > 0 Then
            sRetVal = Left(sRetVal, Len(sRetVal) - 1)
        End If

        Return sRetVal

    End Function

    ''' <summary>
    ''' Each row adds "column0 column1; ", and the final "; " is trimmed. For example, rows (X1,
    ''' first) and (X2, second) give "X1 first; X2 second".
    ''' </summary>
    Public Function CreateDxString() As String
        Dim sRetVal As String = ""

        If DxList Is Nothing Then Return Nothing

        Dim iListMax As Integer = DxList.Count
        If iListMax <= 0 Then Return sRetVal

        For i As Integer = 0 To iListMax - 1
            With DxList.Item(i)
                sRetVal = sRetVal & .Item(0) & " " & .Item(1) & "; "
            End With
        Next

        If Len(sRetVal) > 0 Then
            sRetVal = Left(sRetVal, Len(sRetVal) - 2)
        End If

        Return sRetVal

    End Function

#Region " Transactions "

    ''' <summary>
    ''' Wraps the "OrderSelectMedConfirm" request for one order. Invoke sends MedID and Resident_ID
    ''' and registers a ParamList for parameter 4, and the callback writes the outcome back onto the
    ''' same order.
    ''' </summary>
    Private Class MedConfirmProductTransaction

        Private Order As clsOrderLegacy

        Public Sub New(ByVal Order As clsOrderLegacy)
            Me.Order = Order
        End Sub

        Public Sub Invoke(ByVal FormCurrent As FormExt)

            Dim trans As New Comm.Transaction("OrderSelectMedConfirm", 4, 5)
            trans.setParameter(2, Order.MedID)
            trans.setParameter(3, Order.Resident_ID)
            trans.setParamIn(4, New Comm.ParamList(13, 2))

            trans.run(FormCurrent, New Comm.TransactionEvent(AddressOf SelectMedConfirmResponse))
        End Sub

        Private Sub SelectMedConfirmResponse(ByVal trans As Comm.Transaction)

            Dim formCurrent As FormExt = CType(FormRunner.CurrentFormRunner().GetForm(), FormExt)
            ' The form is released before any error check, so a failed request does not leave it
            ' waiting.
            formCurrent.FinishedTrans()

            ' Any error code other than "0" shows a message and returns, leaving the order
            ' unchanged.
            If trans.getErrorCode() <> "0" Then
                If trans.getErrorText() <> "" Then
                    MsgBox("The product confirmation could not be retrieved: " & trans.getErrorText(), MsgBoxStyle.Exclamation, "Select Med Confirm Error")
                Else
                    MsgBox("The product confirmation could not be retrieved.", MsgBoxStyle.Exclamation, "Select Med Confirm Error")
                End If
                Return
            End If

            ' Parameter 3 is a validity flag. When it is True, the form is locked and the order is
            ' marked complete.
            Dim bMedOrderValid As Boolean = ConvBool(trans.getParameter(3), False)
            If bMedOrderValid = True Then
                formCurrent.FormLock()
                Order.DetailStatus = 1
                ' The diagnosis list is taken from parameter 4 only when none is active, so
                ' diagnoses already on the order are not overwritten.
                If Order.DxActive = 0 Then
                    Order.DxList = CType(trans.getParameter(4), List)
                    Order.DxActive = CType(Order.DxList.Count, Integer)
                End If
            Else
                Dim sMsg As String = "You cannot continue now due to the following errors:"
                sMsg = sMsg & vbCrLf & vbCrLf & Order.DrugDesc
                sMsg = sMsg & vbCrLf & "An order for this medication cannot be created because a product has not been defined."
                MsgBox(sMsg, MsgBoxStyle.OkOnly, "Validation Error")
            End If

        End Sub
    End Class

    ''' <summary>
    ''' Wraps the "OrderSelectNonMedConfirm" request. It sends the order detail, order type and
    ''' resident, and expects a list back in parameter 3.
    ''' </summary>
    Private Class NonMedConfirmProductTransaction

        Private Order As clsOrderLegacy

        Public Sub New(ByVal Order As clsOrderLegacy)
            Me.Order = Order
        End Sub

        Public Sub Invoke(ByVal FormCurrent As FormExt)

            Dim trans As New Comm.Transaction("OrderSelectNonMedConfirm", 5, 4)
            trans.setParameter(2, Order.ClinicalOrder_Detail)
            trans.setParameter(3, Order.ClinicalOrder_Type)
            trans.setParameter(4, Order.Resident_ID)
            trans.setParamIn(3, New Comm.ParamList(13, 2))

            trans.run(FormCurrent, New Comm.TransactionEvent(AddressOf SelectNonMedConfirmResponse))
        End Sub

        Private Sub SelectNonMedConfirmResponse(ByVal trans As Comm.Transaction)

            Dim formCurrent As FormExt = CType(FormRunner.CurrentFormRunner().GetForm(), FormExt)
            formCurrent.FinishedTrans()

            If trans.getErrorCode() <> "0" Then
                If trans.getErrorText() <> "" Then
                    MsgBox("The product confirmation could not be retrieved: " & trans.getErrorText(), MsgBoxStyle.Exclamation, "Select Med Confirm Error")
                Else
                    MsgBox("The product confirmation could not be retrieved.", MsgBoxStyle.Exclamation, "Select Med Confirm Error")
                End If
                Return
            End If

            ' This response has no validity flag, so any successful response locks the form and
            ' marks the order complete.
            formCurrent.FormLock()
            Order.DetailStatus = 1
            If Order.DxActive = 0 Then
                Order.DxList = CType(trans.getParameter(3), List)
                Order.DxActive = CType(Order.DxList.Count, Integer)
            End If

        End Sub
    End Class

    ''' <summary>
    ''' Wraps the "SourceRxQuery" request. It sends Order_Source and OrderSelectType, and the
    ''' callback reads a list from parameter 3.
    ''' </summary>
    Private Class RxRetrieveTransaction

        Private Order As clsOrderLegacy

        Public Sub New(ByVal Order As clsOrderLegacy)
            Me.Order = Order
        End Sub

        Public Sub Invoke(ByVal FormCurrent As FormExt)

            Dim trans As Comm.Transaction = New Comm.Transaction("SourceRxQuery", 4, 4)
            trans.setParameter(2, Order.Order_Source)
            trans.setParameter(3, Order.OrderSelectType)
            trans.setParamIn(3, New Comm.ParamList(1, 9))

            trans.run(FormCurrent, New Comm.TransactionEvent(AddressOf RxRetrieveResponse))
        End Sub

        Private Sub RxRetrieveResponse(ByVal trans As Comm.Transaction)

            Dim formCurrent As FormExt = CType(FormRunner.CurrentFormRunner().GetForm(), FormExt)
            formCurrent.FinishedTrans()

            If trans.getErrorCode() <> "0" Then
                If trans.getErrorText() <> "" Then
                    MsgBox("The Rx information could not be retrieved: " & trans.getErrorText(), MsgBoxStyle.Exclamation, "Rx Source Error")
                Else
                    MsgBox("The Rx information could not be retrieved.", MsgBoxStyle.Exclamation, "Rx Source Error")
                End If
                Return
            End If

            Dim rowData As Row = Nothing
            Dim rowList As List = CType(trans.getParameter(3), List)
            ' Only the first returned row is used; an empty list leaves rowData as Nothing.
            If rowList.Count > 0 Then rowData = rowList.Item(0)

            If IsNothing(rowData) Then
                ' The detail fields stay as PerformRxRetrieve cleared them.
                MsgBox("The Rx information could not be located.", MsgBoxStyle.Exclamation, "Rx Source Error")
            Else
                ' SIG and QtyType are assigned from the row without conversion, while the numeric
                ' and boolean columns use Conv calls with fallbacks of 0 or False.
                Order.SIG = rowData.Item(0)                                             'SIG, String
                Order.Qty = ConvDouble(rowData.Item(1), 0)                              'Quantity, Double
                Order.QtyType = rowData.Item(2)                                         'Quantity type, String
                Order.QtyPerDose = ConvDouble(rowData.Item(3), 0)                       'Quantity per dose, Double
                Order.DosesPerDay = ConvDouble(rowData.Item(4), 0)                      'Doses per day, Double
                Order.Days = ConvInt(rowData.Item(5), 0)                                'Days, Integer
                Order.DAW = ConvBool(rowData.Item(6), False)                            'DAW, Boolean
                Order.Stock = ConvBool(rowData.Item(7), False)                          'Stock, Boolean
                Order.OneTime = ConvBool(rowData.Item(8), False)                        '1-Time, Boolean
            End If

        End Sub
    End Class

#End Region

End Class
