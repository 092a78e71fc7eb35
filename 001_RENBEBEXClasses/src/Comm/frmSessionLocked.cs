/*
 * Shows a lock screen that asks the current user to re-enter a password, then sends the MD5 hash
 * of it in a SessionReactivate transaction. DisplayForm builds a FormOpener, which asks the
 * current FormRunner to call OpenForm through InvokeMethod. OpenForm gets the runner for this form
 * type, and once the form is displayed it copies the interrupted transaction into the form's
 * OriginalTrans. On a good response the session is marked reactivated, the stored transaction is
 * rerun and the form closes. Otherwise the error text, or a fixed message, is shown in red and the
 * form is unlocked.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.WindowsCE.Forms;
using RENBEBEX.Classes.FormTypes;
using RENBEBEX.Classes.Controls;
using RENBEBEX.Classes.Barcode;
using RENBEBEX.Classes.Menu;

namespace RENBEBEX.Classes.Comm
{
    public class frmSessionLocked : FormExt, IFormAfterDisplay, IMenuExitOnly, IMenu, IFormReusable
    {
        /// <summary>
        /// This is the transaction whose run was interrupted, set by FormOpener.OnFormDisplay. Null
        /// means there is nothing to rerun after reactivation.
        /// </summary>
        private Transaction OriginalTrans;

        internal Label lblAlert;

        internal Label lblUsername;
        internal LabelExt lblUser;

        internal Label lblPassword;
        internal TextBoxExt txtPassword;

        internal PictureBoxExt pictLogo;
        internal ButtonExt btnReLogin;
        internal RENBEBEX.Classes.Controls.LabelExt lblMessage;


        #region do not need stuff
        public frmSessionLocked()
        {
            InitializeComponent();
            this.pictLogo.ImageName = "ImageSigmaCare_84.png";
            lblUser.Text = Session.Users_Name;
        }
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }
        private void InitializeComponent()
        {
            this.lblAlert = new System.Windows.Forms.Label();
            this.lblUsername = new System.Windows.Forms.Label();
            this.lblUser = new RENBEBEX.Classes.Controls.LabelExt();
            this.lblPassword = new System.Windows.Forms.Label();
            this.txtPassword = new RENBEBEX.Classes.Controls.TextBoxExt();
            this.pictLogo = new RENBEBEX.Classes.Controls.PictureBoxExt();
            this.btnReLogin = new RENBEBEX.Classes.Controls.ButtonExt();
            this.lblMessage = new RENBEBEX.Classes.Controls.LabelExt();
            this.SuspendLayout();
            // 
            // lblAlert
            // 
            this.lblAlert.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
            this.lblAlert.Location = new System.Drawing.Point(4, 180);
            this.lblAlert.Name = "lblAlert";
            this.lblAlert.Size = new System.Drawing.Size(232, 84);
            // 
            // lblUsername
            // 
            this.lblUsername.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.lblUsername.ForeColor = System.Drawing.Color.Gray;
            this.lblUsername.Location = new System.Drawing.Point(8, 93);
            this.lblUsername.Name = "lblUsername";
            this.lblUsername.Size = new System.Drawing.Size(68, 16);
            this.lblUsername.Text = "Username:";
            // 
            // lblUser
            // 
            this.lblUser.BackColor = System.Drawing.Color.LightGray;
            this.lblUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblUser.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
            this.lblUser.Location = new System.Drawing.Point(80, 89);
            this.lblUser.Name = "lblUser";
            this.lblUser.Size = new System.Drawing.Size(152, 20);
            this.lblUser.TabIndex = 2;
            // 
            // lblPassword
            // 
            this.lblPassword.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.lblPassword.ForeColor = System.Drawing.Color.Gray;
            this.lblPassword.Location = new System.Drawing.Point(8, 117);
            this.lblPassword.Name = "lblPassword";
            this.lblPassword.Size = new System.Drawing.Size(68, 16);
            this.lblPassword.Text = "Password:";
            // 
            // txtPassword
            // 
            this.txtPassword.Location = new System.Drawing.Point(80, 112);
            this.txtPassword.Name = "txtPassword";
            this.txtPassword.PasswordChar = '*';
            this.txtPassword.Size = new System.Drawing.Size(152, 21);
            this.txtPassword.TabIndex = 4;
            this.txtPassword.TextChanged += new System.EventHandler(this.txtPassword_TextChanged);
            // 
            // pictLogo
            // 
            this.pictLogo.ImageName = "ImageSigmaCare_84.png";
            this.pictLogo.Location = new System.Drawing.Point(8, 17);
            this.pictLogo.Name = "pictLogo";
            this.pictLogo.Size = new System.Drawing.Size(84, 45);
            this.pictLogo.TabIndex = 5;
            // 
            // btnReLogin
            // 
            this.btnReLogin.BackColor = System.Drawing.SystemColors.Control;
            this.btnReLogin.BackColorDisabled = System.Drawing.SystemColors.Control;
            this.btnReLogin.Enabled = false;
            this.btnReLogin.Location = new System.Drawing.Point(152, 140);
            this.btnReLogin.Name = "btnReLogin";
            this.btnReLogin.Size = new System.Drawing.Size(80, 32);
            this.btnReLogin.TabIndex = 6;
            this.btnReLogin.Text = "Reactivate";
            this.btnReLogin.Click += new System.EventHandler(this.btnReLogin_Click);
            // 
            // lblMessage
            // 
            this.lblMessage.BackColor = System.Drawing.Color.LightGray;
            this.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblMessage.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap;
            this.lblMessage.Location = new System.Drawing.Point(96, 13);
            this.lblMessage.Name = "lblMessage";
            this.lblMessage.Size = new System.Drawing.Size(136, 72);
            this.lblMessage.TabIndex = 7;
            this.lblMessage.Text = "You have been locked out of the application.  Please re-enter your password to re" +
                "turn to the application.";
            // 
            // frmSessionLocked
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
            this.ClientSize = new System.Drawing.Size(240, 267);
            this.Controls.Add(this.lblAlert);
            this.Controls.Add(this.lblUsername);
            this.Controls.Add(this.lblUser);
            this.Controls.Add(this.lblPassword);
            this.Controls.Add(this.txtPassword);
            this.Controls.Add(this.pictLogo);
            this.Controls.Add(this.btnReLogin);
            this.Controls.Add(this.lblMessage);
            this.Name = "frmSessionLocked";
            this.Text = "Session Locked";
            this.ResumeLayout(false);

        }
        #endregion

        public static void DisplayForm(Transaction OriginalTrans, bool blnReplaceCurrentWindow)
        {
            // The opener's constructor does all the work, so the instance is not kept.
            new FormOpener(OriginalTrans, blnReplaceCurrentWindow);
        }

        private class FormOpener
        {
            private Transaction OriginalTrans;
            private bool blnReplaceCurrentWindow;

            public FormOpener(Transaction OriginalTrans, bool blnReplaceCurrentWindow)
            {
                this.OriginalTrans = OriginalTrans;
                this.blnReplaceCurrentWindow = blnReplaceCurrentWindow;
                FormRunner frmRunner = FormRunner.CurrentFormRunner();
                frmRunner.InvokeMethod(new EventHandler(OpenForm));
            }
            public void OpenForm(object sender, EventArgs e)
            {
                FormRunner frmRunner = FormRunner.GetFormRunner(typeof(frmSessionLocked));
                // The display callback is registered before DisplayForm, so the shown instance
                // receives OriginalTrans.
                frmRunner.SetOnFormDisplay(new FormRunnerEvent(OnFormDisplay));
                // The last handler is changed only when the lock form must not replace the current
                // window; otherwise the runner's default is left alone.
                if (!blnReplaceCurrentWindow)
                {
                    frmRunner.SetLastHandler(FormRunner.LastHandler.HideAndShow);
                }
                frmRunner.DisplayForm();
            }
            private void OnFormDisplay(FormRunner formRunner)
            {
                frmSessionLocked thisForm = (frmSessionLocked)formRunner.GetForm();
                thisForm.OriginalTrans = this.OriginalTrans;
            }
        }

        /// <summary>
        /// A reused form would otherwise keep a stale transaction from an earlier lock, which could
        /// be rerun, and the old password text.
        /// </summary>
        public void FormRedisplayed()
        {
            this.OriginalTrans = null;
            txtPassword.Text = "";
        }

        #region IFormAfter Display Members
        void IFormAfterDisplay.AfterDisplay()
        {
            txtPassword.Focus();            
        }
        #endregion


        private void txtPassword_TextChanged(object sender, System.EventArgs e)
        {
            // While the password is empty, Reactivate stays disabled, so the button never sends a
            // hash of empty text.
            btnReLogin.Enabled = (txtPassword.Text != "");
        }
        private void btnReLogin_Click(object sender, System.EventArgs e)
        {
            PerformSessionReactivate();
        }
        private void PerformSessionReactivate()
        {
            // The form stays locked during the round trip. Each failure branch below calls
            // FormUnlock, while success closes the form without unlocking.
            this.FormLock();
            Transaction SessionReactivate = new Transaction("SessionReactivate", 3, 3);
            // The only parameter is the MD5 hash string of the typed password, not the text
            // itself.
            SessionReactivate.addParameter(MD5.GetHashString(txtPassword.Text));
            SessionReactivate.run(this, new TransactionEvent(SessionReactivateResponse));
        }
        private void SessionReactivateResponse(Transaction trans)
        {
            string ErrorCode = trans.getErrorCode();
            // Success needs both the error code and the session-invalid flag to be "0". Any other
            // combination falls to the error branches.
            if (ErrorCode == "0" && trans.getSessionInvalid() == "0")
            {
                // good.  reactivate the session.
                Session.SessionReactivated();
                if (OriginalTrans != null)
                {
                    // The interrupted request is run again now that the session is valid.
                    OriginalTrans.ReRun();
                }
                this.Close();
            }
            else if (trans.getErrorText() != "")
            {
                lblAlert.Text = trans.getErrorText();
                lblAlert.ForeColor = System.Drawing.Color.Red;
                this.FormUnlock();
            }
            else
            {
                lblAlert.Text = "You could not be logged into the SigmaCare application.  Please contact technical support.";
                lblAlert.ForeColor = System.Drawing.Color.Red;
                this.FormUnlock();
            }
        }
    }
}
