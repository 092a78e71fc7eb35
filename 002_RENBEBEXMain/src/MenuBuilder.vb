''' <summary>
''' Builds the main menu of whatever form a FormRunner is showing, choosing its items from the
''' marker interfaces that form implements. CreateMenu creates a fresh MainMenu on the runner and
''' lets an IMenuCustom form add its own items first. It then appends the standard Exit, Lock
''' Session, Printer, Order, user-name and assignment items. Click handlers are bound to a
''' MenuFormHolder that keeps the runner and form, and each holder handler first locks that form, so
''' a second click while the form is locked does nothing. GetAssignment supplies the assignment
''' caption from the session.
''' </summary>
Public Class MenuBuilder
    Implements RENBEBEX.Classes.Menu.IMenuBuilder

    ''' <summary>
    ''' Captures one runner and form so that each handler acts on the form its menu was built for.
    ''' </summary>
    Private Class MenuFormHolder

        Private FormRunnerCurrent As RENBEBEX.Classes.FormRunner
        Private FormCurrent As Form

        Public Sub New(ByVal FormRunnerCurrent As RENBEBEX.Classes.FormRunner, ByVal FormCurrent As Form)
            Me.FormRunnerCurrent = FormRunnerCurrent
            Me.FormCurrent = FormCurrent
        End Sub

        Public Function CanLockForm() As Boolean
            If TypeOf FormCurrent Is RENBEBEX.Classes.Controls.FormExt Then
                If DirectCast(FormCurrent, RENBEBEX.Classes.Controls.FormExt).IsLocked Then Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Returns False when a FormExt is already locked, and the handlers use this to ignore
        ''' repeated clicks; other forms are just disabled and count as locked successfully.
        ''' </summary>
        Public Function LockForm() As Boolean
            If TypeOf FormCurrent Is RENBEBEX.Classes.Controls.FormExt Then
                Dim frm As RENBEBEX.Classes.Controls.FormExt = FormCurrent
                If frm.IsLocked Then Return False
                frm.FormLock()
            Else
                FormCurrent.Enabled = False
            End If
            Return True
        End Function

        Public Sub ExitApp(ByVal sender As Object, ByVal e As EventArgs)

            If IsNothing(RENBEBEX.Classes.FormRunner.CurrentFormRunner) Then Exit Sub
            If Not LockForm() Then Exit Sub

            ' An empty encrypted session string shuts down at once; otherwise the exit
            ' confirmation is shown, asking for close confirmation only when the form reports
            ' NeedsCloseConfirm.
            If RENBEBEX.Classes.Session.SessionInfoEncrypted = "" Then
                RENBEBEX.Classes.Session.Shutdown()
            Else
                Dim blnConfirmClose = False
                If TypeOf FormCurrent Is RENBEBEX.Classes.FormTypes.IFormNeedsCloseConfirm Then
                    Dim frm As RENBEBEX.Classes.FormTypes.IFormNeedsCloseConfirm = FormCurrent
                    If frm.NeedsCloseConfirm Then blnConfirmClose = True
                End If
                frmExitConfirm.DisplayExitConfirm(blnConfirmClose, False)
            End If

        End Sub

        Public Sub SelectAssignment(ByVal sender As Object, ByVal e As EventArgs)

            If Not LockForm() Then Exit Sub

            frmSelectAssignment.PopupForm()

        End Sub

        Public Sub SelectPrinter(ByVal sender As Object, ByVal e As EventArgs)

            If Not LockForm() Then Exit Sub

            RENBEBEX.Classes.FormRunner.DisplayForm(GetType(frmPrinterSelect), RENBEBEX.Classes.FormRunner.LastHandler.HideAndShow)

        End Sub

        Public Sub OrderEntry(ByVal sender As Object, ByVal e As EventArgs)
            If Not LockForm() Then Exit Sub
            frmResidentSearch.DisplayResidentSearchForm("Next", "Order")
        End Sub

    End Class

    Public Sub CreateMenu(ByVal FormRunnerCurrent As RENBEBEX.Classes.FormRunner) Implements RENBEBEX.Classes.Menu.IMenuBuilder.CreateMenu

        Dim FormCurrent As Form
        FormCurrent = FormRunnerCurrent.form

        Dim mfh As New MenuFormHolder(FormRunnerCurrent, FormCurrent)

        Dim menuItemNew As MenuItem
        ' Each call replaces any earlier MainMenu, and items appear in the order they are added
        ' below.
        FormRunnerCurrent.menuMain = New MainMenu

        If TypeOf FormCurrent Is RENBEBEX.Classes.Menu.IMenuCustom Then
            Dim custommenu As RENBEBEX.Classes.Menu.IMenuCustom = FormCurrent
            custommenu.CreateMenu(FormRunnerCurrent, FormRunnerCurrent.menuMain, FormRunnerCurrent.menuOptions)
        End If

        If TypeOf FormCurrent Is RENBEBEX.Classes.Menu.IMenuExitOnly Then
            menuItemNew = New MenuItem
            menuItemNew.Text = "Exit"
            ' IMenuExitOnly puts Exit directly on the main bar, while IMenuExit puts it in a
            ' submenu.
            AddHandler menuItemNew.Click, AddressOf mfh.ExitApp
            FormRunnerCurrent.menuMain.MenuItems.Add(menuItemNew)
        End If

        ' This block must run before the Lock Session and submenu Exit blocks, which add their
        ' items to menuExit; the submenu then lists Lock Session above Exit.
        If TypeOf FormCurrent Is RENBEBEX.Classes.Menu.IMenuExit Then
            FormRunnerCurrent.menuExit = New MenuItem
            FormRunnerCurrent.menuExit.Text = "Exit"
            FormRunnerCurrent.menuMain.MenuItems.Add(FormRunnerCurrent.menuExit)

        End If

        If TypeOf FormCurrent Is RENBEBEX.Classes.Menu.IMenuSession Then
            menuItemNew = New MenuItem
            menuItemNew.Text = "Lock Session"
            AddHandler menuItemNew.Click, AddressOf RENBEBEX.Classes.Session.Suspend
            FormRunnerCurrent.menuExit.MenuItems.Add(menuItemNew)
        End If

        If TypeOf FormCurrent Is RENBEBEX.Classes.Menu.IMenuExit Then
            menuItemNew = New MenuItem
            menuItemNew.Text = "Exit"
            AddHandler menuItemNew.Click, AddressOf mfh.ExitApp
            FormRunnerCurrent.menuExit.MenuItems.Add(menuItemNew)
        End If

        If TypeOf FormCurrent Is RENBEBEX.Classes.Menu.IMenuPrinter Then
            menuItemNew = New MenuItem
            menuItemNew.Text = "Printer"
            AddHandler menuItemNew.Click, AddressOf mfh.SelectPrinter
            FormRunnerCurrent.menuMain.MenuItems.Add(menuItemNew)
        End If

        ' A resident screen offers order entry for its resident.
        If TypeOf FormCurrent Is RENBEBEX.Classes.Menu.IMenuResident Then
            menuItemNew = New MenuItem
            menuItemNew.Text = "Order"
            AddHandler menuItemNew.Click, AddressOf mfh.OrderEntry
            FormRunnerCurrent.menuMain.MenuItems.Add(menuItemNew)
        End If

        If RENBEBEX.Classes.Session.Users_LastFirstInitial <> "" Then
            'User's name at upper-right menu
            menuItemNew = New MenuItem
            Dim lblText As String
            lblText = "  " & RENBEBEX.Classes.Session.Users_LastFirstInitial
            ' Keeps the first 15 characters including the two leading spaces, so a 20-character
            ' name yields the spaces plus its first 13 characters.
            If lblText.Length > 15 Then lblText = lblText.Remove(15, lblText.Length - 15)
            menuItemNew.Text = lblText
            FormRunnerCurrent.menuMain.MenuItems.Add(menuItemNew)
        End If

        ' The assignment selection form itself does not get the item that opens it.
        If TypeOf FormCurrent Is RENBEBEX.Classes.Menu.IMenuSession And Not TypeOf FormCurrent Is frmSelectAssignment Then
            'User's Assignment/Unit at menu. 
            FormRunnerCurrent.menuAssignment = New MenuItem
            FormRunnerCurrent.menuAssignment.Text = GetAssignment()
            AddHandler FormRunnerCurrent.menuAssignment.Click, AddressOf mfh.SelectAssignment
            FormRunnerCurrent.menuMain.MenuItems.Add(FormRunnerCurrent.menuAssignment)
        End If

    End Sub

    Public Shared Function GetAssignment() As String

        ' Shows "Set Unit" until a unit is chosen; otherwise, for example, Unit_Code "3W" and
        ' CNAGroupCode "A" give "3W/A".
        If IsNothing(RENBEBEX.Classes.Session.Unit_ID) Or RENBEBEX.Classes.Session.Unit_ID = "" Then
            Return "Set Unit"
        End If

        Return RENBEBEX.Classes.Session.Unit_Code & "/" & RENBEBEX.Classes.Session.CNAGroupCode

    End Function

End Class
