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

''' <summary>
''' Values are implicit, so each member's position is its index. NumFields equals the count of
''' fields above it (2), so new fields go above it.
''' </summary>
Public Enum DxRow
    DxCode
    DxDescription
    NumFields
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
