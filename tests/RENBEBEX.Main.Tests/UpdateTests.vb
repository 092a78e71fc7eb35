Imports System.IO
Imports System.Reflection
Imports ICSharpCode.SharpZipLib.Zip
Imports RENBEBEX.Main

Public Class UpdateTests
    Inherits ProgramTest
    ''' <summary>
    ''' Out of date: Update Now hands over to the updater, which installs the server's package (a
    ''' version file) beside the program and restarts it; the next sign-in passes.
    ''' </summary>
    <Fact>
    Public Sub UpdateNowInstallsTheServersPackageThenTheNextSignInGoesHome()
        Dim dir = RENBEBEX.Classes.Setup.AppPath
        ' The version file name comes from the test assembly's "VersionFile" metadata. First
        ' throws if that entry is absent.
        Dim versionFile = Path.Combine(dir, GetType(UpdateTests).Assembly.GetCustomAttributes(Of AssemblyMetadataAttribute)().First(Function(a) a.Key = "VersionFile").Value)
        Dim package = Path.Combine(Program.Server.Store.Dir, "ZenleZaPocketPC.cab")
        ' Builds the server's package as a zip with one entry, named like the version file, whose
        ' single byte is the character '3'.
        Using zip As New ZipOutputStream(File.Create(package))
            zip.PutNextEntry(New ZipEntry(Path.GetFileName(versionFile)))
            zip.Write(New Byte() {AscW("3"c)}, 0, 1)
        End Using
        Dim required = Program.Server.Store("settings").Find("Name", "ClientVersion")
        ' Process IDs taken before the update let the restarted program be recognised as a new
        ' process whose command line holds the main executable's path.
        Dim before = Process.GetProcesses().Select(Function(p) p.Id).ToList()
        Dim restarted As Process = Nothing
        ' The required version "3" equals the package's content, so once installed, the next
        ' sign-in gets past the update check.
        required("Value") = "3"
        Try
            Program.SignIn("nurse", "nurse1")
            Program.Tap(Program.WaitFor(GetType(frmUpdateNotify)), "btnUpdateNow")
            Assert.True(Program.Ended(), "the program did not end")
            Program.WaitUntil(Function()
                                  restarted = Process.GetProcesses().FirstOrDefault(Function(p) Not before.Contains(p.Id) AndAlso
                                      CommandLine(p).Contains(Path.Combine(dir, "RENBEBEXMain.exe")))
                                  Return restarted IsNot Nothing
                              End Function)
            Assert.Equal("3", File.ReadAllText(versionFile))
            ' The package copied beside the program must be removed by the install.
            Assert.False(File.Exists(Path.Combine(dir, "ZenleZaPocketPC.cab")))
            Program.SignIn("nurse", "nurse1")
            Program.WaitFor(GetType(frmHome))
        Finally
            ' Kills the restarted process, resets the requirement to "0" and deletes both files,
            ' even when an assertion fails, so later tests start from the same state.
            If restarted IsNot Nothing Then restarted.Kill()
            required("Value") = "0"
            File.Delete(versionFile)
            File.Delete(package)
        End Try
    End Sub

    Private Shared Function CommandLine(p As Process) As String
        Try
            ' Reads the Linux /proc cmdline file, whose arguments are NUL-separated. A substring
            ' test still finds the path there.
            Return File.ReadAllText("/proc/" & p.Id & "/cmdline")
        Catch ex As Exception
            ' Any read failure, such as a process that has already exited, yields "", so that
            ' process simply does not match.
            Return ""
        End Try
    End Function
End Class
