Option Explicit On 
Option Strict On

Imports System.Windows.Forms
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.ImageLoader
Imports RENBEBEX.Classes.Controls

''' <summary>
''' Adds a toolbar to a FormExt, with one button for each toolbar interface the form implements.
''' Buttons are always added in the same order: Home first, then Change Resident.
''' </summary>
Public Class ToolbarBuilder : Implements IToolbarBuilder


    ''' <summary>
    ''' Holds one form's toolbar and button callbacks. A button's position in TB.Buttons is the slot
    ''' of its callback.
    ''' </summary>
    Private Class ToolbarFormHolder
        Private FormRunnerCurrent As Classes.FormRunner
        Private FormCurrent As Form
        Private TB As ToolBar
        Public Sub New(ByVal FormRunnerCurrent As Classes.FormRunner, ByVal FormCurrent As Form, ByVal tb As ToolBar)
            Me.FormRunnerCurrent = FormRunnerCurrent
            Me.FormCurrent = FormCurrent
            Me.TB = tb
        End Sub
        Public Sub AddCallback(ByVal index As Integer, ByVal d As ButtonCallBack)
            Callbacks(index) = d
        End Sub
        Public Delegate Sub ButtonCallBack()
        ''' <summary>
        ''' Declares 11 slots (0 to 10), so AddCallback with an index above 10 throws.
        ''' </summary>
        Private Callbacks(10) As [Delegate]
        ''' <summary>
        ''' The toolbar button has been selected, invoke the callback
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Public Sub HandleButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
            ' The clicked button's position picks the callback, so callbacks must be registered at
            ' the same index the button is added at.
            CType(Callbacks(TB.Buttons.IndexOf(e.Button)), ButtonCallBack).Invoke()
        End Sub
        ''' <summary>
        ''' Determine whether the form can be locked
        ''' Note that some forms may try to lock the form but not actually lock the form
        ''' If this is the case, then CanLockForm returns False
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CanLockForm() As Boolean
            If TypeOf FormCurrent Is FormExt AndAlso CType(FormCurrent, FormExt).IsLocked Then
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' Attempt to lock the form
        ''' Note that some forms may try to lock the form but not actually lock the form
        ''' If this is the case, then false is returned
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function LockForm() As Boolean
            If TypeOf FormCurrent Is FormExt Then
                If CType(FormCurrent, FormExt).IsLocked Then
                    'can't lock the form
                    Return False
                End If
                CType(FormCurrent, FormExt).FormLock()
            Else
                ' A plain Form is "locked" by disabling it, so for non-FormExt forms this always
                ' returns True.
                FormCurrent.Enabled = False
            End If
            Return True
        End Function
        Public Sub HomePage()
            
            'don't allow home to be displayed if form locked
            If Not CanLockForm() Then Exit Sub

            'check if we should display exit confirmation dialog
            If TypeOf FormCurrent Is Classes.Controls.FormExt Then
                If Not (CType(FormCurrent, Classes.Controls.FormExt).ConfirmClose) Then Exit Sub
            End If
            
            ' Confirmation comes before locking, so a cancelled close leaves the form unlocked and
            ' usable. Validations are suspended only once the lock succeeded.
            If Not LockForm() Then Exit Sub
            If typeof(formcurrent) is FormExt then CType(FormCurrent, Classes.Controls.FormExt).SuspendValidations()
            Classes.FormRunner.DisplayForm(GetType(frmHome), Classes.FormRunner.LastHandler.Close)
        End Sub
        Public Sub ChangeResidentPage()
            'don't allow change resident to be displayed if form locked
            If Not CanLockForm() Then Exit Sub

            'check if we should display exit confirmation dialog
            If TypeOf FormCurrent Is Classes.Controls.FormExt Then
                If Not (CType(FormCurrent, Classes.Controls.FormExt).ConfirmClose) Then Exit Sub
            End If
            If Not LockForm() Then Exit Sub
            If typeof(FormCurrent) is FormExt then CType(FormCurrent, Classes.Controls.FormExt).SuspendValidations()
            ' The last handler must be set before the resident is cleared and the search form is
            ' shown.
            Classes.FormRunner.CurrentFormRunner.SetLastHandler(Classes.FormRunner.LastHandler.Close)

            'no resident specified; show the resident select form
            'in html, activities will check if the resident is null or if the resident is acceptable to allow access;
            'but here, we assume that the user should always be setup to gain access before changing resident inside an activity
            clsResident.ClearCurrent()
            ' The first matching type wins. The second argument names where the search continues,
            ' and any other form goes to "Summary".
            If TypeOf FormCurrent Is IOrderForm Then
                frmResidentSearch.DisplayResidentSearchForm("Next", "Order")
            ElseIf TypeOf FormCurrent Is frmDischarge Then
            frmResidentSearch.DisplayResidentSearchForm("Next", "Discharge")
            ElseIf TypeOf FormCurrent Is frmTransfer Then
            frmResidentSearch.DisplayResidentSearchForm("Next", "Transfer")
            ElseIf TypeOf FormCurrent Is frmRequestNew Then
            frmResidentSearch.DisplayResidentSearchForm("Next", "NewRequest")
            Else
                frmResidentSearch.DisplayResidentSearchForm("Next", "Summary")
            End If
        End Sub
    End Class

    ''' <summary>
    ''' the given form should be a toolbar form
    ''' </summary>
    ''' <param name="FormRunnerCurrent"></param>
    ''' <remarks></remarks>
    Public Sub CreateToolbar(ByVal FormRunnerCurrent As RENBEBEX.Classes.FormRunner) Implements RENBEBEX.Classes.Toolbar.IToolbarBuilder.CreateToolbar
        ' The form must be a FormExt or this cast throws. A form that already has a toolbar is
        ' left unchanged, so the handler below is attached only once.
        Dim frm As FormExt = CType(FormRunnerCurrent.Form, FormExt)

        'exite if already have toolbar
        If Not frm.m_tb Is Nothing Then Exit Sub
        'create toolbar
        frm.m_tb = New ToolBar
        ' At the bottom, as the device draws it (the desktop puts it at the top, under the resident bar).
        frm.m_tb.Dock = DockStyle.Bottom
        ' Laid out once the form has grown by it: docked in the form's first height, an AutoScroll
        ' form would take scrollbars that stay.
        frm.SuspendLayout()
        'add toolbar to form
        frm.Controls.Add(frm.m_tb)

        'now add buttons based on interfaces form implements
        'each button also needs a callback to activate the forms desired functionality; these callbacks are aggregated within the registry, so that the toolbar handler can call them for the specific toolbar button

        'set up the object that holds the callbacks for the buttons

        Dim ToolbarFormHolderCurrent As New ToolbarFormHolder(FormRunnerCurrent, frm, frm.m_tb)

        ' Each button adds exactly one image, so image index, callback index and button position
        ' stay equal. New buttons must keep all three in step.
        frm.m_tb.ImageList = New ImageList()

        ' Button index; incremented anytime a button is added
        Dim index As Integer = 0

        If TypeOf frm Is IToolbarHome Then
            frm.m_tb.ImageList.Images.Add(GetBitmap("IconHome.gif"))
            Dim b As New ToolBarButton
            b.ImageIndex = index
            'add callback for this button
            ToolbarFormHolderCurrent.AddCallback(index, AddressOf ToolbarFormHolderCurrent.HomePage)
            index += 1
            frm.m_tb.Buttons.Add(b)
        End If

        If TypeOf frm Is IToolbarChangeResident Then
            frm.m_tb.ImageList.Images.Add(GetBitmap("IconChangeResident.gif"))
            Dim b As New ToolBarButton
            b.ImageIndex = index
            'add callback for this button
            ToolbarFormHolderCurrent.AddCallback(index, AddressOf ToolbarFormHolderCurrent.ChangeResidentPage)
            index += 1
            frm.m_tb.Buttons.Add(b)
        End If

        ' The form grows by the toolbar, which lies below the form's own bottom buttons as on the device.
        frm.ClientSize = New Size(frm.ClientSize.Width, frm.ClientSize.Height + frm.m_tb.Height)
        frm.ResumeLayout()
        ' One handler serves every button and dispatches by button position.
        AddHandler frm.m_tb.ButtonClick, AddressOf ToolbarFormHolderCurrent.HandleButtonClick

    End Sub

End Class
