/*
 * An owner-drawn button whose press state lives in iMouseDown. OnMouseDown sets it, OnMouseMove
 * switches it as the pointer leaves or re-enters, and OnMouseUp clears it and clicks if the
 * release is inside. OnPaint reads that state, Enabled and Flash to pick one of three colour sets.
 * PerformOnClick wraps the focus move and the click handlers in the top-level FormExt's validation
 * suspend and resume when SuppressValidation is set. Each appearance setter calls Invalidate, so
 * changes repaint.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Controls
{
    /// <summary>
    /// Owner-drawn button. Back, fore and border colours follow the enabled, pressed and Flash
    /// states, and a press released inside raises Click, as in PictureBoxExt.
    /// </summary>
    public class ButtonExt : Control
    {
        private Color m_BackColorDisabled = SystemColors.Control;
        private Color m_BackColorDown = Color.FromArgb(127, 189, 221);
        private Color m_BorderColor = Color.Black;
        private Color m_BorderColorDisabled = Color.Gray;
        private Color m_BorderColorDown = Color.Black;
        private Color m_ForeColorDisabled = Color.Gray;
        private Color m_ForeColorDown = Color.Black;
        private BorderStyle m_BorderStyle = BorderStyle.FixedSingle;
        private ContentAlignmentExt m_TextAlignment = ContentAlignmentExt.MiddleCenter;
        private bool m_Flash;
        private bool m_SuppressValidation;
        /// <summary>
        /// 0 means not pressed, 1 means pressed with the pointer inside, and 2 means pressed with
        /// the pointer dragged outside. Only 1 paints the Down colours.
        /// </summary>
        protected int iMouseDown;

        public ButtonExt()
        {
            // Not selectable, so the focus moves only in PerformOnClick, after SuppressValidation
            // has suspended the form's validations.
            SetStyle(ControlStyles.Selectable, false);
            SetStyle(ControlStyles.ResizeRedraw, true);
            this.Font = new Font("Tahoma", 9F, FontStyle.Bold);
        }

        public Color BackColorDisabled { get { return m_BackColorDisabled; } set { m_BackColorDisabled = value; Invalidate(); } }
        public Color BackColorDown { get { return m_BackColorDown; } set { m_BackColorDown = value; Invalidate(); } }
        public Color BorderColor { get { return m_BorderColor; } set { m_BorderColor = value; Invalidate(); } }
        public Color BorderColorDisabled { get { return m_BorderColorDisabled; } set { m_BorderColorDisabled = value; Invalidate(); } }
        public Color BorderColorDown { get { return m_BorderColorDown; } set { m_BorderColorDown = value; Invalidate(); } }
        public Color ForeColorDisabled { get { return m_ForeColorDisabled; } set { m_ForeColorDisabled = value; Invalidate(); } }
        public Color ForeColorDown { get { return m_ForeColorDown; } set { m_ForeColorDown = value; Invalidate(); } }
        public BorderStyle BorderStyle { get { return m_BorderStyle; } set { m_BorderStyle = value; Invalidate(); } }
        public ContentAlignmentExt TextAlignment { get { return m_TextAlignment; } set { m_TextAlignment = value; Invalidate(); } }
        public bool Flash { get { return m_Flash; } set { m_Flash = value; Invalidate(); } }
        public bool SuppressValidation { get { return m_SuppressValidation; } set { m_SuppressValidation = value; } }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Invalidate();
        }

        protected override void OnEnabledChanged(EventArgs e)
        {
            base.OnEnabledChanged(e);
            Invalidate();
        }

        /// <summary>
        /// OnPaint fills the whole client rectangle itself, so the base background paint is
        /// skipped.
        /// </summary>
        protected override void OnPaintBackground(PaintEventArgs e) { }

        protected override void OnPaint(PaintEventArgs e)
        {
            Color colorBack = BackColor, colorFore = ForeColor, colorBorder = m_BorderColor;
            // Disabled wins over pressed and Flash. Flash shows the Down colours without any
            // press.
            if (!Enabled)
            {
                colorBack = m_BackColorDisabled; colorFore = m_ForeColorDisabled; colorBorder = m_BorderColorDisabled;
            }
            else if (iMouseDown == 1 || m_Flash)
            {
                colorBack = m_BackColorDown; colorFore = m_ForeColorDown; colorBorder = m_BorderColorDown;
            }
            using (SolidBrush brush = new SolidBrush(colorBack))
            {
                e.Graphics.FillRectangle(brush, 0, 0, Width, Height);
            }
            // For a 80x30 button with a border, the text area is (2, 1, 76, 28). The left edge
            // sits one pixel further in than the top.
            int iBorder = (m_BorderStyle == BorderStyle.None) ? 0 : 1;
            LabelExt.DrawText(e.Graphics, Text, Font, colorFore, new Rectangle(iBorder + 1, iBorder, Width - 2 * iBorder - 2, Height - 2 * iBorder), m_TextAlignment, TextOverflowStyles.Wrap);
            if (iBorder > 0)
            {
                LabelExt.DrawBorder(e.Graphics, this, colorBorder);
            }
            base.OnPaint(e);
        }

        protected override void OnClick(EventArgs e)
        {
            // A click arriving while a press is tracked is dropped. Mouse presses raise Click
            // through OnMouseUp instead.
            if (iMouseDown == 0)
            {
                PerformOnClick(e);
            }
        }

        protected void PerformOnClick(EventArgs e)
        {
            // form stays null unless SuppressValidation is set and the top-level control is a
            // FormExt. In that case focus and the click run with validations as usual.
            FormExt form = m_SuppressValidation ? TopLevelControl as FormExt : null;
            if (form != null)
            {
                form.SuspendValidations();
            }
            // The focus move comes between suspend and resume, so any validation it would trigger
            // is held off along with the click handlers.
            Focus();
            base.OnClick(e);
            if (form != null)
            {
                form.ResumeValidations();
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            iMouseDown = 1;
            Invalidate();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            // The release point is tested in client coordinates, so a release outside the button
            // gives no click.
            bool bClick = ClientRectangle.Contains(e.X, e.Y);
            // Cleared before the click so the button shows released while the handlers run.
            iMouseDown = 0;
            Invalidate();
            base.OnMouseUp(e);
            if (bClick)
            {
                // Update paints the released look at once, before the click handlers run on this
                // thread.
                Update();
                PerformOnClick(e);
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (iMouseDown != 0)
            {
                // Dragging off the button sets 2, which shows the normal colours, and dragging
                // back sets 1. The button repaints only when the state changes.
                int iMouseDownNew = ClientRectangle.Contains(e.X, e.Y) ? 1 : 2;
                if (iMouseDown != iMouseDownNew)
                {
                    iMouseDown = iMouseDownNew;
                    Invalidate();
                }
            }
            base.OnMouseMove(e);
        }
    }
}
