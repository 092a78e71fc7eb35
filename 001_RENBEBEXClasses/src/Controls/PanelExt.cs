using System;
using System.Drawing;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Controls
{
    /// <summary>
    /// Panel that draws its own border in BorderColor and can take the focus and the arrow,
    /// page and Return keys, so ListBoxExt can use it as its drawing surface. A Transparent panel
    /// skips its background, leaving all drawing to the Paint handlers.
    /// </summary>
    public class PanelExt : Panel
    {
        private BorderStyle m_BorderStyle = BorderStyle.None;
        private Color m_BorderColor = Color.Gray;
        private bool m_Transparent;
        private bool m_AutoFocus = true;

        public PanelExt()
        {
            SetStyle(ControlStyles.Selectable | ControlStyles.ResizeRedraw, true);
        }

        /// <summary>
        /// Hides the Panel border, which the system would draw in black; this one is painted.
        /// </summary>
        public new BorderStyle BorderStyle
        {
            get { return m_BorderStyle; }
            set { m_BorderStyle = value; Invalidate(); }
        }

        public Color BorderColor
        {
            get { return m_BorderColor; }
            set { m_BorderColor = value; Invalidate(); }
        }

        public bool Transparent
        {
            get { return m_Transparent; }
            set { m_Transparent = value; Invalidate(); }
        }

        public bool AutoFocus
        {
            get { return m_AutoFocus; }
            set { m_AutoFocus = value; }
        }

        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode)
            {
                case Keys.Up:
                case Keys.Down:
                case Keys.Left:
                case Keys.Right:
                case Keys.Prior:
                case Keys.Next:
                case Keys.Return:
                    return true;
            }
            return base.IsInputKey(keyData);
        }

        protected override void OnPaintBackground(PaintEventArgs e)
        {
            if (!m_Transparent)
            {
                base.OnPaintBackground(e);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (m_BorderStyle != BorderStyle.None)
            {
                LabelExt.DrawBorder(e.Graphics, this, m_BorderColor);
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (m_AutoFocus)
            {
                Focus();
            }
            base.OnMouseDown(e);
        }
    }
}
