namespace RENBEBEX.Classes.Comm
{
	/// <summary>
	/// Field counts of the later transaction headers, given where a count is asked for.
	/// </summary>
	public enum HeaderVersion
	{
		Version2 = 2, Version3 = 3, Version5 = 5
	}
}
