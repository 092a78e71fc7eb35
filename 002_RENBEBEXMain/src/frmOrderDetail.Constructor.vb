' Sets up the order-detail form's starting state: placeholder and status strings for the SIG,
' Details, Schedule, Protocol and Dx/Find tabs, empty filter hashtables, and the column layout of
' every list and combo box on those tabs. The constructor calls InitializeComponent first and only
' then replaces each control's Columns with a new collection and adds its columns. Other parts of
' the partial class share these fields. The Columns setup must stay after InitializeComponent,
' because the controls it configures are created there.
Option Explicit On
Option Strict On

Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Base
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Info
Imports RENBEBEX.Classes.Draw
Imports System.Drawing.Bitmap
Imports RENBEBEX.Main.Constants

Partial Public Class frmOrderDetail
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.Toolbar.IToolbarHome, RENBEBEX.Classes.FormTypes.IFormReusable, RENBEBEX.Classes.Toolbar.IToolbarChangeResident, IFormNeedsCloseConfirm

#Region "  Private Member Variables & Objects  "

#Region "  SIG Tab  "

#Region "  Search For SIG"
    'Search Criteria Settings
    Private sNoResults As String = "No results found."
    ''' <summary>
    ''' These three messages are status text for the SIG search area. They are stored per instance,
    ''' not as constants, so each form object holds its own copy.
    ''' </summary>
    Private sSearching As String = "Search in progress..."
    Private sSearchInstrBasic As String = "Enter search criteria and click the 'Search' button."

    'Tab Naming vars
    Private sSIGTabName As String = "SIG"
    ''' <summary>
    ''' Captions for the five tabs, grouped with the SIG search strings but covering every tab the
    ''' form shows.
    ''' </summary>
    Private sDetailTabName As String = "Details"
    Private sSchedTabName As String = "Sched"
    Private sProtMonTabName As String = "Protocol"
    Private sDxFindTabName As String = "Dx/Find"

#End Region

#End Region

#Region "  Details Tab  "

    'Vars used to save default values for the text boxes on the 'Details' tab
    Private sQuantityFieldDefaultText As String = "<Quantity>"
    ''' <summary>
    ''' Placeholders use angle brackets, for example "&lt;Quantity&gt;". This keeps them apart from
    ''' real entries that share the same text boxes.
    ''' </summary>
    Private sDurationTypeFieldDefaultText As String = "<Freq>"

    'Vars used in 'Non-Med' Orders 'Order Detail' data ENTRY 
    Private strNonMedOrderDetailHelpText As String = "Use the keypad to enter the order description."
#End Region

#Region "  Schedule Tab  "
    ''' <summary>
    ''' Created empty with the form. Each filter hashtable starts with no entries until other code
    ''' fills it.
    ''' </summary>
    Private hashScheduleLibraryFilterCriteria As New Hashtable

    'Text Strings used as defaul values for items on the 'Schedule' tab
    Private sSchedDescFieldDefaultText As String = "<Description>"
    ''' <summary>
    ''' The Schedule tab has several placeholders. "&lt;Description&gt;" is used by both the
    ''' Schedule and Protocol description fields, and the Dx/Find tab uses it too for its
    ''' description field.
    ''' </summary>
    Private sSchedAddFieldDefaultText As String = "<Sched Add>"
    Private sSchedTypeFieldDefaultText As String = "<Sched Type>"
    Private sSchedRotationFieldDefaultText As String = "<Rotation>"
    Private sSchedSelectListDefaultText As String = "No schedule has been defined for this order."
    Private sSchedEnterTimeListDefaultText As String = "No time(s) selected."

    'Control Panel Positioning and offset values
    '   'Initial Y Location
    Private iSchedDetailPanelStartYLocation As Integer = 4

    ''' <summary>
    ''' Empty-list messages for the month-date and week-day lists, matching the time-list message
    ''' above.
    ''' </summary>
    Private sSchedEnterMonthDateListDefaultText As String = "No date(s) selected."
    Private sSchedEnterWeekDateListDefaultText As String = "No day(s) selected."

#End Region

#Region "  Protocol/Monitoring Tab  "
    ''' <summary>
    ''' A separate filter table for the Protocol tab, so its criteria do not mix with the Schedule
    ''' or Dx tables.
    ''' </summary>
    Private hashProtocolFilterCriteria As New Hashtable

    'Text Strings used as defaul values for items on the 'Protocol' tab
    Private sProtDescFieldDefaultText As String = "<Description>"
    Private sProtTextFieldDefaultText As String = "<Text>"
    Private sProtMonTypeFieldDefaultText As String = "<Monitoring>"

    ''' <summary>
    ''' Full-sentence message, unlike the bracketed field placeholders, which fits the empty-list
    ''' pattern of the Schedule select list.
    ''' </summary>
    Private sMonSelectListDefaultText As String = "No clinical monitoring has been assigned to this order."

#End Region

#Region "  DX/Find Tab  "
    ''' <summary>
    ''' This message asks the user to act, while the history message below only reports that there
    ''' is no data.
    ''' </summary>
    Private sDxSelectListDefaultText As String = "No diagnosis has been selected. Please select a diagnosis."
    'Text Strings used as defaul values for items on the 'DX/Find' tab
    Private sDxHxListDefaultText As String = "There is no diagnosis history for this resident."
    Private sDxCodeFieldDefaultText As String = "<Code>"
    Private sDxDescFieldDefaultText As String = "<Description>"

    'Search Filter Criteria Variables
    Private hashDxHxFilterCriteria As New Hashtable
    ''' <summary>
    ''' The Dx/Find tab keeps three independent filter tables, for history, library and search.
    ''' Clearing or changing one leaves the other two alone.
    ''' </summary>
    Private hashDxLibraryFilterCriteria As New Hashtable
    Private hashDxSearchFilterCriteria As New Hashtable

#End Region

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Builds the form and then gives every table-style control a fresh Columns collection. Each
    ''' collection is filled in Add order, so the order of the calls below is the column order of
    ''' each control.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

        'Set Table Columns
        Me.lbxSIGSelect.Columns = New RENBEBEX.Classes.Table.Columns()

        ' One variable is reused for every column, but each Add receives a newly constructed
        ' object. This means no two controls ever share a column instance.
        Dim column As RENBEBEX.Classes.Table.ColumnTextSimple
        ' The SIG select list gets just this one column, with the largest third argument used
        ' anywhere in the constructor.
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Common SIG", 0, 500)
        Me.lbxSIGSelect.Columns.Add(column)

        'Table columns for Method combo
        Me.cbxMethod.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxMethod.Columns
            column = New ColumnTextSimple("Desc", 0, 210)
            .Add(column)
        End With

        'Table columns for Measure combo
        Me.cbxMeasure.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxMeasure.Columns
            column = New ColumnTextSimple("Desc", 2, 122)
            .Add(column)
        End With

        'Table columns for Location combo
        Me.cbxLocation.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxLocation.Columns
            column = New ColumnTextSimple("Desc", 1, 125)
            .Add(column)
        End With

        'Table columns for SIG Frequency combo
        Me.cbxSIGFrequency.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxSIGFrequency.Columns
            column = New ColumnTextSimple("Desc", 1, 122)
            .Add(column)
        End With

        'Table columns for Discipline combo
        Me.cbxDiscipline.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxDiscipline.Columns
            column = New RENBEBEX.Classes.Table.ColumnTextSimple("Type", 1, 117)
            ' The full Me.cbxDiscipline.Columns.Add path inside the With block reaches the same
            ' collection as the shorter .Add used elsewhere.
            Me.cbxDiscipline.Columns.Add(column)
            column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 12)
            Me.cbxDiscipline.Columns.Add(column)
        End With
        ' TextColumnPointer is set only on combos that get two columns. Single-column combos such
        ' as Method, Measure, Location, SIG Frequency, Sched Frequency and Mon Method leave it at
        ' whatever default they have.
        Me.cbxDiscipline.TextColumnPointer = 1

        'Table columns for Service Type combo
        Me.cbxService.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxService.Columns
            column = New ColumnTextSimple("Type", 1, 115)
            .Add(column)
            column = New ColumnTextSimple("Code", 0, 15)
            .Add(column)
        End With
        ' Service follows the same two-column pattern as Discipline: Type first, then Code, then
        ' the pointer set to 1.
        Me.cbxService.TextColumnPointer = 1

        'Table columns for Duration Type combo
        Me.cbxDurationType.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxDurationType.Columns
            column = New ColumnTextSimple("Type", 1, 46)
            .Add(column)
            column = New ColumnTextSimple("Code", 0, 12)
            .Add(column)
        End With
        Me.cbxDurationType.TextColumnPointer = 1

#Region "  Schedule Tab Table Columns  "

        'Schedule List Table Columns
        'Set Table Columns
        Me.lbxSchedSelect.Columns = New RENBEBEX.Classes.Table.Columns()
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Add Type", 1, 30)
        Me.lbxSchedSelect.Columns.Add(column)
        ' The schedule select list mixes one simple column with two custom column classes. The
        ' description column takes only a numeric argument, while the remove-icon column takes the
        ' form itself.
        Me.lbxSchedSelect.Columns.Add(New SchedSelectedDescriptionColumn(158))
        ' A reference to this form instance is handed to the column. The form must therefore be
        ' constructed, though not yet shown, when the column is created.
        Me.lbxSchedSelect.Columns.Add(New SchedSelectedRemoveIconColumn(Me))

        'Frequency Table Columns
        Me.cbxSchedFrequency.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxSchedFrequency.Columns
            column = New ColumnTextSimple("Desc", 1, 122)
            .Add(column)
        End With

        'Schedule Library Table Columns
        Me.lbxSchedLibrary.Columns = New RENBEBEX.Classes.Table.Columns()
        ' The library list shows two simple columns and has no icon column. Unlike the select
        ' list, it has no remove action in its column set.
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Common Schedule", 1, 166)
        Me.lbxSchedLibrary.Columns.Add(column)
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Frequency", 2, 40)
        Me.lbxSchedLibrary.Columns.Add(column)

        'Table columns for Add combo
        Me.cbxSchedAdd.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxSchedAdd.Columns
            column = New ColumnTextSimple("Desc", 1, 142)
            .Add(column)
            column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 15)
            .Add(column)
        End With
        ' The Add, Type, Rotation and Duration combos all use the same Desc/Code pair with the
        ' pointer set to 1. A change to one layout usually has to be repeated for the others.
        Me.cbxSchedAdd.TextColumnPointer = 1

        'Table columns for Type combo
        Me.cbxSchedType.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxSchedType.Columns
            column = New ColumnTextSimple("Desc", 1, 90)
            .Add(column)
            column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 15)
            .Add(column)
        End With
        Me.cbxSchedType.TextColumnPointer = 1

        'Table columns for Rotation combo
        Me.cbxRotation.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxRotation.Columns
            column = New ColumnTextSimple("Desc", 1, 90)
            .Add(column)
            column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 15)
            .Add(column)
        End With
        Me.cbxRotation.TextColumnPointer = 1

        'Table columns for Duration combo
        Me.cbxDuration.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxDuration.Columns
            column = New ColumnTextSimple("Desc", 1, 90)
            .Add(column)
            column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 15)
            .Add(column)
        End With
        Me.cbxDuration.TextColumnPointer = 1

        'Table Columns for Time List
        Me.lbxEnterTime.Columns = New RENBEBEX.Classes.Table.Columns()
        ' The time and date lists share one shape: a single simple column followed by a
        ' remove-icon column that receives this form.
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Time", 0, 180)
        Me.lbxEnterTime.Columns.Add(column)
        ' Each remove-icon column class is specific to its list: time, date, schedule, monitoring
        ' and diagnosis. They cannot be swapped between lists.
        Me.lbxEnterTime.Columns.Add(New SchedEnterTimeRemoveIconColumn(Me))

        'Table Columns for Date List
        Me.lbxEnterDate.Columns = New RENBEBEX.Classes.Table.Columns()
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Date", 0, 180)
        Me.lbxEnterDate.Columns.Add(column)
        Me.lbxEnterDate.Columns.Add(New SchedEnterDateRemoveIconColumn(Me))

        'Table columns for Day Ordinal combo
        Me.cbxDayOrdinal.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxDayOrdinal.Columns
            column = New ColumnTextSimple("Desc", 1, 70)
            .Add(column)
            column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 10)
            .Add(column)
        End With
        Me.cbxDayOrdinal.TextColumnPointer = 1

        'Table columns for Month Day of Week combo
        Me.cbxMonthDayOfWeek.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxMonthDayOfWeek.Columns
            column = New ColumnTextSimple("Desc", 1, 80)
            .Add(column)
            column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 10)
            .Add(column)
        End With
        Me.cbxMonthDayOfWeek.TextColumnPointer = 1

        'Table columns for WeekDayOfWeek combo
        Me.cbxWeekDayOfWeek.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxWeekDayOfWeek.Columns
            column = New ColumnTextSimple("Desc", 1, 80)
            .Add(column)
            column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 10)
            .Add(column)
        End With
        Me.cbxWeekDayOfWeek.TextColumnPointer = 1

#End Region

#Region "  Protocol Tab Table Columns  "

        'Table columns for Protocol Monitoring Type combo
        Me.cbxProtMonType.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxProtMonType.Columns
            column = New ColumnTextSimple("Type", 1, 115)
            .Add(column)
            column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 10)
            .Add(column)
        End With
        Me.cbxProtMonType.TextColumnPointer = 1

        'Protocol List Table Columns
        Me.lbxProtSelect.Columns = New RENBEBEX.Classes.Table.Columns()
        ' The protocol select list has two text columns and no remove icon. Monitoring entries, by
        ' contrast, do get one below.
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Protocol Desc", 1, 110)
        Me.lbxProtSelect.Columns.Add(column)
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Monitoring Desc", 3, 90)
        Me.lbxProtSelect.Columns.Add(column)

        'Monitoring List Table Columns
        Me.lbxMonSelect.Columns = New RENBEBEX.Classes.Table.Columns()
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Type", 2, 85)
        Me.lbxMonSelect.Columns.Add(column)
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Method", 3, 100)
        Me.lbxMonSelect.Columns.Add(column)
        ' The monitoring list's remove icon also receives this form, like the schedule, time, date
        ' and Dx remove columns.
        Me.lbxMonSelect.Columns.Add(New MonitorSelectedRemoveIconColumn(Me))

        'Table columns for Monitoring Type combo
        Me.cbxMonType.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxMonType.Columns
            column = New ColumnTextSimple("Type", 1, 125)
            .Add(column)
            column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 10)
            .Add(column)
        End With
        Me.cbxMonType.TextColumnPointer = 1

        'Table columns for Monitoring Method combo
        Me.cbxMonMethod.Columns = New RENBEBEX.Classes.Table.Columns()
        With Me.cbxMonMethod.Columns
            ' Mon Method is a single-column combo, so it gets no TextColumnPointer.
            column = New ColumnTextSimple("Method", 0, 125)
            .Add(column)
        End With

#End Region

#Region "  DX/Find Tab Table Columns  "

        'Diagnosis List Table Columns
        Me.lbxDxSelect.Columns = New RENBEBEX.Classes.Table.Columns()
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 40)
        Me.lbxDxSelect.Columns.Add(column)
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Desc", 1, 108)
        Me.lbxDxSelect.Columns.Add(column)
        ' The selected-diagnosis list is the only list with up and down arrow columns. These come
        ' before its remove icon, giving five columns in total.
        Me.lbxDxSelect.Columns.Add(New DxSelectedUpArrow())
        Me.lbxDxSelect.Columns.Add(New DxSelectedDownArrow())
        ' The arrow columns are created without arguments. Only the remove column receives the
        ' form reference.
        Me.lbxDxSelect.Columns.Add(New DxSelectedRemoveIconColumn(Me))

        'Table Columns for DX History
        Me.lbxDxHx.Columns = New RENBEBEX.Classes.Table.Columns()

        ' In the history list, the arrow column is added before Code and Desc, so it comes first
        ' in that list's collection.
        Me.lbxDxHx.Columns.Add(New DxHxPrimaryArrow())

        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 40)
        Me.lbxDxHx.Columns.Add(column)
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Desc", 1, 145)
        Me.lbxDxHx.Columns.Add(column)

        'Table Columns for DX Library
        Me.lbxDxLibrary.Columns = New RENBEBEX.Classes.Table.Columns()

        ' The library list likewise starts with its custom navigation-icon column, ahead of the
        ' Code and Desc text columns.
        Me.lbxDxLibrary.Columns.Add(New DxLibraryNavIconColumn())

        ' The second arguments here are 3 for Code and 0 for Desc, the reverse of the 0/1 pairing
        ' in the history and search lists. Check this before copying one list's layout to another.
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 3, 40)
        Me.lbxDxLibrary.Columns.Add(column)
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Desc", 0, 145)
        Me.lbxDxLibrary.Columns.Add(column)

        'Table Columns for DX Search Result
        Me.lbxDxSearch.Columns = New RENBEBEX.Classes.Table.Columns()

        ' The search-result list has only text columns. It has no icon column like the history and
        ' library lists.
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Code", 0, 40)
        Me.lbxDxSearch.Columns.Add(column)
        column = New RENBEBEX.Classes.Table.ColumnTextSimple("Desc", 1, 165)
        Me.lbxDxSearch.Columns.Add(column)

#End Region

    End Sub

    ''' <summary>
    ''' Only forwards to the base Dispose. This part of the class releases nothing of its own, so
    ''' the hashtables and column collections created above get no explicit cleanup here.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Windows Form Designer generated code "

#End Region

End Class
