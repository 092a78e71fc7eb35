namespace RENBEBEX.Classes.Table
{
	/// <summary>
	/// The drug master table's row.
	/// </summary>
	public class Fac_Rx_DrugMast
	{
		public enum FieldNum { MedID, DrugDesc, GenericName, FormData, DURIcon, ClassID, NumFields }
	}
}
