/*
 * Shows a fixed "session expired" screen whose only action is to shut the session down.
 * DisplayForm just creates a FormOpener. That object's constructor passes OpenForm to the current
 * FormRunner's InvokeMethod. OpenForm then gets the FormRunner for frmSessionInvalid, sets an
 * empty display callback, sets the last handler to Close and displays the form.
 */
using RENBEBEX.Classes;
using RENBEBEX.Classes.Menu;
using RENBEBEX.Classes.Controls;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Comm
{
	public class frmSessionInvalid : FormExt, IMenuExitOnly
	{
        internal PictureBoxExt pictLogo;
        internal LabelExt lblMessage;
        private ButtonExt btnExit;

		public static void DisplayForm()
		{
            // The new object is not kept, because its constructor does all the work.
            new FormOpener();
		}

        public frmSessionInvalid()
        {
            this.InitializeComponent();

            pictLogo.ImageName = "ImageZenleZa_84.png";
        }

        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.btnExit = new RENBEBEX.Classes.Controls.ButtonExt();
            this.pictLogo = new RENBEBEX.Classes.Controls.PictureBoxExt();
            this.lblMessage = new RENBEBEX.Classes.Controls.LabelExt();
            this.SuspendLayout();
            //
            // btnExit
            //
            this.btnExit.BackColor = System.Drawing.SystemColors.Control;
            this.btnExit.BackColorDisabled = System.Drawing.SystemColors.Control;
            this.btnExit.Location = new System.Drawing.Point(8, 220);
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new System.Drawing.Size(92, 32);
            this.btnExit.TabIndex = 2;
            this.btnExit.Text = "Exit";
            this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
            //
            // pictLogo
            //
            this.pictLogo.ImageName = "ImageZenleZa_84.png";
            this.pictLogo.Location = new System.Drawing.Point(8, 36);
            this.pictLogo.Name = "pictLogo";
            this.pictLogo.Size = new System.Drawing.Size(84, 45);
            this.pictLogo.TabIndex = 0;
            //
            // lblMessage
            //
            this.lblMessage.BackColor = System.Drawing.Color.LightGray;
            this.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblMessage.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold);
            this.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap;
            this.lblMessage.Location = new System.Drawing.Point(96, 32);
            this.lblMessage.Name = "lblMessage";
            this.lblMessage.Size = new System.Drawing.Size(136, 104);
            this.lblMessage.TabIndex = 1;
            this.lblMessage.Text = "Your session has expired, and cannot be restored."
              + "\n" + "" + "\n" + "Please restart the appl"
              + "ication.  You will now be logged out.";
            //
            // frmSessionInvalid
            //
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
            this.ClientSize = new System.Drawing.Size(240, 294);
            this.Controls.Add(this.pictLogo);
            this.Controls.Add(this.lblMessage);
            this.Controls.Add(this.btnExit);
            this.Name = "frmSessionInvalid";
            this.Text = "Session Lost";
            this.ResumeLayout(false);
        }

        private void btnExit_Click(object sender, System.EventArgs e)
		{
			// Exit shuts down the whole session, not just this form.
			Session.Shutdown();
		}

        #region FormOpener
        private class FormOpener
        {
            public FormOpener()
            {
                FormRunner formRunner = FormRunner.CurrentFormRunner();
                formRunner.InvokeMethod(new System.EventHandler(OpenForm));
            }

            public void OpenForm(object sender, System.EventArgs e)
            {
                FormRunner formRunner = FormRunner.GetFormRunner(typeof(frmSessionInvalid));

                formRunner.SetOnFormDisplay(new FormRunnerEvent(OnFormDisplay));
                formRunner.SetLastHandler(FormRunner.LastHandler.Close);
                formRunner.DisplayForm();
            }

            private void OnFormDisplay(FormRunner formRunner)
            {
            }
        }
        #endregion
	}
}
