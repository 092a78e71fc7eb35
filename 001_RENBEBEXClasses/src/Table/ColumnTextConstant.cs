namespace RENBEBEX.Classes.Table
{
	/// <summary>
	/// A text column showing the same text on every row.
	/// </summary>
	public class ColumnTextConstant : ColumnText
	{
		public string strText;

		public ColumnTextConstant(string strText, int iColumnWidth)
			: base(strText, iColumnWidth)
		{
			this.strText = strText;
		}

		public override string RetrieveExternal(List list, int iRowPointer, Row row)
		{
			return strText;
		}
	}
}
