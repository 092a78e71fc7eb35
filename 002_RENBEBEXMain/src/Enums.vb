' The same codes as the forms' nested AdministrationRecordTypeCodes.
Public Enum AdminRecordTypes
    None
    Ancillary
    Medication
    Treatment
End Enum

Public Enum AltTypes
    TherapyClass
    PBM
End Enum

Public Enum BarcodeTypes
    Unknown = 0
    Resident = 1
End Enum

'Denotes the base or origin of a clinical order (new order, renewal of an order, etc.)
Public Enum ClinicalOrderBases
    Inactive = 0
    NewOrder = 1
    Renewal = 2
    Discontinue = 3
End Enum

Public Enum ClinicalOrderStatuses
    None = 0
    PendingApproval = 1
    Standing = 2
    Renewed = 3
    Discontinued = 4
    Expired = 5
    Denied = 6
End Enum

Public Enum ClinicalOrderDesignation
    Rehab = 16
End Enum

''' <summary>
''' Medication is 1, and the non-medication types start at 11. The values are explicit, so new types
''' need their own numbers.
''' </summary>
Public Enum ClinicalOrderTypes
    Medication = 1
    Activity = 11
    Diagnostic = 12
    Dietary = 13
    Laboratory = 14
    Monitoring = 15
    Rehabilitation = 16
    Treatment = 17
End Enum

Public Enum ClinicalOrderType
    Rehab = ClinicalOrderTypes.Rehabilitation
End Enum

Public Enum DeviceType
    Handheld = 1
End Enum

Public Enum DOTMode
    Normal = 0
    BackOrder = 1
End Enum

' DUR levels run 1 to 8; 9 means there is no DUR information to load.
Public Enum DURIcons
    CannotLoad = 9
End Enum

''' <summary>
''' Values are implicit, so each member's position is its index. NumFields equals the count of
''' fields above it (2), so new fields go above it.
''' </summary>
Public Enum DxRow
    DxCode
    DxDescription
    NumFields
End Enum

' Other makes Clinical Findings required, like hold reason "1".
Public Enum enumDCReasonCodes
    Other = 1
End Enum

' Response code of the order saves; "2" elsewhere means a server message shown alone.
Public Enum ErrorCodes
    Transaction_Successful = 0
    General_Failure = 1
    ReturnAndApprove = 3
    SignatureRequired = 4
    InsufficientDAWPermission = 5
End Enum

Public Enum InfoRequestTypes
    ClinicalOrder
    Library
End Enum

Public Enum MessageSenderType
    System = 0
    User = 1
    CustomerCare = 2
End Enum

Public Enum MessageStatus
    Unsent = 0
    Unviewed = 1
    Viewed = 2
    Expired = 3
    Deleted = 4
End Enum

Public Enum MessageType
    Standard = 1
    Broadcast = 2
End Enum

Public Enum OffFormularyTrackingTypes
    ShowNotRequired = 0
    ShowRequired = 1
    DoNotShow = 2
End Enum

' frmOrderInfo's OrderFromLibrary: 0 for a clinical order ID, else a library item ID.
Public Enum OrderDetailsSource
    lbxHxSearchRow = 0
    lbxLibrarySearchRow = 1
End Enum

''' <summary>
''' Values are positional, and NumFields is 34. Inserting a member shifts every later value.
''' </summary>
Public Enum OrderRetrieveList
    Users_Physician
    ClinicalOrder_Detail
    OrderSelectType
    Resident_ID
    Phone
    Stat
    Stock
    OneTime
    LockDetails
    Transcribed
    LOA
    ClinicalFindings
    MedID
    Route
    DEAClass
    SIG
    Quantity
    QuantityType
    QuantityPerDose
    DosesPerDay
    NumDays
    DAW
    EKitUsed
    EKitCode
    NightPharmacy
    DosageTaken
    PermissionLevel
    OrderType
    ClinicalOrder_Type
    DxRequired
    OrderLibrary_ID
    StateRegWarningText
    OffFormularyReason
    MedicalJustification
    NumFields
End Enum

Public Enum OrderSelectTypes
    Unknown
    OrderLibrary
    ResidentHx
    Search
    Renewal
    Alternative
    PBMAlternative
    NewNonMed
End Enum

' Parameter counts for Transaction(name, in[, out]), and parameter slots.
Public Enum ParamType
    ParamNumInSame = 4
    ParamNumIn = 5
End Enum

Public Enum ParamReturnType
    List = 4
End Enum

Public Enum ParamPosition
    Param2 = 2
    Param3 = 3
    Param4 = 4
End Enum

Public Enum PermissionLevels
    None
    Request
    Phone
    Approval
End Enum

''' <summary>
''' Values are positional, and NumFields is 9.
''' </summary>
Public Enum SourceRx
    SIG
    Qty
    QtyType
    QtyPerDose
    DosesPerDay
    Days
    DAW
    Stock
    OneTime
    NumFields
End Enum

''' <summary>
''' Values are positional, and NumFields is 4.
''' </summary>
Public Enum VendorRow
    VendorID
    Description
    Active
    OriginalRequired
    NumFields
End Enum

Public Class POCKET
    ' SessionLogin parameter 4: READY or the next forced login step.
    Public Enum Session_Status
        READY = 0
        FORCE_CHANGE_PW = 1
        FORCE_EULA = 2
        FORCE_SIG = 3
        FORCE_DAW = 4
    End Enum
End Class
