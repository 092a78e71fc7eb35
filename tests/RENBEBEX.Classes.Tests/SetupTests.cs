/*
 * Checks that settings are stored in ZenleZaSetup.xml in the library's directory and how server
 * URLs are assembled from the settings. Setup is static and shared by every test in the assembly,
 * so each test sets the values it relies on; test parallelization is switched off assembly-wide.
 */
using System.IO;
using Xunit;

namespace RENBEBEX.Classes.Tests
{
    public class SetupTests
    {
        [Fact]
        public void SettingsFileIsWrittenAndReadBesideTheLibrary()
        {
            string path = Path.Combine(Setup.AppPath, "ZenleZaSetup.xml");
            Assert.Equal(Path.GetDirectoryName(typeof(Setup).Assembly.Location), Setup.AppPath);
            // With no file present, Read leaves the defaults: an empty account code, and GetString
            // returns the caller's fallback.
            File.Delete(path);
            Setup.Read();
            Assert.Equal("", Setup.Account_Code);
            Assert.Equal("dflt", Setup.GetString("ServerURL", "dflt"));

            Setup.SetString("Account_Code", "DEMO");
            Setup.Write();
            // Each key is written as an element of the same name.
            Assert.Contains("<Account_Code>DEMO</Account_Code>", File.ReadAllText(path));
            Setup.Read();
            Assert.Equal("DEMO", Setup.Account_Code);
            File.Delete(path);
        }

        [Fact]
        public void UrlsJoinServerRootsAndScheme()
        {
            // ServerURL carries no scheme; SuppressSecuredTransport decides between http and
            // https.
            Setup.ServerURL = "127.0.0.1:9";
            Setup.ServerSharedRoot = "care";
            Setup.SuppressSecuredTransport = true;
            // The root is stored with slashes added on both sides: "care" becomes "/care/".
            Assert.Equal("/care/", Setup.ServerSharedRoot);
            Assert.Equal("http://127.0.0.1:9/care/hh/Listener.aspx", Setup.SharedServerURL);

            // A bare path is joined to ServerURL: MainURL appends hh/Listener.aspx, while
            // UpdateURL stops at the folder.
            Setup.CurrentMainURL = "main";
            Assert.Equal("http://127.0.0.1:9/main/hh/Listener.aspx", Setup.MainURL);
            Assert.Equal("http://127.0.0.1:9/main/", Setup.UpdateURL);

            Setup.SuppressSecuredTransport = false;
            // An already slashed value is not doubled, and https is used once suppression is off.
            Setup.CurrentMainURL = "/other/";
            Assert.Equal("https://127.0.0.1:9/other/hh/Listener.aspx", Setup.MainURL);

            // A value with its own scheme is used as given, keeping http even with suppression
            // off, and only gains the trailing slash.
            Setup.CurrentMainURL = "http://127.0.0.1:9/full";
            Assert.Equal("http://127.0.0.1:9/full/hh/Listener.aspx", Setup.MainURL);
            Assert.Equal("http://127.0.0.1:9/full/", Setup.UpdateURL);

            Setup.CurrentMainURL = null;
            // A null CurrentMainURL makes MainURL throw instead of returning a partial URL.
            Assert.Throws<System.ApplicationException>(() => Setup.MainURL);
        }
    }
}
