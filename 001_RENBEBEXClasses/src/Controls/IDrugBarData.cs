/*
 * Declares what a drug bar can ask for: description, icon names, and the DUR, form and drug
 * details shown over a form.
 */
using System.Windows.Forms;

namespace RENBEBEX.Classes.Controls
{
    public interface IDrugBarData
    {
        string GetDrugDesc();
        string GetDURIcon();
        string GetFormIcon(bool UseRxDAW);
        void DisplayDURInfo(Form FormCurrent, int MsgBoxType);
        void DisplayFormInfo(Form FormCurrent);
        void DisplayDrugInfo(Form FormCurrent);
    }
}
