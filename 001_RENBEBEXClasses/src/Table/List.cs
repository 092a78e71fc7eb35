using System.Collections.Generic;

namespace RENBEBEX.Classes.Table
{
	/// <summary>
	/// A table: rows of cell strings, with the number of columns each row is meant to hold.
	/// </summary>
	public class List : List<Row>
	{
		public int iNumColumns;

		public List(int iNumColumns)
		{
			this.iNumColumns = iNumColumns;
		}

		public List(int iRowCapacity, int iNumColumns)
			: base(iRowCapacity)
		{
			this.iNumColumns = iNumColumns;
		}

		/// <summary>
		/// One column, one row per value.
		/// </summary>
		public List(string[] values)
			: this(values.Length, 1)
		{
			foreach (string value in values)
			{
				Row row = new Row(1);
				row.Add(value);
				Add(row);
			}
		}

		public void AddRange(List list)
		{
			base.AddRange(list);
		}
	}
}
