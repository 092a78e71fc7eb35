/*
 * Borderless WinForms dialog that draws its own frame: the constructor removes the system border,
 * OnPaint paints a caption strip with the form's Text and outlines the client area, and CenterForm
 * places the form on the primary screen.
 */
namespace RENBEBEX.Classes.Controls
{
    using System.Windows.Forms;
    using System.Drawing;

    public class DialogBoxExt : Form
    {
        private System.Windows.Forms.FormBorderStyle m_fbsFormBorderStyle;


        public DialogBoxExt()
        {
            base.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
        }

        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        /// <summary>
        /// Any value other than None is recorded as FixedSingle, so the getter only ever returns
        /// None or FixedSingle; the field starts as None, the enum's default value.
        /// </summary>
        public new FormBorderStyle FormBorderStyle {
            get
            {
                return m_fbsFormBorderStyle;
            }
            set
            {
                if (value != FormBorderStyle.None)
                {
                    m_fbsFormBorderStyle = FormBorderStyle.FixedSingle;
                }
                else
                {
                    m_fbsFormBorderStyle = FormBorderStyle.None;
                }
            }
        }

        protected void CenterForm()
        {
            Rectangle rcScreen = Screen.PrimaryScreen.Bounds;
            // Centers against the full primary-screen bounds, not the working area: for a
            // 1920x1080 screen and a 400x300 form, left = 760 and top = 390. A form larger than
            // the screen gets negative coordinates.
            int left = (rcScreen.Width - this.Width) / 2;
            int top = (rcScreen.Height - this.Height) / 2;
            this.Location = new Point(left, top);
       }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);

            Brush   brushText = new SolidBrush(System.Drawing.SystemColors.ActiveCaptionText);
            Brush   brushBG = new SolidBrush(System.Drawing.SystemColors.ActiveCaption);
            Pen     penBorder = new Pen(System.Drawing.SystemColors.WindowFrame);

            // Draw boxes for top info
            e.Graphics.FillRectangle(brushBG, 0, 0, this.Width - 1, 24);
            // The strip covers rows 0 through 24, and the text is drawn at (5,5) inside it.
            e.Graphics.DrawRectangle(penBorder, 0, 0, this.Width - 1, 24);

            // Draw the transaction name
            Font fonText = new Font("Tahoma", 9, FontStyle.Bold);
            e.Graphics.DrawString(this.Text, fonText, brushText, 5, 5);

            // Draw a boundary around the form
            e.Graphics.DrawRectangle(penBorder, 0, 0, this.Width - 1, this.Height - 1);
        }
    }
}
