using System;
using System.Drawing;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Controls
{
    /// <summary>
    /// Strip showing one drug: its DUR icon, its formulary icon, its description and an info
    /// icon. A tap on an icon asks DrugData for the DUR alert, the formulary status or the drug
    /// information. Nothing is drawn while DrugData is null.
    /// </summary>
    public class DrugBar : Control
    {
        /// <summary>
        /// Passed to IDrugBarData.DisplayDURInfo: None asks before opening the DUR details,
        /// SkipMsgBox opens them at once, MsgBoxOnly shows the alert text alone.
        /// </summary>
        public enum MsgBoxTypes
        {
            None,
            SkipMsgBox,
            MsgBoxOnly
        }

        private const int IconSize = 15;
        private const int AreaDUR = 0, AreaForm = 1, AreaText = 2, AreaInfo = 3;

        private IDrugBarData m_DrugData;
        private int m_MsgBoxType;
        private int iMouseDownArea = -1;

        public DrugBar()
        {
            SetStyle(ControlStyles.ResizeRedraw, true);
            this.BackColor = Color.White;
            this.Font = new Font("Tahoma", 8.25F, FontStyle.Bold);
            this.Size = new Size(232, 20);
        }

        public IDrugBarData DrugData
        {
            get { return m_DrugData; }
            set { m_DrugData = value; Invalidate(); }
        }

        public int MsgBoxType
        {
            get { return m_MsgBoxType; }
            set { m_MsgBoxType = value; }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (m_DrugData != null)
            {
                DrawIcon(e.Graphics, m_DrugData.GetDURIcon(), 2);
                // The order's own DAW flag picks the formulary icon.
                DrawIcon(e.Graphics, m_DrugData.GetFormIcon(true), IconSize + 4);
                Rectangle area = new Rectangle(2 * IconSize + 6, 0, Width - 3 * IconSize - 9, Height);
                LabelExt.DrawText(e.Graphics, m_DrugData.GetDrugDesc(), Font, ForeColor, area, ContentAlignmentExt.MiddleLeft, TextOverflowStyles.Ellipsis);
                DrawIcon(e.Graphics, "IconInfo.gif", Width - IconSize - 2);
            }
            LabelExt.DrawBorder(e.Graphics, this, Color.Gray);
            base.OnPaint(e);
        }

        private void DrawIcon(Graphics g, string strImageName, int x)
        {
            Bitmap bmp = ImageLoader.GetBitmap(strImageName);
            if (bmp != null)
            {
                g.DrawImage(bmp, new Rectangle(x, (Height - IconSize) / 2, IconSize, IconSize), 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel, Helper.TransparentImageAttr);
            }
        }

        private int AreaAt(int x)
        {
            if (x < IconSize + 4) return AreaDUR;
            if (x < 2 * IconSize + 6) return AreaForm;
            if (x >= Width - IconSize - 3) return AreaInfo;
            return AreaText;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            iMouseDownArea = AreaAt(e.X);
        }

        /// <summary>
        /// An icon acts only when the press and the release are both on it.
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            int iArea = ClientRectangle.Contains(e.X, e.Y) ? AreaAt(e.X) : -1;
            bool bSameArea = (iArea == iMouseDownArea);
            iMouseDownArea = -1;
            if (m_DrugData == null || !bSameArea)
            {
                return;
            }
            switch (iArea)
            {
                case AreaDUR:
                    m_DrugData.DisplayDURInfo(FindForm(), m_MsgBoxType);
                    break;
                case AreaForm:
                    m_DrugData.DisplayFormInfo(FindForm());
                    break;
                case AreaInfo:
                    m_DrugData.DisplayDrugInfo(FindForm());
                    break;
            }
        }
    }
}
