/*
 * A settings form that copies the server URL, shared root, account code and two flags from the
 * static Setup class into its controls when it loads. It writes them back on Save through
 * SetString, followed by one Write call. The root is shown to the user with no leading or trailing
 * slash, but is stored with one leading slash and no trailing slash. Use Defaults refills the
 * controls from Setup's Default values without saving anything, and Cancel closes the form without
 * writing.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using RENBEBEX.Classes;
using RENBEBEX.Classes.Controls;


namespace Setup
{
	public class frmSetup : FormExt
	{
	    #region vars
        private System.ComponentModel.IContainer components;
        
        private System.Windows.Forms.MainMenu mainMenu1;
	    private RENBEBEX.Classes.Controls.PictureBoxExt pictLogo;
	    #endregion
        private RENBEBEX.Classes.Controls.ButtonExt btnDefaults;
	    private RENBEBEX.Classes.Controls.LabelExt lblServerURL;
	    private RENBEBEX.Classes.Controls.TextBoxExt txtServerURL;
        private RENBEBEX.Classes.Controls.LabelExt lblServerRoot;
        private RENBEBEX.Classes.Controls.TextBoxExt txtServerRoot;
        private System.Windows.Forms.CheckBox chkSuppressSecuredTransport;
        private System.Windows.Forms.CheckBox chkSuppressVersionCheck;
	    private RENBEBEX.Classes.Controls.ButtonExt btnCancel;
        private RENBEBEX.Classes.Controls.ButtonExt btnSave;
        private RENBEBEX.Classes.Controls.LabelExt labelExt1;
        private RENBEBEX.Classes.Controls.TextBoxExt txtAccount;

	    #region Dispose( bool disposing )
		protected override void Dispose( bool disposing ) 
		{
			if( disposing )
			{
				if (components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}
		#endregion

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{   
            this.mainMenu1 = new System.Windows.Forms.MainMenu();
            this.pictLogo = new RENBEBEX.Classes.Controls.PictureBoxExt();
            this.btnDefaults = new RENBEBEX.Classes.Controls.ButtonExt();
            this.lblServerURL = new RENBEBEX.Classes.Controls.LabelExt();
            this.txtServerURL = new RENBEBEX.Classes.Controls.TextBoxExt();
            this.lblServerRoot = new RENBEBEX.Classes.Controls.LabelExt();
            this.txtServerRoot = new RENBEBEX.Classes.Controls.TextBoxExt();
            this.chkSuppressSecuredTransport = new System.Windows.Forms.CheckBox();
            this.chkSuppressVersionCheck = new System.Windows.Forms.CheckBox();
            this.btnCancel = new RENBEBEX.Classes.Controls.ButtonExt();
            this.btnSave = new RENBEBEX.Classes.Controls.ButtonExt();
            this.labelExt1 = new RENBEBEX.Classes.Controls.LabelExt();
            this.txtAccount = new RENBEBEX.Classes.Controls.TextBoxExt();
            this.SuspendLayout();
            // 
            // pictLogo
            // 
            this.pictLogo.ImageName = "ImageSigmaCare_84.png";
            this.pictLogo.Location = new System.Drawing.Point(4, 4);
            this.pictLogo.Name = "pictLogo";
            this.pictLogo.Size = new System.Drawing.Size(84, 45);
            this.pictLogo.TabIndex = 0;
            // 
            // btnDefaults
            // 
            this.btnDefaults.Location = new System.Drawing.Point(136, 8);
            this.btnDefaults.Name = "btnDefaults";
            this.btnDefaults.Size = new System.Drawing.Size(100, 24);
            this.btnDefaults.TabIndex = 1;
            this.btnDefaults.Text = "Use Defaults";
            this.btnDefaults.Click += new System.EventHandler(this.btnDefaults_Click);
            // 
            // lblServerURL
            // 
            this.lblServerURL.Location = new System.Drawing.Point(8, 56);
            this.lblServerURL.Name = "lblServerURL";
            this.lblServerURL.Size = new System.Drawing.Size(54, 16);
            this.lblServerURL.TabIndex = 2;
            this.lblServerURL.Text = "Server:";
            // 
            // txtServerURL
            // 
            this.txtServerURL.Location = new System.Drawing.Point(60, 52);
            this.txtServerURL.Name = "txtServerURL";
            this.txtServerURL.Size = new System.Drawing.Size(172, 21);
            this.txtServerURL.TabIndex = 3;
            // 
            // lblServerRoot
            // 
            this.lblServerRoot.Location = new System.Drawing.Point(6, 80);
            this.lblServerRoot.Name = "lblServerRoot";
            this.lblServerRoot.Size = new System.Drawing.Size(54, 16);
            this.lblServerRoot.TabIndex = 4;
            this.lblServerRoot.Text = "Root:";
            // 
            // txtServerRoot
            // 
            this.txtServerRoot.Location = new System.Drawing.Point(60, 76);
            this.txtServerRoot.Name = "txtServerRoot";
            this.txtServerRoot.Size = new System.Drawing.Size(172, 21);
            this.txtServerRoot.TabIndex = 5;
            // 
            // chkSuppressSecuredTransport
            // 
            this.chkSuppressSecuredTransport.Location = new System.Drawing.Point(56, 124);
            this.chkSuppressSecuredTransport.Name = "chkSuppressSecuredTransport";
            this.chkSuppressSecuredTransport.Size = new System.Drawing.Size(176, 16);
            this.chkSuppressSecuredTransport.TabIndex = 6;
            this.chkSuppressSecuredTransport.Text = "Use http instead of https?";
            // 
            // chkSuppressVersionCheck
            // 
            this.chkSuppressVersionCheck.Location = new System.Drawing.Point(56, 140);
            this.chkSuppressVersionCheck.Name = "chkSuppressVersionCheck";
            this.chkSuppressVersionCheck.Size = new System.Drawing.Size(176, 16);
            this.chkSuppressVersionCheck.TabIndex = 7;
            this.chkSuppressVersionCheck.Text = "Suppress Version Check?";
            // 
            // btnCancel
            // 
            this.btnCancel.Location = new System.Drawing.Point(4, 160);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(100, 24);
            this.btnCancel.TabIndex = 8;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnSave
            // 
            this.btnSave.Location = new System.Drawing.Point(136, 160);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(100, 24);
            this.btnSave.TabIndex = 9;
            this.btnSave.Text = "Save";
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // labelExt1
            // 
            this.labelExt1.Location = new System.Drawing.Point(6, 104);
            this.labelExt1.Name = "labelExt1";
            this.labelExt1.Size = new System.Drawing.Size(54, 16);
            this.labelExt1.TabIndex = 10;
            this.labelExt1.Text = "Account:";
            // 
            // txtAccount
            // 
            this.txtAccount.Location = new System.Drawing.Point(60, 100);
            this.txtAccount.Name = "txtAccount";
            this.txtAccount.Size = new System.Drawing.Size(172, 21);
            this.txtAccount.TabIndex = 11;
            // 
            // frmSetup
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.ClientSize = new System.Drawing.Size(240, 268);
            this.Controls.Add(this.labelExt1);
            this.Controls.Add(this.txtAccount);
            this.Controls.Add(this.lblServerRoot);
            this.Controls.Add(this.txtServerRoot);
            this.Controls.Add(this.chkSuppressVersionCheck);
            this.Controls.Add(this.pictLogo);
            this.Controls.Add(this.btnDefaults);
            this.Controls.Add(this.btnSave);
            this.Controls.Add(this.chkSuppressSecuredTransport);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.txtServerURL);
            this.Controls.Add(this.lblServerURL);
            this.Menu = this.mainMenu1;
            this.Name = "frmSetup";
            this.Text = "SigmaCare Setup";
            this.Load += new System.EventHandler(this.frmSetup_Load);
            this.ResumeLayout(false);

		}
		#endregion
		
		#region frmSetup
		public frmSetup()
		{
			InitializeComponent();
		}
		#endregion
		
		#region frmSetup_Load
		private void frmSetup_Load(object sender, System.EventArgs e)
		{
		    txtServerURL.Text = RENBEBEX.Classes.Setup.ServerURL;
		    string sRoot = RENBEBEX.Classes.Setup.ServerSharedRoot;
            // Strips at most one slash from each end for display, so "/shared/" shows as "shared"
            // and "//shared" shows as "/shared".
            if (sRoot.StartsWith("/"))
                sRoot = sRoot.Substring(1);
            if (sRoot.EndsWith("/"))
                sRoot = sRoot.Substring(0, sRoot.Length - 1);
            txtServerRoot.Text = sRoot;
            txtAccount.Text = RENBEBEX.Classes.Setup.Account_Code;
            chkSuppressSecuredTransport.Checked = RENBEBEX.Classes.Setup.SuppressSecuredTransport;
		    chkSuppressVersionCheck.Checked = RENBEBEX.Classes.Setup.SuppressVersionCheck;
		    // Puts the caret in the server box so editing starts at the first field.
		    txtServerURL.Focus();
		}
		#endregion

		#region event handlers
		#region btnCancel_Click
		private void btnCancel_Click(object sender, System.EventArgs e)
		{
			Close();
		}
		#endregion

		#region btnDefaults_Click
		private void btnDefaults_Click(object sender, System.EventArgs e)
		{
		    txtServerURL.Text = RENBEBEX.Classes.Setup.DefaultServerURL;
		    txtServerRoot.Text = RENBEBEX.Classes.Setup.DefaultServerSharedRoot;
		    // The account field is refilled with the current Account_Code rather than a default
		    // value.
		    txtAccount.Text = RENBEBEX.Classes.Setup.Account_Code;
            chkSuppressSecuredTransport.Checked = RENBEBEX.Classes.Setup.DefaultSuppressSecuredTransport;
            chkSuppressVersionCheck.Checked = RENBEBEX.Classes.Setup.DefaultSuppressVersionCheck;
		}
		#endregion

		#region btnSave_Click
		private void btnSave_Click(object sender, System.EventArgs e)
		{
		    string sRoot = txtServerRoot.Text;
		    // Restores the stored form of the root. "shared" and "shared/" both become "/shared",
		    // an empty root stays empty, and "/" becomes empty after the trailing slash is
		    // removed.
		    if (sRoot.Length > 0 && !sRoot.StartsWith("/"))
		        sRoot = "/" + sRoot;
		    if (sRoot.EndsWith("/"))
		        sRoot = sRoot.Substring(0, sRoot.Length - 1);
            RENBEBEX.Classes.Setup.SetString("ServerURL", txtServerURL.Text);
            RENBEBEX.Classes.Setup.SetString("ServerSharedRoot", sRoot);
            RENBEBEX.Classes.Setup.SetString("Account_Code", txtAccount.Text);
            // The flags are stored as Boolean.ToString text, that is "True" or "False".
            RENBEBEX.Classes.Setup.SetString("SuppressSecuredTransport", chkSuppressSecuredTransport.Checked.ToString());
            RENBEBEX.Classes.Setup.SetString("SuppressVersionCheck", chkSuppressVersionCheck.Checked.ToString());
		    // Write runs once, after all five values have been set, and then the form closes.
		    RENBEBEX.Classes.Setup.Write();
		    Close();
		}
		#endregion

		#endregion
	}
}
