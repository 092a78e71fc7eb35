Imports System


''' <summary>
''' A plain holder of state. No setter validates or converts, so each value reads back exactly as
''' last assigned, and nothing resets itself when the resident or order changes.
''' </summary>
Public Class clsAdminRecord
    Public Enum AdministrationRecordType
        Ancillary = 1
        Medication
        Treatment
    End Enum

    'Administration record variables
    Private m_AdministrationRecordID As Long = 0
    Private m_ResidentID As Long = 0
    Private m_ClinicalOrderID As Long = 0
    ''' <summary>
    ''' The type, tab and documentation selections are plain Integers starting at 0. No range is
    ''' checked, so any value passes through unchanged to whoever reads it.
    ''' </summary>
    Private m_SelectedAdminRecordType As Integer = 0
    Private m_DefaultType As Integer = 0
    Private m_DefaultTab As Integer = 0
    Private m_DefaultDocumentation As Integer = 0
    ''' <summary>
    ''' These flags start False and change only through their setters, so the code that sets them
    ''' must also clear them when the user or record changes.
    ''' </summary>
    Private m_AdminRecordListPageLoaded As Boolean = False
    Private m_UserSettingsLoaded As Boolean = False 'Indicates whether the administration record settings have been loaded for the current user
    Private m_FlagSkipDetailListPage As Boolean = False
    ''' <summary>
    ''' The permission values are kept as strings and never interpreted here. They start empty, but
    ''' a setter can still store Nothing, so readers should allow for both.
    ''' </summary>
    Private m_AncillaryReadPermissionString As String = ""
    Private m_AncillaryWritePermissionString As String = ""
    Private m_MedicationReadPermissionString As String = ""
    Private m_MedicationWritePermissionString As String = ""
    Private m_TreatmentReadPermissionString As String = ""
    Private m_TreatmentWritePermissionString As String = ""
    ''' <summary>
    ''' The future-occurrence options are strings rather than Boolean and DateTime values, so any
    ''' parsing and its failure handling belong to the caller.
    ''' </summary>
    Private m_DocumentFutureOccurrenceShowWarning As String = ""
    Private m_DocumentFutureOccurrenceShowDateTime As String = ""

    Public Property AdministrationRecordID() As Long
        Get
            Return m_AdministrationRecordID
        End Get
        Set(ByVal value As Long)
            m_AdministrationRecordID = value
        End Set
    End Property

    Public Property ResidentID() As Long
        Get
            Return m_ResidentID
        End Get
        Set(ByVal value As Long)
            m_ResidentID = value
        End Set
    End Property

    Public Property ClinicalOrderID() As Long
        Get
            Return m_ClinicalOrderID
        End Get
        Set(ByVal value As Long)
            m_ClinicalOrderID = value
        End Set
    End Property

    Public Property SelectedAdminRecordType() As Integer
        Get
            If (IsNothing(m_SelectedAdminRecordType)) Then m_SelectedAdminRecordType = 0
            Return m_SelectedAdminRecordType
        End Get
        Set(ByVal value As Integer)
            m_SelectedAdminRecordType = value
        End Set
    End Property

    Public Property DefaultType() As Integer
        Get
            Return m_DefaultType
        End Get
        Set(ByVal value As Integer)
            m_DefaultType = value
        End Set
    End Property


    Public Property DefaultTab() As Integer
        Get
            Return m_DefaultTab
        End Get
        Set(ByVal value As Integer)
            m_DefaultTab = value
        End Set
    End Property


    Public Property DefaultDocumentation() As Integer
        Get
            Return m_DefaultDocumentation
        End Get
        Set(ByVal value As Integer)
            m_DefaultDocumentation = value
        End Set
    End Property

    Public Property DocumentFutureOccurrenceShowWarning() As String
        Get
            Return m_DocumentFutureOccurrenceShowWarning
        End Get
        Set(ByVal value As String)
            m_DocumentFutureOccurrenceShowWarning = value
        End Set
    End Property
    Public Property DocumentFutureOccurrenceShowDateTime() As String
        Get
            Return m_DocumentFutureOccurrenceShowDateTime
        End Get
        Set(ByVal value As String)
            m_DocumentFutureOccurrenceShowDateTime = value
        End Set
    End Property
    Public Property AdminRecordListPageLoaded() As Boolean
        Get
            'Return if the admin records list page has been loaded AtLeastOnce (after page_load)
            Return m_AdminRecordListPageLoaded
        End Get
        Set(ByVal Value As Boolean)
            m_AdminRecordListPageLoaded = Value
        End Set
    End Property
    Public Property UserSettingsLoaded() As Boolean
        Get
            'Return whether or not the setting have not been loaded for the current user.
            Return m_UserSettingsLoaded
        End Get
        Set(ByVal Value As Boolean)
            m_UserSettingsLoaded = Value
        End Set
    End Property

    Public Property FlagSkipDetailListPage() As Boolean
        Get
            'Returns whether or not the doccumentation was saved from the detailpage
            'Because saving will set focus back to the detailspage and will not reload the UserSettingsLoaded when returning to detailsPage
            'to pick up latest information (LastSavedCOUserSetting)
            Return m_FlagSkipDetailListPage
        End Get
        Set(ByVal Value As Boolean)
            m_FlagSkipDetailListPage = Value
        End Set
    End Property

    Public Property AncillaryReadPermissionString() As String
        Get
            'Whether or not user has permission to Read ancillary information tab.
            Return m_AncillaryReadPermissionString
        End Get
        Set(ByVal Value As String)
            m_AncillaryReadPermissionString = Value
        End Set
    End Property
    Public Property AncillaryWritePermissionString() As String
        Get
            'Whether or not user has permission to Write ancillary information tab.
            Return m_AncillaryWritePermissionString
        End Get
        Set(ByVal Value As String)
            m_AncillaryWritePermissionString = Value
        End Set
    End Property

    Public Property MedicationReadPermissionString() As String
        Get
            'Whether or not user has permission to view medication information and notification tab.
            Return m_MedicationReadPermissionString
        End Get
        Set(ByVal Value As String)
            m_MedicationReadPermissionString = Value
        End Set
    End Property
    Public Property MedicationWritePermissionString() As String
        Get
            'Whether or not user has permission to document general notification tab.
            Return m_MedicationWritePermissionString
        End Get
        Set(ByVal Value As String)
            m_MedicationWritePermissionString = Value
        End Set
    End Property

    Public Property TreatmentReadPermissionString() As String
        Get
            'Whether or not user has permission to view treatment control record information tab.
            Return m_TreatmentReadPermissionString
        End Get
        Set(ByVal Value As String)
            m_TreatmentReadPermissionString = Value
        End Set
    End Property
    Public Property TreatmentWritePermissionString() As String
        Get
            'Whether or not user has permission to document fluid container information tab.
            Return m_TreatmentWritePermissionString
        End Get
        Set(ByVal Value As String)
            m_TreatmentWritePermissionString = Value
        End Set
    End Property

End Class
