using System.Windows.Forms;
using RENBEBEX.Classes.Controls;
using System.Drawing;
using System.ComponentModel;

namespace RENBEBEX.Classes.Comm
{
    /// <summary>
    /// Summary description for frmConnectionTimeout.
    /// </summary>
    public partial class frmConnectionTimeout : RENBEBEX.Classes.Controls.FormExt
    {
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }


        /// <summary>
        ///		Required method for Designer support - do not modify
        ///		the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.pictLogo = new RENBEBEX.Classes.Controls.PictureBoxExt();
            this.lblMessage = new RENBEBEX.Classes.Controls.LabelExt();
            this.btnCancel = new RENBEBEX.Classes.Controls.ButtonExt();
            this.btnExit = new RENBEBEX.Classes.Controls.ButtonExt();
            this.pbTimeout = new System.Windows.Forms.ProgressBar();
            this.lblTimeout = new RENBEBEX.Classes.Controls.LabelExt();
            this.tmrUpdate = new System.Windows.Forms.Timer();
            this.SuspendLayout();

            // 
            // pictLogo
            // 
            this.pictLogo.ImageName = "ImageZenleZa_84.png";
            this.pictLogo.Location = new System.Drawing.Point(8, 36);
            this.pictLogo.Name = "pictLogo";
            this.pictLogo.Size = new System.Drawing.Size(84, 45);
            this.pictLogo.TabIndex = 4;
            // 
            // lblMessage
            // 
            this.lblMessage.BackColor = System.Drawing.Color.LightGray;
            this.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblMessage.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap;
            this.lblMessage.Location = new System.Drawing.Point(96, 32);
            this.lblMessage.Name = "lblMessage";
            this.lblMessage.Size = new System.Drawing.Size(136, 100);
            this.lblMessage.TabIndex = 5;
            this.lblMessage.Text = "Your transaction is taking longer to complete than expected.\n\nWe apologize for the" +
                " inconvenience.";
            // 
            // btnCancel
            // 
            this.btnCancel.BackColor = System.Drawing.SystemColors.Control;
            this.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control;
            this.btnCancel.Location = new System.Drawing.Point(144, 220);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(92, 32);
            this.btnCancel.TabIndex = 7;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnExit
            // 
            this.btnExit.BackColor = System.Drawing.SystemColors.Control;
            this.btnExit.BackColorDisabled = System.Drawing.SystemColors.Control;
            this.btnExit.Location = new System.Drawing.Point(4, 220);
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new System.Drawing.Size(92, 32);
            this.btnExit.TabIndex = 6;
            this.btnExit.Text = "Exit";
            this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
            // 
            // pbTimeout
            // 
            this.pbTimeout.Location = new System.Drawing.Point(4, 160);
            this.pbTimeout.Maximum = 300;
            this.pbTimeout.Name = "pbTimeout";
            this.pbTimeout.Size = new System.Drawing.Size(228, 20);
            // 
            // lblTimeout
            // 
            this.lblTimeout.Location = new System.Drawing.Point(4, 144);
            this.lblTimeout.Name = "lblTimeout";
            this.lblTimeout.Size = new System.Drawing.Size(100, 16);
            this.lblTimeout.TabIndex = 8;
            this.lblTimeout.Text = "Timeout:";
            // 
            // tmrUpdate
            // 
            this.tmrUpdate.Tick += new System.EventHandler(this.tmrUpdate_Tick);
            // 
            // frmConnectionTimeout
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(240, 294);
            this.Controls.Add(this.lblTimeout);
            this.Controls.Add(this.pbTimeout);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnExit);
            this.Controls.Add(this.pictLogo);
            this.Controls.Add(this.lblMessage);
            this.Name = "frmConnectionTimeout";
            this.Text = "Transaction Timeout";
            this.ResumeLayout(false);
        }
        private System.ComponentModel.IContainer components;
        internal RENBEBEX.Classes.Controls.PictureBoxExt pictLogo;
        internal RENBEBEX.Classes.Controls.LabelExt lblMessage;
        private RENBEBEX.Classes.Controls.ButtonExt btnCancel;
        private RENBEBEX.Classes.Controls.ButtonExt btnExit;
        private System.Windows.Forms.ProgressBar pbTimeout;
        private RENBEBEX.Classes.Controls.LabelExt lblTimeout;
        private Transaction OriginalTrans;

        private System.Windows.Forms.Timer tmrUpdate;
    }
}
