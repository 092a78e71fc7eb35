using System.Windows.Forms;

namespace RENBEBEX.Classes.Controls
{
    /// <summary>
    /// General is 0 and None is 3, so an unset ResidentInfoTabs reads as General, not None.
    /// Summary and MAR open the details on its first tab, General.
    /// </summary>
    public enum ResidentInfoTabs
    {
        General,
        Allergy,
        MedicalAlerts,
        None,
        Summary = General,
        MAR = General
    }

    public interface IResidentBarData
    {
        string GetResidentID();
        string GetResidentName();
        int GetResidentAllergyFlag();
        string GetResidentMedicalAlerts();
        void DisplayResidentInfo(Form FormCurrent, ResidentInfoTabs TabDesired);
    }
}
