/*
 * Shows a waiting form while a transaction runs long, lets the user cancel it or exit the program,
 * and watches it on a timer until it finishes, fails or times out. DisplayForm builds a
 * FormOpener, which passes OpenForm to the current FormRunner's InvokeMethod; OpenForm gets the
 * runner for this form type and registers a display callback that copies the transaction onto the
 * form. PreDisplay and every handler read OriginalTrans, so they depend on that callback having
 * run first. Each timer tick either handles an error, closes and completes on success, or advances
 * the bar and raises a timeout at its maximum.
 */
using System;
using System.Windows.Forms;
using RENBEBEX.Classes.Controls;

namespace RENBEBEX.Classes.Comm
{
    /// <summary>
    /// Summary description for frmConnectionTimeout.
    /// </summary>
    public partial class frmConnectionTimeout: RENBEBEX.Classes.Controls.FormExt, RENBEBEX.Classes.FormTypes.IFormReusable, RENBEBEX.Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.Menu.IMenuExitOnly, RENBEBEX.Classes.Menu.IMenu
    {
        /// <summary>
        /// Holds the transaction until the runner has created the form, since the form instance is
        /// not available when DisplayForm is called.
        /// </summary>
        private class FormOpener
        {
            private Transaction OriginalTrans;

            public FormOpener(Transaction OriginalTrans)
            {
                this.OriginalTrans = OriginalTrans;

                FormRunner runner = FormRunner.CurrentFormRunner();
                runner.InvokeMethod(new System.EventHandler(OpenForm));
            }

            public void OpenForm(object sender, System.EventArgs e)
            {
                FormRunner frmRunner = FormRunner.GetFormRunner(typeof(frmConnectionTimeout));
                frmRunner.SetOnFormDisplay(new RENBEBEX.Classes.FormRunnerEvent(OnFormDisplay));
                frmRunner.SetLastHandler(FormRunner.LastHandler.HideAndShow);
                frmRunner.DisplayForm();
            }

            private void OnFormDisplay(FormRunner formRunner)
            {
                // The form is created by the runner rather than by the opener, so the transaction
                // can only be attached here; the cast relies on the runner obtained for
                // typeof(frmConnectionTimeout).
                frmConnectionTimeout tempForm = (frmConnectionTimeout)formRunner.GetForm();
                tempForm.OriginalTrans = OriginalTrans;
            }
            
        }

        public static void DisplayForm(Transaction OriginalTrans)
        {
            new FormOpener(OriginalTrans);
        }

        public frmConnectionTimeout()
        {
            //
            // Required for Windows Form Designer support
            //

            InitializeComponent();

        }

        #region IFormPreDisplay Members

        public void PreDisplay()
        {
            // The value 300 is also the limit the tick handler compares against;
            // ProgressBarCurrent must lie between 0 and 300, or setting Value throws.
            this.pbTimeout.Maximum = 300 ;
            this.pbTimeout.Value = OriginalTrans.ProgressBarCurrent;
            this.tmrUpdate.Enabled = true;
        }

        #endregion

        #region IFormReusable Members

        public void FormRedisplayed()
        {
        }

        #endregion

        private void btnExit_Click(object sender, System.EventArgs e)
        {
            // stop the transaction--we don't care what else happens
            this.OriginalTrans.StopTransaction();
            
            // Close program
            Session.Shutdown();
        }

        private void btnCancel_Click(object sender, System.EventArgs e)
        {
            // A click in any other status, such as Completed or Error, does nothing and leaves the
            // outcome to the timer tick.
            switch(this.OriginalTrans.Status)
            {
                case Transaction.TransactionStatuses.InProcessRead:
                case Transaction.TransactionStatuses.InProcessPost:
                case Transaction.TransactionStatuses.Parsing:
                    this.CancelTransaction();
                    break;

                default:
                    break;
            }
        }

        /// <summary>
        /// The timer is disabled before the transaction is stopped so that a later tick cannot act
        /// on it, and the failure parameters are set before TransactionComplete is called.
        /// </summary>
        private void CancelTransaction()
        {
            // stop timer
            this.tmrUpdate.Enabled = false ;

            // Stop transaction
            this.OriginalTrans.StopTransaction();

            // Close form
            this.Close();

            // Failure
            this.OriginalTrans.setParamIn(0,new ParamString("1")) ;
            this.OriginalTrans.setParamIn(1,new ParamString("The action was cancelled.")) ;

            // Complete transaction
            this.OriginalTrans.TransactionComplete();
        }

        private void tmrUpdate_Tick(object sender, System.EventArgs e)
        {
            switch(OriginalTrans.Status)
            {
                case Transaction.TransactionStatuses.Error:
                    this.tmrUpdate.Enabled = false ;
                    this.OriginalTrans.HandleException(true);
                    break ;

                case Transaction.TransactionStatuses.Completed:
                    this.tmrUpdate.Enabled = false ;
                    // The form is closed before completion, the same order that CancelTransaction
                    // uses.
                    this.Close() ;
                    this.OriginalTrans.TransactionComplete();
                    break ;

                default:
                    //Update progress bar
                    this.pbTimeout.Value = OriginalTrans.ProgressBarCurrent;
                    // For example, once ProgressBarCurrent reaches 300, Value equals Maximum, and
                    // the transaction is stopped and reported as a timeout.
                    if(this.pbTimeout.Value == this.pbTimeout.Maximum)
                    {
                        // Stop timer
                        this.tmrUpdate.Enabled = false ;

                        // Stop transaction
                        this.OriginalTrans.StopTransaction();

                        // Handle exception
                        this.OriginalTrans.HandleException(new System.ApplicationException("The transaction has taken too long to complete."), true);
                    }
                    break ;
            }
        }
    }
}
