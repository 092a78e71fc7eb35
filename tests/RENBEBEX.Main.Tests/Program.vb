Imports System.Reflection
Imports System.Threading
Imports RENBEBEX.Classes
Imports RENBEBEX.Main

''' <summary>
''' Runs the program as its own start does, on a thread of its own, against the server stand-in
''' started in this process; the tests act on its forms through the form's thread.
''' </summary>
Public Class Program
    Friend Shared ReadOnly DataFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Program).Assembly.Location), "ServerData.txt")
    Public Shared ReadOnly Server As Stubs.Server.StandInServer = StartServer()
    ' Mono ends only the first message loop of a thread in a process, so every run of the program
    ' takes place on one thread of its own, one after the other.
    Private Shared ReadOnly Runs As New Concurrent.BlockingCollection(Of Boolean)
    Private Shared ReadOnly RunEnded As New ManualResetEvent(True)
    Private Shared UI As Thread
    Private Shared Fresh As Dictionary(Of FieldInfo, Object)

    Private Shared Function StartServer() As Stubs.Server.StandInServer
        Dim s = Stubs.Server.StandInServer.Start(0, DataFile)
        Setup.ServerURL = "127.0.0.1:" & s.Port
        Setup.ServerSharedRoot = "/Login/"
        Setup.SuppressSecuredTransport = True
        Setup.SetString("Account_Code", "DEMO")
        Return s
    End Function

    ''' <summary>
    ''' Starts the program afresh (ending a run still going), answers the test-environment notice
    ''' and gives the login form.
    ''' </summary>
    Public Shared Function Start() As Form
        If Not RunEnded.WaitOne(0) Then
            Dim current = FormRunner.CurrentFormRunner()
            If current IsNot Nothing Then OnForm(current.form, Sub() Session.Shutdown())
            Assert.True(Ended(), "the program did not end")
        End If
        ' A run ends for good on the device; here the next run starts in the same process, with the
        ' session's state as a new process has it.
        Dim fields = GetType(Session).GetFields(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).Where(Function(f) Not f.IsLiteral AndAlso Not f.IsInitOnly)
        If Fresh Is Nothing Then Fresh = fields.ToDictionary(Function(f) f, Function(f) f.GetValue(Nothing))
        For Each f In fields
            f.SetValue(Nothing, Fresh(f))
        Next
        SyncLock Server.Store
            Server.Sessions.Clear()
        End SyncLock
        If UI Is Nothing Then
            UI = New Thread(Sub()
                                For Each run In Runs.GetConsumingEnumerable()
                                    Startup.Main()
                                    RunEnded.Set()
                                Next
                            End Sub)
            UI.SetApartmentState(ApartmentState.STA)
            UI.IsBackground = True
            UI.Start()
        End If
        RunEnded.Reset()
        Runs.Add(True)
        Dim login = WaitFor(GetType(frmLogin))
        Assert.Equal("Test Environment", AnswerMessageBox())
        Return login
    End Function

    ''' <summary>Clicks the current form's menu item (main or Exit menu) with the text.</summary>
    Public Shared Sub Menu(form As Form, text As String)
        Program.OnForm(form, Sub()
                                 Dim runner = FormRunner.CurrentFormRunner()
                                 For Each m As MenuItem In runner.menuMain.MenuItems.Cast(Of MenuItem).Concat(If(runner.menuExit Is Nothing, {}, runner.menuExit.MenuItems.Cast(Of MenuItem)))
                                     If m.Text = text Then m.PerformClick() : Return
                                 Next
                                 Throw New Exception("no menu item " & text)
                             End Sub)
    End Sub

    ''' <summary>Starts the program and signs in; the caller waits for the form that follows.</summary>
    Public Shared Sub SignIn(user As String, password As String)
        Dim login = Start()
        Type(login, "txtUserName", user)
        Type(login, "txtPassword", password)
        Tap(login, "btnLogin")
    End Sub

    ''' <summary>True when the program's run ends within the time.</summary>
    Public Shared Function Ended(Optional seconds As Integer = 20) As Boolean
        Return RunEnded.WaitOne(seconds * 1000)
    End Function

    ''' <summary>Waits until a form of the type is the current form, displayed and unlocked.</summary>
    Public Shared Function WaitFor(type As Type, Optional seconds As Integer = 20) As Form
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do
            Dim runner = FormRunner.CurrentFormRunner()
            If runner IsNot Nothing AndAlso runner.form IsNot Nothing AndAlso runner.form.GetType() Is type _
                AndAlso runner.FormState = FormRunner.FormStates.Displayed _
                AndAlso Not Read(runner.form, Function() CType(runner.form, Controls.FormExt).IsLocked) Then Return runner.form
            Assert.True(DateTime.Now < until, "no " & type.Name & " came up")
            Thread.Sleep(50)
        Loop
    End Function

    ''' <summary>Waits for a message box, closes it (its first answer) and gives its caption.</summary>
    Public Shared Function AnswerMessageBox(Optional seconds As Integer = 20) As String
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then Return Dismiss(f, Sub() f.Close())
            Next
            Assert.True(DateTime.Now < until, "no message box came up")
            Thread.Sleep(50)
        Loop
    End Function

    Public Shared Sub WaitUntil(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            Assert.True(DateTime.Now < until, "timed out")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>A control of the form by its field name.</summary>
    Public Shared Function Find(form As Form, name As String) As Control
        Return CType(form.GetType().GetProperty(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), Control)
    End Function

    ''' <summary>Runs the action on the form's thread.</summary>
    Public Shared Sub OnForm(form As Form, action As Action)
        CType(form, Control).Invoke(New MethodInvoker(Sub() action()))
    End Sub

    Public Shared Function Read(Of T)(form As Form, getter As Func(Of T)) As T
        Dim value As T
        OnForm(form, Sub() value = getter())
        Return value
    End Function

    ''' <summary>Raises a control's Click as a tap does, on the calling thread.</summary>
    Public Shared Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Taps a control and waits for its handler.</summary>
    Public Shared Sub Tap(form As Form, name As String)
        OnForm(form, Sub() Click(Find(form, name)))
    End Sub

    ''' <summary>Taps without waiting, for a tap that opens a message box.</summary>
    Public Shared Sub TapLater(form As Form, c As Control)
        CType(form, Control).BeginInvoke(New MethodInvoker(Sub() Click(c)))
    End Sub

    Public Shared Sub TapLater(form As Form, name As String)
        TapLater(form, Find(form, name))
    End Sub

    ''' <summary>Waits for a message box, presses its button of that text and gives its caption.</summary>
    Public Shared Function Answer(button As String) As String
        Dim box As Form = Nothing
        WaitUntil(Function()
                      box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible)
                      Return box IsNot Nothing
                  End Function)
        Return Dismiss(box, Sub() box.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = button).PerformClick())
    End Function

    ' Mono drops an answer given before the box's modal loop runs, so it is given again until the box is gone.
    Private Shared Function Dismiss(box As Form, answer As Action) As String
        Dim caption As String = Nothing
        OnForm(box, Sub() caption = box.Text)
        Do
            Try
                OnForm(box, Sub() If box.Visible Then answer())
            Catch When box.IsDisposed
                Exit Do
            End Try
            Thread.Sleep(100)
        Loop While Not box.IsDisposed AndAlso box.Visible
        Return caption
    End Function

    ''' <summary>The rows of a list or combo box.</summary>
    Public Shared Function List(form As Form, name As String) As Table.List
        Return Read(form, Function() CType(Find(form, name), Object).List)
    End Function

    ''' <summary>Chooses a combo box row as a tap on its drop-down list does.</summary>
    Public Shared Sub Choose(form As Form, name As String, row As Integer)
        OnForm(form, Sub()
                         Dim cbx = CType(Find(form, name), Controls.ComboBoxExt)
                         cbx.SelectedRow = row
                         GetType(Controls.ComboBoxExt).GetMethod("OnItemActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cbx, {New Controls.ItemEventArgs(row)})
                     End Sub)
    End Sub

    ''' <summary>Waits for the list to hold a row whose column has the value (any row, without a value) and taps the first, unless it is selected already (a tap on a selected row opens it).</summary>
    Public Shared Sub Pick(form As Form, name As String, Optional col As Integer = 0, Optional value As String = Nothing)
        Dim match As Func(Of Table.Row, Boolean) = Function(r) value Is Nothing OrElse CStr(r(col)) = value
        WaitUntil(Function() List(form, name) IsNot Nothing AndAlso List(form, name).Cast(Of Table.Row).Any(match))
        OnForm(form, Sub()
                         Dim lbx = CType(Find(form, name), Controls.ListBoxExt)
                         Dim i = lbx.List.Cast(Of Table.Row).ToList().FindIndex(Function(r) match(r))
                         If lbx.SelectedRow <> i Then lbx.ClickItem(i)
                     End Sub)
    End Sub

    ''' <summary>Taps a list's cell with the pen: mouse down and up on the list's data panel near the cell's top left.</summary>
    Public Shared Sub TapCell(form As Form, name As String, row As Integer, col As Integer)
        OnForm(form, Sub()
                         Dim lbx = Find(form, name)
                         Dim data As Object = GetType(Controls.ListBoxExt).GetField("ListData", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lbx)
                         Dim x = data.GetXFromColumn(col, Nothing) - data.DataRect.X + 3, y = data.GetYFromRow(row - 1) - data.iStartYActual + 3
                         Press(lbx.Controls.OfType(Of Controls.PanelExt).First(), x, y)
                     End Sub)
    End Sub

    ''' <summary>Presses and releases the left button on the control at the point, as a tap does (on the form's thread).</summary>
    Public Shared Sub Press(c As Control, x As Integer, y As Integer)
        For Each m In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
        Next
    End Sub

    Public Shared Sub Type(form As Form, name As String, text As String)
        OnForm(form, Sub() Find(form, name).Text = text)
    End Sub
End Class

''' <summary>A test class of the program: each test leaves the stand-in's data as the data file has it.</summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        SyncLock Program.Server.Store
            Program.Server.Store = Stubs.Server.Store.Load(Program.DataFile)
        End SyncLock
    End Sub
End Class
