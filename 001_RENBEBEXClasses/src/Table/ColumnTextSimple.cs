namespace RENBEBEX.Classes.Table
{
	/// <summary>
	/// A text column showing one cell of the row.
	/// </summary>
	public class ColumnTextSimple : ColumnTextRowBased
	{
		public enum Align { Left, Right }

		public int iColumnPointer;

		public ColumnTextSimple(string strColumnName, int iColumnPointer = 0, int iColumnWidth = 0)
			: base(strColumnName, iColumnWidth)
		{
			this.iColumnPointer = iColumnPointer;
		}

		public override string RetrieveExternal(Row row)
		{
			return row[iColumnPointer];
		}
	}
}
