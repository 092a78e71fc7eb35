Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Barcode

''' <summary>
''' Sets up the library's hooks, shows frmLogin through FormRunner and runs the message loop until
''' the last form closes. A class, not a Module: a Module's Main would hide the namespace
''' RENBEBEX.Main from the code's "Main.frmX" references.
''' </summary>
Public NotInheritable Class Startup
    <STAThread()> Public Shared Sub Main()
        ImageLoader.AssemblyDLL = GetType(frmLogin).Assembly
        FormRunner.threadMain = Threading.Thread.CurrentThread
        FormRunner.MenuBuilder = New MenuBuilder()
        FormRunner.ToolBarBuilder = New ToolbarBuilder()
        BarcodeReceiver.Handler = New BarcodeHandler()
        Stubs.Scanner.Scanner.Start()
        Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmLogin))
        runner.SetOnFormLastClosed(AddressOf Application.ExitThread)
        runner.DisplayForm()
        Application.Run()
    End Sub
End Class
