namespace RENBEBEX.Classes.Comm
{
	/// <summary>
	/// Server programs addressed by the later call shapes of Transaction.
	/// </summary>
	public enum Program
	{
		Fac_Rx_DrugMast
	}
}
