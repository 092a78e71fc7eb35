using System;
using System.Drawing;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Controls
{
    /// <summary>
    /// Owner-drawn label. The text is placed by TextAlignment inside the border and margins and
    /// cut, ended with "..." or wrapped by TextOverflowStyle. A tap on text ended with "..." shows
    /// it whole in a message box titled Desc, as ComboBoxExt does.
    /// </summary>
    public class LabelExt : Control
    {
        private BorderStyle m_BorderStyle = BorderStyle.None;
        private Color m_BorderColor = Color.Gray;
        private ContentAlignmentExt m_TextAlignment = ContentAlignmentExt.TopLeft;
        private TextOverflowStyles m_TextOverflowStyle = TextOverflowStyles.Truncate;
        private string m_Desc = "";
        private bool m_AutoFocus = true;
        private int m_MarginTop, m_MarginBottom, m_MarginLeft, m_MarginRight;
        private bool m_EllipsisShown;

        public LabelExt()
        {
            // Not selectable, so a tap moves the focus only when AutoFocus asks for it.
            SetStyle(ControlStyles.Selectable, false);
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
            TabStop = false;
        }

        public BorderStyle BorderStyle
        {
            get { return m_BorderStyle; }
            set { m_BorderStyle = value; Invalidate(); }
        }

        public Color BorderColor
        {
            get { return m_BorderColor; }
            set { m_BorderColor = value; Invalidate(); }
        }

        public ContentAlignmentExt TextAlignment
        {
            get { return m_TextAlignment; }
            set { m_TextAlignment = value; Invalidate(); }
        }

        public TextOverflowStyles TextOverflowStyle
        {
            get { return m_TextOverflowStyle; }
            set { m_TextOverflowStyle = value; Invalidate(); }
        }

        public string Desc
        {
            get { return m_Desc; }
            set { m_Desc = (value == null) ? "" : value; }
        }

        public bool AutoFocus
        {
            get { return m_AutoFocus; }
            set { m_AutoFocus = value; }
        }

        public int MarginTop { get { return m_MarginTop; } set { m_MarginTop = value; Invalidate(); } }
        public int MarginBottom { get { return m_MarginBottom; } set { m_MarginBottom = value; Invalidate(); } }
        public int MarginLeft { get { return m_MarginLeft; } set { m_MarginLeft = value; Invalidate(); } }
        public int MarginRight { get { return m_MarginRight; } set { m_MarginRight = value; Invalidate(); } }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            int iBorder = (m_BorderStyle == BorderStyle.None) ? 0 : 1;
            Rectangle area = new Rectangle(iBorder + m_MarginLeft, iBorder + m_MarginTop,
                Width - 2 * iBorder - m_MarginLeft - m_MarginRight, Height - 2 * iBorder - m_MarginTop - m_MarginBottom);
            m_EllipsisShown = DrawText(e.Graphics, Text, Font, ForeColor, area, m_TextAlignment, m_TextOverflowStyle);
            if (iBorder > 0)
            {
                DrawBorder(e.Graphics, this, m_BorderColor);
            }
            base.OnPaint(e);
        }

        protected override void OnClick(EventArgs e)
        {
            if (m_AutoFocus)
            {
                Focus();
            }
            if (m_EllipsisShown)
            {
                MessageBox.Show(Text, (m_Desc == "") ? "Expanded View" : m_Desc);
            }
            base.OnClick(e);
        }

        /// <summary>
        /// Draws text into area, clipped to it. Truncate and Ellipsis keep one line per line
        /// break; Wrap breaks lines at words. Returns true when Ellipsis had to cut the text and
        /// end it with "...".
        /// </summary>
        internal static bool DrawText(Graphics g, string strText, Font font, Color color, Rectangle area,
            ContentAlignmentExt alignment, TextOverflowStyles overflow)
        {
            bool bCut = false;
            using (StringFormat format = new StringFormat())
            using (SolidBrush brush = new SolidBrush(color))
            {
                format.Alignment = (StringAlignment)((int)alignment % 3);
                format.LineAlignment = (StringAlignment)((int)alignment / 3);
                if (overflow == TextOverflowStyles.Wrap)
                {
                    // Whole lines only, but the first line, clipped, where the area is lower than one.
                    if (area.Height >= font.GetHeight(g)) format.FormatFlags = StringFormatFlags.LineLimit;
                }
                else
                {
                    format.FormatFlags = StringFormatFlags.NoWrap;
                    // The text is shortened by hand, as the Mono drawing library ignores
                    // StringTrimming on unwrapped text.
                    if (overflow == TextOverflowStyles.Ellipsis && g.MeasureString(strText, font).Width > area.Width)
                    {
                        bCut = true;
                        int iLength = strText.Length;
                        while (iLength > 0 && g.MeasureString(strText.Substring(0, iLength) + "...", font).Width > area.Width)
                        {
                            iLength--;
                        }
                        strText = strText.Substring(0, iLength) + "...";
                    }
                }
                g.DrawString(strText, font, brush, area, format);
            }
            return bCut;
        }

        internal static void DrawBorder(Graphics g, Control control, Color color)
        {
            using (Pen pen = new Pen(color))
            {
                g.DrawRectangle(pen, 0, 0, control.Width - 1, control.Height - 1);
            }
        }
    }
}
