/*
 * Tests the auto-updater form end to end against a loopback HTTP server that hands out one package
 * under a fixed path. Each test runs the form on a base URL until it closes itself or shows an
 * error, then checks the texts its controls held at closing and the files left in the install
 * directory. The success case zips a folder plus a small compiled program. It then expects the
 * folder's file installed, the downloaded package removed and the program launched from the
 * install directory. The other cases cover a wrong path, a package that is not a zip, and an empty
 * URL.
 */
using System;
using System.CodeDom.Compiler;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using ClientAutoUpdate;
using ICSharpCode.SharpZipLib.Zip;
using Xunit;

public class AutoUpdateTests {
    /// <summary>
    /// Installed files are checked and cleaned up in this directory, so the tests share it with the
    /// updater.
    /// </summary>
    static readonly string Dir = AutoUpdate.ZENLEZA_PPC_DIRECTORY;

    // Serves the package at hh/ZenleZaPocketPC.cab on a loopback port; every other path is 404.
    static HttpListener Serve(byte[] package, out string url) {
        // Binding to port 0 makes the OS pick a free port; the listener is stopped right after
        // reading it so the HttpListener can bind the same port.
        var free = new TcpListener(IPAddress.Loopback, 0); free.Start();
        url = "http://127.0.0.1:" + ((IPEndPoint)free.LocalEndpoint).Port + "/"; free.Stop();
        var listener = new HttpListener(); listener.Prefixes.Add(url); listener.Start();
        // The loop serves requests until listener.Stop makes GetContext throw, which the empty
        // catch turns into the thread's exit; as a background thread it never keeps the test
        // process alive.
        new Thread(() => { try { while (true) {
            var c = listener.GetContext();
            // Only the exact package path gets the bytes, so a base URL with an extra segment
            // produces the 404 the wrong-place test expects.
            if (c.Request.Url.AbsolutePath == "/hh/ZenleZaPocketPC.cab") c.Response.OutputStream.Write(package, 0, package.Length);
            else c.Response.StatusCode = 404;
            c.Response.Close();
        } } catch (Exception) { } }) { IsBackground = true }.Start();
        return listener;
    }

    // Runs the updater form until it closes itself or shows an error; returns the texts of its controls.
    static Func<string, string> Run(string url) {
        var form = new AutoUpdate(url);
        // The 30-second deadline bounds a hung updater; on timeout the form is closed and the
        // assertions judge whatever the controls show.
        var deadline = DateTime.Now.AddSeconds(30);
        var timer = new System.Windows.Forms.Timer { Interval = 100 };
        // Polled on the UI thread every 100 ms, a non-empty txtError ends the run at once, so
        // failure tests do not wait out the deadline.
        timer.Tick += (s, e) => { if (form.Controls["txtError"].Text != "" || DateTime.Now > deadline) form.Close(); };
        var texts = new System.Collections.Generic.Dictionary<string, string>();
        // Texts are copied while the form closes because its controls are not read after Run
        // returns; only the form's direct children are captured, so an unknown name makes the
        // returned lookup throw KeyNotFoundException.
        form.FormClosed += (s, e) => { foreach (Control c in form.Controls) texts[c.Name] = c.Text; };
        timer.Start();
        Application.Run(form);
        timer.Stop();
        return name => texts[name];
    }

    [Fact]
    public void UpdateInstallsThePackageBesideTheUpdaterAndRestartsTheProgram() {
        // src is the package layout: a t13 folder holding a.txt, and RENBEBEXMain.exe at the root.
        string src = Path.Combine(Path.GetTempPath(), "t13src"), zip = src + ".zip", url;
        Directory.CreateDirectory(Path.Combine(src, "t13"));
        File.WriteAllText(Path.Combine(src, "t13", "a.txt"), "new");
        // The compiled program writes t13.restarted beside itself, so finding that marker in Dir
        // proves the updater started the program from the install directory.
        new Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(
            new CompilerParameters { GenerateExecutable = true, OutputAssembly = Path.Combine(src, "RENBEBEXMain.exe") },
            "class P { static void Main() { System.IO.File.WriteAllText(System.AppDomain.CurrentDomain.BaseDirectory + \"t13.restarted\", \"\"); } }");
        // Entries are stored relative to src, so they unpack as t13/a.txt and RENBEBEXMain.exe
        // directly under Dir.
        new FastZip().CreateZip(zip, src, true, null);
        var listener = Serve(File.ReadAllBytes(zip), out url);
        try {
            var text = Run(url);
            Assert.Equal("", text("txtError"));
            Assert.Equal("Restarted", text("lblRestart"));
            Assert.Equal("new", File.ReadAllText(Path.Combine(Dir, "t13", "a.txt")));
            Assert.False(File.Exists(Path.Combine(Dir, "ZenleZaPocketPC.cab")));
            // The restarted program runs in its own process, so the marker is polled for up to 100
            // × 100 ms = 10 s.
            for (int i = 0; i < 100 && !File.Exists(Path.Combine(Dir, "t13.restarted")); i++) Thread.Sleep(100);
            Assert.True(File.Exists(Path.Combine(Dir, "t13.restarted")));
        } finally {
            listener.Stop();
            Directory.Delete(src, true); File.Delete(zip);
            Directory.Delete(Path.Combine(Dir, "t13"), true);
            File.Delete(Path.Combine(Dir, "RENBEBEXMain.exe")); File.Delete(Path.Combine(Dir, "t13.restarted"));
        }
    }

    [Fact]
    public void DownloadFromTheWrongPlaceShowsTheServersError() {
        string url;
        var listener = Serve(new byte[] { 1 }, out url);
        try {
            // The extra segment makes the updater ask for /elsewhere/hh/ZenleZaPocketPC.cab, which
            // the server answers with 404.
            var text = Run(url + "elsewhere/");
            Assert.Contains("404", text("txtError"));
            // lblInstall still reading "Install" shows the failure stopped the run before the
            // install step began.
            Assert.Equal("Install", text("lblInstall"));
        } finally { listener.Stop(); }
    }

    [Fact]
    public void APackageThatIsNotAZipFailsTheInstall() {
        string url;
        // Three bytes download fine but cannot be opened as a zip; the finally block deletes the
        // downloaded package the failed install leaves behind.
        var listener = Serve(new byte[] { 1, 2, 3 }, out url);
        try {
            var text = Run(url);
            Assert.NotEqual("", text("txtError"));
            // "Installing..." shows the download finished and the failure happened while
            // unpacking.
            Assert.Equal("Installing...", text("lblInstall"));
        } finally { listener.Stop(); File.Delete(Path.Combine(Dir, "ZenleZaPocketPC.cab")); }
    }

    [Fact]
    public void NoDownloadUrlShowsItsOwnError() {
        // An empty URL is reported with the updater's own message, not with a server error.
        Assert.StartsWith("An error occured sending the download URL", Run("")("txtError"));
    }
}
