/*
 * Carries a table parameter. The Internal setter either adopts a List as is or parses response
 * text into rows and cells, and Write joins them back with the same separators.
 */
using System.Text;
using RENBEBEX.Classes.Table;

namespace RENBEBEX.Classes.Comm
{
	/// <summary>
	/// A table in one parameter: rows joined by RowSeparator, cells by CellSeparator; empty text is
	/// zero rows.
	/// </summary>
	public class ParamList : Param
	{
		private List m_List;

		public ParamList(int iRowCapacity, int iNumColumns)
		{
			m_List = new List(iRowCapacity, iNumColumns);
		}

		public ParamList(int iNumColumns)
		{
			m_List = new List(iNumColumns);
		}

		public override object Internal
		{
			get { return m_List; }
			set
			{
				if (value is List)
				{
					m_List = (List)value;
					return;
				}
				// The new list takes its column count from the current one, which each constructor
				// sets.
				List list = new List(m_List.iNumColumns);
				string strText = value == null ? "" : value.ToString();
				if (strText != "")
				{
					foreach (string strRow in strText.Split(RowSeparator))
					{
						// One cell per piece between CellSeparators: "a", separator, "b" gives a
						// two-cell row.
						string[] strACells = strRow.Split(CellSeparator);
						Row row = new Row(strACells.Length);
						row.AddRange(strACells);
						list.Add(row);
					}
				}
				m_List = list;
			}
		}

		public override void Write(ref StringBuilder buffer)
		{
			for (int i = 0; i < m_List.Count; i++)
			{
				// Separators go only between rows, so an empty list writes nothing, which the
				// setter reads back as zero rows.
				if (i > 0)
				{
					buffer.Append(RowSeparator);
				}
				buffer.Append(string.Join(CellSeparator.ToString(), m_List[i].ToArray()));
			}
		}
	}
}
