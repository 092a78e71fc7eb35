Imports System.Reflection
Imports System.Threading
Imports RENBEBEX.Classes
Imports RENBEBEX.Main

''' <summary>
''' Runs the program as its own start does, on a thread of its own, against the server stand-in
''' started in this process; the tests act on its forms through the form's thread.
''' </summary>
Public Class Program
    Public Shared ReadOnly Server As Stubs.Server.StandInServer = StartServer()

    Private Shared Function StartServer() As Stubs.Server.StandInServer
        Dim s = Stubs.Server.StandInServer.Start(0, IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Program).Assembly.Location), "ServerData.txt"))
        Setup.ServerURL = "127.0.0.1:" & s.Port
        Setup.ServerSharedRoot = "/Login/"
        Setup.SuppressSecuredTransport = True
        Setup.SetString("Account_Code", "DEMO")
        Return s
    End Function

    Private Shared Started As Boolean

    ''' <summary>Starts the program once and waits for its first form.</summary>
    Public Shared Function Start() As Form
        If Not Started Then
            Started = True
            Dim ui As New Thread(AddressOf Startup.Main)
            ui.SetApartmentState(ApartmentState.STA)
            ui.IsBackground = True
            ui.Start()
        End If
        Return WaitFor(GetType(frmLogin))
    End Function

    ''' <summary>Waits until a form of the type is the current, displayed form.</summary>
    Public Shared Function WaitFor(type As Type, Optional seconds As Integer = 20) As Form
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do
            Dim runner = FormRunner.CurrentFormRunner()
            If runner IsNot Nothing AndAlso runner.form IsNot Nothing AndAlso runner.form.GetType() Is type _
                AndAlso runner.FormState = FormRunner.FormStates.Displayed Then Return runner.form
            Assert.True(DateTime.Now < until, "no " & type.Name & " came up")
            Thread.Sleep(50)
        Loop
    End Function

    ''' <summary>Waits for a message box, answers it with its first button and gives its caption.</summary>
    Public Shared Function AnswerMessageBox(Optional seconds As Integer = 20) As String
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                    Dim caption As String = Nothing
                    CType(f, Control).Invoke(New MethodInvoker(Sub()
                                                                   caption = f.Text
                                                                   f.Close()
                                                               End Sub))
                    Return caption
                End If
            Next
            Assert.True(DateTime.Now < until, "no message box came up")
            Thread.Sleep(50)
        Loop
    End Function

    Public Shared Sub WaitUntil(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            Assert.True(DateTime.Now < until, "timed out")
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Public Shared Function Find(form As Form, name As String) As Control
        Return form.Controls.Find(name, True)(0)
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

    ''' <summary>Taps a control: raises its Click as a tap does.</summary>
    Public Shared Sub Tap(form As Form, name As String)
        OnForm(form, Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
                        .Invoke(Find(form, name), New Object() {EventArgs.Empty}))
    End Sub

    Public Shared Sub Type(form As Form, name As String, text As String)
        OnForm(form, Sub() Find(form, name).Text = text)
    End Sub
End Class
