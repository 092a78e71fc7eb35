using System;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Controls
{
    /// <summary>
    /// Clear overlay for a form. While locked it fills the form's client area beside its docked
    /// toolbar and takes the taps meant for the controls below. It paints nothing, so the form
    /// stays in view as it was last drawn.
    /// </summary>
    public class PanelLocker : Control
    {
        private bool bLocked;

        public PanelLocker()
        {
            SetStyle(ControlStyles.Selectable, false);
            TabStop = false;
            Dock = DockStyle.Fill;
            Visible = false;
        }

        public void SetParent(Form form)
        {
            Parent = form;
        }

        public void Lock()
        {
            bLocked = true;
            Visible = true;
        }

        public void Unlock()
        {
            bLocked = false;
            Visible = false;
        }

        /// <summary>
        /// Lets the form repaint what lies under the overlay, then covers it again if locked.
        /// </summary>
        public void RefreshParent()
        {
            if (Parent == null)
            {
                return;
            }
            Visible = false;
            Parent.Refresh();
            Visible = bLocked;
        }

        protected override void OnPaintBackground(PaintEventArgs e) { }

        protected override void OnPaint(PaintEventArgs e) { }
    }
}
