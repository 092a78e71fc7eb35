' Declares part of a form class built around an Order: two shared entry points that each pass an
' Order to a FormOpener, plus the form's member fields and its controls. The class derives from
' FormExt and implements several menu, toolbar and form-behaviour interfaces from the Classes
' library. The two entry points differ only in the Boolean flag and the calling form they pass.
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.ObjectExt
Imports RENBEBEX.Classes.Utilities
Imports RENBEBEX.Classes.Constants
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.BLL.Constants
Imports RENBEBEX.BLL.Search
Imports RENBEBEX.BLL

Partial Public Class frmOrderDetail
    Inherits FormExt
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome
    Implements RENBEBEX.Classes.FormTypes.IFormReusable
    Implements RENBEBEX.Classes.Toolbar.IToolbarChangeResident
    Implements RENBEBEX.Classes.FormTypes.IFormNeedsCloseConfirm

    ''' <summary>
    ''' Passes False together with the calling form. The FormOpener is held only in a local variable
    ''' that goes out of scope at once, so whatever it does happens within its constructor.
    ''' </summary>
    Public Shared Sub DisplayForm(ByVal myOrder As Order, ByVal frmCallingForm As FormExt)
        Dim myFormOpener As FormOpener = New FormOpener(myOrder, False, frmCallingForm)
    End Sub

    ''' <summary>
    ''' Differs from DisplayForm only in passing True and Nothing, so no calling form reaches the
    ''' opener.
    ''' </summary>
    Public Shared Sub RedisplayForm(ByVal myOrder As Order)
        Dim myFormOpener As FormOpener = New FormOpener(myOrder, True, Nothing)
    End Sub

#Region " Members "
#Region " Non-UI Controls "
    'Members
    Private myOrder As Order
    Private bSuppressPageLoad As Boolean
    Private bPageLoaded As Boolean
    Private frmCallingForm As FormExt
    Private imgNumPad As Image
    Private txtNumPadTarget As TextBoxExt
    Private bMouseDown As Boolean
    Private sNumKey As String
    Private listRxNoteData As RENBEBEX.Classes.Table.List
    Private listRouteData As RENBEBEX.Classes.Table.List

    ' Scheduling
    Private iScheduleLibraryFilterPageNumber As Integer

    'Protocol and Monitoring
    Private iProtocolFilterPageNumber As Integer

    'Dx/Findings
    Private iDxHxFilterPageNumber, iDxLibraryFilterPageNumber, iDxSearchFilterPageNumber As Integer
    Private listDxLibraryFlagData As RENBEBEX.Classes.Table.List

    ''' <summary>
    ''' A generic list of the class's nested MonitorType type, which is typed separately from the
    ''' Table.List fields above.
    ''' </summary>
    Private MonitorTypes As System.Collections.Generic.List(Of frmOrderDetail.MonitorType)
#End Region

#Region " UI Controls "
    ''' <summary>
    ''' Because these Friend fields are declared WithEvents, methods elsewhere in this partial class
    ''' can bind to their events through Handles clauses. Assigning a new control to one of these
    ''' fields moves those handlers onto the new control.
    ''' </summary>
    Friend WithEvents ResidentBar As ResidentBar
    Friend WithEvents DrugBarCurrent As DrugBar
    Friend WithEvents btnBack As ButtonExt
    Friend WithEvents pnlNonMedDetail As PanelExt
    Friend WithEvents pnlMedDetail As PanelExt
    Friend WithEvents txtOrderDetail As TextBoxExt
    Friend WithEvents lblOrderType As LabelExt
    Friend WithEvents btnCancel As ButtonExt
    Friend WithEvents btnDUR As ButtonExt
    Friend WithEvents btnAlt As ButtonExt
    Friend WithEvents btnNext As ButtonExt
    Friend WithEvents lbxSIGSelect As ListBoxExt
    Friend WithEvents pnlBuildSIG As PanelExt
    Friend WithEvents rdoBuildSIG As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSelectSIG As System.Windows.Forms.RadioButton
    Friend WithEvents txtSIG As TextBoxExt
    Friend WithEvents cbxMethod As ComboBoxExt
    Friend WithEvents txtQuantity As TextBoxExt
    Friend WithEvents cbxMeasure As ComboBoxExt
    Friend WithEvents cbxLocation As ComboBoxExt
    Friend WithEvents pbxNumPad As PictureBoxExt
    Friend WithEvents btnRxNotes As ButtonExt
    Friend WithEvents lvwRxNotes As System.Windows.Forms.ListView
    Friend WithEvents colhRxNotes As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlSelectSIG As PanelExt
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabSched As System.Windows.Forms.TabPage

    'Protocol and Monitoring

    'Dx and Findings

    'Non-Med
#End Region
#End Region

End Class
