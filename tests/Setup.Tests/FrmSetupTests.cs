/*
 * Drives the frmSetup settings form the way a user would: show it, set controls found by name,
 * click buttons, then read ZenleZaSetup.xml back to check what was saved. Tests share static
 * settings and the one file, so parallel runs are disabled assembly-wide.
 */
using System;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using System.Xml;
using Xunit;
using Settings = RENBEBEX.Classes.Setup;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Setup.Tests
{
    public class FrmSetupTests
    {
        /// <summary>
        /// This is the same file the library's own Setup tests use, in the library's directory.
        /// </summary>
        static readonly string FilePath = Path.Combine(Settings.AppPath, "ZenleZaSetup.xml");

        static frmSetup Open()
        {
            frmSetup form = new frmSetup();
            form.Show();
            // Pending window messages are pumped so the form has finished showing before the test
            // reads or edits it.
            Application.DoEvents();
            return form;
        }

        static Control Find(Form form, string name)
        {
            // The search covers nested containers; a missing name throws because there is no
            // element [0].
            return form.Controls.Find(name, true)[0];
        }

        static void Click(Form form, string name)
        {
            // OnClick is protected, so it is invoked through reflection to raise the control's
            // Click handlers directly.
            typeof(Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(Find(form, name), new object[] { EventArgs.Empty });
        }

        static string Saved(string name)
        {
            XmlDocument doc = new XmlDocument();
            doc.Load(FilePath);
            // The value is read from the element named after the key under the document root.
            return doc.DocumentElement[name].InnerText;
        }

        [Fact]
        public void ShowsTheDefaultsAndSavesWhatIsTyped()
        {
            File.Delete(FilePath);
            Settings.Read();
            // With the file gone and ServerURL null, the form falls back to DefaultServerURL and
            // shows "Login" as the root.
            Settings.ServerURL = null;
            frmSetup form = Open();
            Assert.Equal(Settings.DefaultServerURL, Find(form, "txtServerURL").Text);
            Assert.Equal("Login", Find(form, "txtServerRoot").Text);

            Find(form, "txtServerURL").Text = "127.0.0.1:8088";
            Find(form, "txtServerRoot").Text = "care/";
            Find(form, "txtAccount").Text = "DEMO";
            ((CheckBox)Find(form, "chkSuppressSecuredTransport")).Checked = true;
            Click(form, "btnSave");

            Assert.True(form.IsDisposed);
            Assert.Equal("127.0.0.1:8088", Saved("ServerURL"));
            // "care/" is saved as "/care": the trailing slash is dropped and a leading one added.
            Assert.Equal("/care", Saved("ServerSharedRoot"));
            Assert.Equal("DEMO", Saved("Account_Code"));
            Assert.Equal("True", Saved("SuppressSecuredTransport"));
            // The unchecked box is still written, as "False".
            Assert.Equal("False", Saved("SuppressVersionCheck"));
        }

        [Fact]
        public void RootLosesItsSlashesOnLoadAndALoneSlashSavesEmpty()
        {
            Settings.ServerSharedRoot = "care";
            frmSetup form = Open();
            // A stored root of "care", which reads back as "/care/", is shown without its slashes.
            Assert.Equal("care", Find(form, "txtServerRoot").Text);
            Find(form, "txtServerRoot").Text = "/";
            Click(form, "btnSave");
            // A lone "/" is saved as an empty root.
            Assert.Equal("", Saved("ServerSharedRoot"));
        }

        [Fact]
        public void DefaultsThenCancelLeavesTheFileAsItWas()
        {
            // A non-default URL is written first so that Defaults has something to change.
            Settings.SetString("ServerURL", "127.0.0.1:8088");
            Settings.Write();
            string before = File.ReadAllText(FilePath);
            frmSetup form = Open();
            Click(form, "btnDefaults");
            Assert.Equal(Settings.DefaultServerURL, Find(form, "txtServerURL").Text);
            Click(form, "btnCancel");
            Assert.True(form.IsDisposed);
            // Defaults only changes the form's fields, and Cancel closes the form without writing,
            // so the file is byte-for-byte unchanged.
            Assert.Equal(before, File.ReadAllText(FilePath));
        }
    }
}
