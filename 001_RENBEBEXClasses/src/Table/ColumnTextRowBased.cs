namespace RENBEBEX.Classes.Table
{
	/// <summary>
	/// A text column whose text depends on the row alone.
	/// </summary>
	public abstract class ColumnTextRowBased : ColumnText
	{
		protected ColumnTextRowBased(string strColumnName, int iColumnWidth)
			: base(strColumnName, iColumnWidth)
		{
		}

		public override string RetrieveExternal(List list, int iRowPointer, Row row)
		{
			return RetrieveExternal(row);
		}

		public abstract string RetrieveExternal(Row row);
	}
}
