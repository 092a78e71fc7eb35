/*
 * Draws a header strip for a resident and turns taps on it into calls for that resident's
 * information. The resident is ResidentOverride when set, else the shared current resident, and
 * OnPaint and OnMouseUp both resolve it through Resident. Two icon slots sit at the right edge,
 * and the tap handler tests matching x ranges, so the drawing and the hit areas must change
 * together.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Controls
{
    /// <summary>
    /// Header strip with the current resident's name, an allergy mark when the allergy flag is
    /// set and the resident's medical alert icons at the right. A tap opens the resident's
    /// information on the tab under it: Allergy on the mark, MedicalAlerts on the icons, General
    /// elsewhere.
    /// </summary>
    public class ResidentBar : Control
    {
        private const int IconSize = 15;
        private const string AllergyIcon = "square_red|letter_white_A";

        /// <summary>
        /// Static, so one assignment reaches every bar without an override; while it is null those
        /// bars draw only their border.
        /// </summary>
        private static IResidentBarData m_CurrentResident;

        private IResidentBarData m_ResidentOverride;
        private int m_LabelLeft = 8;
        /// <summary>
        /// When set, OnMouseUp returns at once and taps open nothing.
        /// </summary>
        private bool m_DisableResidentInfo;
        private bool m_AutoFocus = true;

        public ResidentBar()
        {
            // Not selectable, so a tap moves the focus only when AutoFocus asks for it.
            SetStyle(ControlStyles.Selectable, false);
            SetStyle(ControlStyles.ResizeRedraw, true);
            this.BackColor = Color.White;
            this.Font = new Font("Tahoma", 8.25F, FontStyle.Bold);
            this.Bounds = new Rectangle(4, 4, 232, 20);
        }

        /// <summary>
        /// Every bar without a ResidentOverride shows this resident. Bars already shown are not
        /// repainted here; their forms invalidate them.
        /// </summary>
        public static void SetCurrentResident(IResidentBarData resident)
        {
            m_CurrentResident = resident;
        }

        public IResidentBarData ResidentOverride
        {
            get { return m_ResidentOverride; }
            set { m_ResidentOverride = value; Invalidate(); }
        }

        public int LabelLeft
        {
            get { return m_LabelLeft; }
            set { m_LabelLeft = value; Invalidate(); }
        }

        public bool DisableResidentInfo
        {
            get { return m_DisableResidentInfo; }
            set { m_DisableResidentInfo = value; }
        }

        public bool AutoFocus
        {
            get { return m_AutoFocus; }
            set { m_AutoFocus = value; }
        }

        public string Resident_ID
        {
            get { return (Resident == null) ? "" : Resident.GetResidentID(); }
        }

        private IResidentBarData Resident
        {
            get { return (m_ResidentOverride != null) ? m_ResidentOverride : m_CurrentResident; }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            IResidentBarData resident = Resident;
            if (resident != null)
            {
                // The text leaves room for both icon slots: at the default width of 232 and
                // LabelLeft 8, the area is 232 - 36 - 8 = 188 pixels wide.
                Rectangle area = new Rectangle(m_LabelLeft, 0, Width - 2 * (IconSize + 3) - m_LabelLeft, Height);
                LabelExt.DrawText(e.Graphics, resident.GetResidentName(), Font, ForeColor, area, ContentAlignmentExt.MiddleLeft, TextOverflowStyles.Ellipsis);
                // The allergy mark takes the left slot, at x = Width - 34, which is 198 at the
                // default width.
                if (resident.GetResidentAllergyFlag() != 0)
                {
                    DrawIcon(e.Graphics, AllergyIcon, Width - 2 * (IconSize + 2));
                }
                // The same string decides whether the right slot is drawn and is passed on as the
                // icon to build.
                if (!string.IsNullOrEmpty(resident.GetResidentMedicalAlerts()))
                {
                    DrawIcon(e.Graphics, resident.GetResidentMedicalAlerts(), Width - (IconSize + 2));
                }
            }
            LabelExt.DrawBorder(e.Graphics, this, Color.Gray);
            base.OnPaint(e);
        }

        private void DrawIcon(Graphics g, string strIcon, int x)
        {
            // A bitmap is built for each icon on each paint and disposed once drawn.
            using (Bitmap bmp = MedicalAlert2.BuildBitmap(strIcon, new Size(IconSize, IconSize), BackColor, false))
            {
                g.DrawImage(bmp, x, (Height - IconSize) / 2);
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

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (m_DisableResidentInfo || Resident == null || !ClientRectangle.Contains(e.X, e.Y))
            {
                return;
            }
            ResidentInfoTabs tab = ResidentInfoTabs.General;
            // At 232 wide, x from 215 on picks MedicalAlerts, 198 to 214 picks Allergy, and
            // anything further left picks General, whether or not an icon is drawn there.
            if (e.X >= Width - (IconSize + 2))
            {
                tab = ResidentInfoTabs.MedicalAlerts;
            }
            else if (e.X >= Width - 2 * (IconSize + 2))
            {
                tab = ResidentInfoTabs.Allergy;
            }
            Resident.DisplayResidentInfo(FindForm(), tab);
        }
    }
}
