/*
 * Base form that adds a counted lock overlay, a work-notice label, a one-shot after-display timer
 * and a counted suspension of validation. FormLock and FormUnlock share the iFormLocked counter.
 * Any lock brings up the PanelLocker overlay and stops barcode scanning, and both come back only
 * when the count falls to zero. AfterLoad leaves the form locked, and the after-display tick
 * balances that lock: it unlocks, shows the footer, hides the notice and calls AfterDisplay on
 * IFormAfterDisplay forms. SuspendValidations and ResumeValidations nest in the same way, and the
 * last resume focuses any control recorded by SetValidNeeded.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.WindowsCE.Forms;
using System.Threading;
using RENBEBEX.Classes.FormTypes;
using RENBEBEX.Classes.Barcode;

namespace RENBEBEX.Classes.Controls
{
    public class FormExt : System.Windows.Forms.Form
    {
        #region PROPERTIES

		#region AutoFocus

		/// <summary>
		/// This is true from construction until AfterLoad runs.
		/// </summary>
		protected bool Loading;
		private bool m_AutoFocus = true;
		public bool AutoFocus
		{
			get
			{
				return m_AutoFocus;
			}
			set
			{
				this.m_AutoFocus = value;
			}
		}
		#endregion

		#endregion

		#region EVENTS

		#region FormLeft

		public event System.EventHandler FormLeft;
		public void OnFormLeft()
		{
			if (this.FormLeft != null)
			{
				this.FormLeft(this, new System.EventArgs());
			}
		}
		#endregion
		#region FormLeaving
		public event System.EventHandler FormLeaving;
		public void OnFormLeaving()
		{
			if (this.FormLeaving != null)
			{
				this.FormLeaving(this, new System.EventArgs());
			}
		}
		#endregion

		#endregion

		/// <summary>
		/// FormUnlock reads IsCurrentForm from this runner on IBarcodeForm forms, so it must be set
		/// before such a form is unlocked.
		/// </summary>
		public FormRunner frmRunner;

        public ToolBar m_tb;
        public InputPanel inputPanel1;

        /// <summary>
        /// This is the thread that built the form; Invoke(EventHandler) compares against it to
        /// decide whether to call the handler directly.
        /// </summary>
        public Thread ThreadForm;

        protected LabelExt lblWorkNotice;
        protected PanelLocker pnlLocker;
        /// <summary>
        /// Nesting count of FormLock calls. The overlay stays until an equal number of FormUnlock
        /// calls has been made.
        /// </summary>
        private int iFormLocked = 0;

        private System.Windows.Forms.Timer TimerAfterDisplay; // for messing w/ the menus, works better with a delay

        public Control CurrentControl;

        /// <summary>
        /// Nesting depth of SuspendValidations; IsValidSuspended is true while it is above zero.
        /// </summary>
        protected int iValidationSuspended;
        /// <summary>
        /// Control whose validation was deferred; it is focused and cleared when the suspension
        /// count returns to zero.
        /// </summary>
        protected Control ValidNeeded;

        public FormExt()
        {
            Loading = true;
            ThreadForm = Thread.CurrentThread;
            this.ClientSize = new System.Drawing.Size(240, 267);

            // In the designer no locker, work notice or timer is created, so FormLock,
            // DisplayWorkNotice and TriggerAfterDisplay would meet null fields there.
            if (Setup.InDesigner)
            {
                // necessary for correct drawing in WinCE designer
                this.BackColor = Color.White;
            }
            else
            {
                // Form Lock
                pnlLocker = new PanelLocker();
                pnlLocker.Click +=new EventHandler( this.pnlLocker_Click);
                pnlLocker.SetParent(this);

                // Work Notice
                lblWorkNotice = new LabelExt();
                lblWorkNotice.BackColor = Color.WhiteSmoke;
                lblWorkNotice.BorderStyle = BorderStyle.FixedSingle;
                lblWorkNotice.BorderColor = Color.Black;
                lblWorkNotice.ForeColor = Color.Blue;
                lblWorkNotice.Location = new Point(56, 75);
                lblWorkNotice.Size = new Size(128, 40);
                lblWorkNotice.TextAlignment = ContentAlignmentExt.MiddleCenter;
                lblWorkNotice.Visible = false;
                this.Controls.Add(lblWorkNotice);

                // After Display Timer           
                TimerAfterDisplay = new System.Windows.Forms.Timer();
                TimerAfterDisplay.Enabled = false;
                // The smallest interval defers AfterDisplayTick to the message loop after display.
                // The tick disables the timer, so it fires once per trigger.
                TimerAfterDisplay.Interval = 1;
                TimerAfterDisplay.Tick += new EventHandler(this.AfterDisplayTick);
            }

            this.inputPanel1 = new InputPanel();
            this.inputPanel1.EnabledChanged += new System.EventHandler(this.inputPanel1_EnabledChanged);
        }

		public void AfterLoad()
		{
			// This is a single lock that the FormUnlock in AfterDisplayTick balances.
			this.FormLock();
			Loading = false;
		}
        public void AfterDestroy() 
        {
            // After this, TriggerAfterDisplay would fail because the timer is null.
            this.TimerAfterDisplay.Dispose();
            this.TimerAfterDisplay = null;
            this.inputPanel1.Dispose();
            this.inputPanel1 = null;
        }

        public void Invoke(EventHandler handler)
        {
            // On the creating thread the handler runs at once with null EventArgs. From any other
            // thread it goes through Control.Invoke, which waits until the handler has run on the
            // form's thread.
            if (this.ThreadForm.Equals(Thread.CurrentThread))
            {
                handler(this, null);
            }
            else
            {
                base.Invoke(handler);
            }
        }

        private void inputPanel1_EnabledChanged(object sender, EventArgs e)
        {
            // Input panel changes are passed on only to forms that implement IFormFullScreenEdit.
            if (this is IFormFullScreenEdit)
            {
                ((IFormFullScreenEdit)this).SIPEnabledChanged();
            }
        }

        #region WorkNotice and FormLock
        public void PrepareForTrans()
        {
            this.PrepareForTrans("Please Wait...");
        }
        public void PrepareForTrans(string message)
        {
            this.DisplayWorkNotice(message);
            this.FormLock();
        }
        public void FinishedTrans()
        {
            HideWorkNotice();
            // The form is unlocked only while a lock is held, so an extra FinishedTrans does not
            // push the counter lower.
            if (IsLocked())
            {
                FormUnlock();
            }
        }
        public void DisplayWorkNotice(string strWorkNotice)
        {
            // While the notice is showing, a new message is ignored, and the first text stays
            // until HideWorkNotice.
            if (!this.lblWorkNotice.Visible)
            {
                lblWorkNotice.BringToFront();
                lblWorkNotice.Text = strWorkNotice;
                lblWorkNotice.Visible = true;
                // Update repaints the label right away instead of waiting for the next paint
                // message.
                lblWorkNotice.Update();
            }
        }
        public void HideWorkNotice()
        {
            HideWorkNotice(false);
        }
        public void HideWorkNotice(bool bSuppressUpdate)
        {
            lblWorkNotice.Visible = false;
            if (!bSuppressUpdate)
            {
                lblWorkNotice.Update();
            }
        }

        /// <summary>
        /// The handler is empty, so clicks that reach the overlay have no effect.
        /// </summary>
        private void pnlLocker_Click(object sender, EventArgs e)
        {
           // do nothing
        }
        public void FormLock()
        {
            iFormLocked++;
            // From zero or above every call reaches this branch. If extra unlocks had left the
            // count at -1, one FormLock gives 0 and shows no overlay.
            if (iFormLocked >= 1)
            {
                pnlLocker.BringToFront();
                pnlLocker.Lock();
                BarcodeReceiver.Stop();
            }
        }
        public void FormUnlock()
        {
            iFormLocked--;
            // Example: two FormLock calls give 2. The first FormUnlock gives 1 and keeps the
            // overlay, and the second gives 0 and removes it. Barcode scanning restarts only for
            // an IBarcodeForm that is its runner's current form.
            if (iFormLocked <= 0)
            {
                pnlLocker.Unlock();
                if (this is IBarcodeForm && this.frmRunner.IsCurrentForm)
                {
                    BarcodeReceiver.Start();
                }
            }
        }

        // temporarily used for the session reactivation
        public void FormResetUnlock()
        {
            // Forcing the count to 1 makes the following FormUnlock reach 0 and remove the
            // overlay, whatever nesting was outstanding.
            iFormLocked = 1;
            FormUnlock();
        }
        public void FormResetLock()
        {
            // Resetting to 0 makes the lock end at exactly 1.
            iFormLocked = 0;
            FormLock();
        }
        public bool IsLocked()
        {
            return iFormLocked > 0;
        }
        #endregion

        #region after display stuff for IFormAfterDisplay
        public void TriggerAfterDisplay()
        {
            TimerAfterDisplay.Enabled = true;
        }
        private void AfterDisplayTick(object sender, EventArgs e)
        {
            // The timer is disabled first, so the tick runs once per TriggerAfterDisplay.
            this.TimerAfterDisplay.Enabled = false;
            this.FormUnlock();
            this.Update();
            FormRunner.CurrentFormRunner().showFooter(this);
            // Any exception from hiding the notice is ignored, so AfterDisplay still runs.
            try
            {
                this.HideWorkNotice();
            }
            catch
            { 

            }
            
            // see if any additional form events need to be triggered, like the InputPanel
            if (this is IFormAfterDisplay)
            {
                ((IFormAfterDisplay)this).AfterDisplay();
            }
        }
        #endregion

        #region form close (with confirmation?)
        virtual public bool ConfirmClose()
        {
            if (!(this is IFormNeedsCloseConfirm))
            {
                return true;                
            }
            if (!((IFormNeedsCloseConfirm)this).NeedsCloseConfirm())
            {
                return true;                
            }
            // Validation is suspended while the modal box is open, so the focus changes it causes
            // don't validate. Resuming may then refocus a pending control.
            this.SuspendValidations();
            DialogResult dr =  MessageBox.Show("You have made changes that will be lost if you close this window.\rAre you sure you want to close now?",
            "Confirm Data Loss", 
            MessageBoxButtons.OKCancel,
            MessageBoxIcon.Question,
            MessageBoxDefaultButton.Button1);
            this.ResumeValidations();
            // Only OK allows the close; Cancel returns false.
            return (dr == DialogResult.OK); 
        }
        #endregion

        // Tab strips at the bottom, as the device draws them (the desktop puts them at the top, under the resident bar).
        protected override void OnLoad(EventArgs e)
        {
            foreach (Control c in Controls) if (c is TabControl) ((TabControl)c).Alignment = TabAlignment.Bottom;
            base.OnLoad(e);
        }

        protected override void OnClick(EventArgs e)
        {
            if (AutoFocus)
            {
                // With AutoFocus on, clicking the form's background takes focus away from the
                // current control.
                this.Focus();
            }
            base.OnClick(e);//fire any subscribed events
        }

        public bool OnLeaveCurrentControl()
        {
            if (CurrentControl == null)
            { 
                return false;
            }
            // Returns false when no control is tracked or it is not a TextBoxExt; otherwise
            // returns the result of its OnLeaveControl.
            return (CurrentControl is TextBoxExt && ((TextBoxExt)CurrentControl).OnLeaveControl());
        }

        public bool IsValidSuspended()
        {
            return (iValidationSuspended > 0);
        }
        public void SetValidNeeded(Control control)
        {
            ValidNeeded = control;
        }

        virtual public void SuspendValidations()
        {
            iValidationSuspended++;
        }
        virtual public void ClearValidations()
        {
            // Drops the pending control and all nesting, so a later ResumeValidations focuses
            // nothing.
            ValidNeeded = null;
            iValidationSuspended = 0;
        }
        virtual public void ResumeValidations()
        {
            // The guard keeps extra resumes from pushing the count below zero.
            if (iValidationSuspended > 0)
            {
                iValidationSuspended--;
            }
            // Example: two suspends, SetValidNeeded(box), then two resumes. The first resume gives
            // 1 and does nothing, and the second gives 0, focuses box and clears it.
            if (iValidationSuspended == 0 && ValidNeeded != null)
            {
                ValidNeeded.Focus();
                ValidNeeded = null;
            }
        }
    }
}
