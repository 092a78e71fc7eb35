/*
 * Image column whose per-row value comes straight from one cell: RetrieveExternal returns the cell
 * at iColumnPointer as text, or an empty string when that cell is null.
 */
using System.Drawing;
using System.Windows.Forms;

using RENBEBEX.Classes.Table;

namespace RENBEBEX.Classes.Table
{
	public class ColumnImageSimple : ColumnImageRowBased
	{
		public int iColumnPointer;

		public ColumnImageSimple()
		{
		}

		public ColumnImageSimple(string strColumnName, Size DesiredSize, int iColumnPointer)
			: base (strColumnName, DesiredSize)
		{
			this.iColumnPointer = iColumnPointer;
		}


		public override string RetrieveExternal(Row row)
		{
			return Helper.ConvString(row[iColumnPointer], string.Empty);
		}

	}
}
