/*
 * Shows a reusable connection-error form that lets the user exit or retry a failed transaction.
 * DisplayForm builds a FormOpener holding the transaction, error text and replace flag, then has
 * the current FormRunner invoke OpenForm. OpenForm gets the runner for this form type, registers
 * OnFormDisplay and displays the form. OnFormDisplay hands the transaction to the form and reveals
 * the detail labels only for non-empty error text. Retry reruns that transaction and closes the
 * form, and Exit shuts the session down.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Comm 
{
	public class frmConnectionError:RENBEBEX.Classes.Controls.FormExt, RENBEBEX.Classes.FormTypes.IFormReusable, RENBEBEX.Classes.Menu.IMenuExitOnly
	{
		private System.ComponentModel.IContainer components = null;
		internal RENBEBEX.Classes.Controls.PictureBoxExt pictLogo;
		internal RENBEBEX.Classes.Controls.LabelExt lblMessage;
		private RENBEBEX.Classes.Controls.ButtonExt btnExit;
		private RENBEBEX.Classes.Controls.ButtonExt btnRetry;
		private RENBEBEX.Classes.Controls.LabelExt lblErrorLabel;
		private RENBEBEX.Classes.Controls.LabelExt lblErrorText;

		/// <summary>
		/// Assigned only in OnFormDisplay; btnRetry_Click reruns it.
		/// </summary>
		private Transaction OriginalTrans;
	
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null)) components.Dispose(); base.Dispose(disposing);
		}

		#region Windows Form Designer generated code
		
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.pictLogo = new RENBEBEX.Classes.Controls.PictureBoxExt();
			this.lblMessage = new RENBEBEX.Classes.Controls.LabelExt();
			this.btnExit = new RENBEBEX.Classes.Controls.ButtonExt();
			this.btnRetry = new RENBEBEX.Classes.Controls.ButtonExt();
			this.lblErrorLabel = new RENBEBEX.Classes.Controls.LabelExt();
			this.lblErrorText = new RENBEBEX.Classes.Controls.LabelExt();
			this.SuspendLayout();
			// 
			// pictLogo
			// 
			this.pictLogo.ImageName = "ImageSigmaCare_84.png";
			this.pictLogo.Location = new System.Drawing.Point(8, 36);
			this.pictLogo.Name = "pictLogo";
			this.pictLogo.Size = new System.Drawing.Size(84, 45);
			this.pictLogo.TabIndex = 2;
			// 
			// lblMessage
			// 
			this.lblMessage.BackColor = System.Drawing.Color.LightGray;
			this.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lblMessage.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
			this.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap;
			this.lblMessage.Location = new System.Drawing.Point(96, 32);
			this.lblMessage.Name = "lblMessage";
			this.lblMessage.Size = new System.Drawing.Size(136, 80);
			this.lblMessage.TabIndex = 3;
			this.lblMessage.Text = "Unable to connect to SigmaCare.\n\nPlease contact your system administrator.";
			// 
			// btnExit
			// 
			this.btnExit.BackColor = System.Drawing.SystemColors.Control;
			this.btnExit.BackColorDisabled = System.Drawing.SystemColors.Control;
			this.btnExit.Location = new System.Drawing.Point(4, 220);
			this.btnExit.Name = "btnExit";
			this.btnExit.Size = new System.Drawing.Size(92, 32);
			this.btnExit.TabIndex = 4;
			this.btnExit.Text = "Exit";
			this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
			// 
			// btnRetry
			// 
			this.btnRetry.BackColor = System.Drawing.SystemColors.Control;
			this.btnRetry.BackColorDisabled = System.Drawing.SystemColors.Control;
			this.btnRetry.Location = new System.Drawing.Point(144, 220);
			this.btnRetry.Name = "btnRetry";
			this.btnRetry.Size = new System.Drawing.Size(92, 32);
			this.btnRetry.TabIndex = 5;
			this.btnRetry.Text = "Retry";
			this.btnRetry.Click += new System.EventHandler(this.btnRetry_Click);
			// 
			// lblErrorLabel
			// 
			this.lblErrorLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
			this.lblErrorLabel.Location = new System.Drawing.Point(4, 120);
			this.lblErrorLabel.Name = "lblErrorLabel";
			this.lblErrorLabel.Size = new System.Drawing.Size(100, 16);
			this.lblErrorLabel.TabIndex = 7;
			this.lblErrorLabel.Text = "Detailed Error:";
			this.lblErrorLabel.Visible = false;
			// 
			// lblErrorText
			// 
			this.lblErrorText.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular);
			this.lblErrorText.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap;
			this.lblErrorText.Location = new System.Drawing.Point(4, 136);
			this.lblErrorText.Name = "lblErrorText";
			this.lblErrorText.Size = new System.Drawing.Size(228, 76);
			this.lblErrorText.TabIndex = 8;
			// 
			// frmConnectionError
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			this.AutoScroll = true;
			this.ClientSize = new System.Drawing.Size(240, 294);
			this.Controls.Add(this.lblErrorText);
			this.Controls.Add(this.lblErrorLabel);
			this.Controls.Add(this.btnRetry);
			this.Controls.Add(this.btnExit);
			this.Controls.Add(this.pictLogo);
			this.Controls.Add(this.lblMessage);
			this.Name = "frmConnectionError";
			this.Text = "Connection Error";
			this.ResumeLayout(false);
		}
		#endregion

		public static void DisplayForm(Transaction OriginalTrans, string strError, bool blnReplaceCurrentWindow)
		{
			// The opener's constructor does all the work, so the instance is not kept.
			new FormOpener(OriginalTrans, strError, blnReplaceCurrentWindow);
		}
		private class FormOpener
		{
			private Transaction OriginalTrans;
			private string strError;
			private bool blnReplaceCurrentWindow;
			public FormOpener(Transaction OriginalTrans, string strError, bool blnReplaceCurrentWindow)
			{
				this.OriginalTrans = OriginalTrans;
				this.strError = strError;
				this.blnReplaceCurrentWindow = blnReplaceCurrentWindow;
			
				FormRunner currentRunner = FormRunner.CurrentFormRunner();
				// Opening is routed through the current runner's InvokeMethod instead of being
				// done directly by the caller.
				currentRunner.InvokeMethod(new System.EventHandler(this.OpenForm));
			}
		
			public void OpenForm(object sender, System.EventArgs e)
			{
				FormRunner runner = FormRunner.GetFormRunner(typeof(frmConnectionError));
				runner.SetOnFormDisplay(new FormRunnerEvent(OnFormDisplay));
				// Only when not replacing the current window is the last handler set to
				// HideAndShow; otherwise the runner's default is kept.
				if( ! this.blnReplaceCurrentWindow)
					runner.SetLastHandler(RENBEBEX.Classes.FormRunner.LastHandler.HideAndShow);
				runner.DisplayForm();
			}
		
			private void OnFormDisplay(FormRunner formRunner)
			{
				frmConnectionError NewForm = (frmConnectionError)formRunner.GetForm();
			
				NewForm.OriginalTrans = this.OriginalTrans;
			
				// With null or empty error text, the detail labels keep their hidden state.
				if(this.strError != null && this.strError != "")
				{
				   NewForm.lblErrorLabel.Visible = true;
				   NewForm.lblErrorText.Text = this.strError;
				   NewForm.lblErrorText.Visible = true;
				}
			}
		}

		public frmConnectionError()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		public void FormRedisplayed()
		{
			// Hides detail labels left visible by an earlier display of this reused form.
			lblErrorLabel.Visible = false;
			lblErrorText.Visible = false;
		}

		private void btnExit_Click(object sender, System.EventArgs e)
		{ 
			RENBEBEX.Classes.Session.Shutdown();
		}

		private void btnRetry_Click(object sender, System.EventArgs e)
		{
					// The transaction is rerun before this form closes.
					OriginalTrans.ReRun();
					Close();
		}
	}
}
