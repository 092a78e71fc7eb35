/*
 * A table row is a list of cell strings with an indexer that tolerates positions past the end,
 * plus a column set and a selectable flag; RowMessage is a single-cell, non-selectable row with
 * its own one-column set for showing a message.
 */
namespace RENBEBEX.Classes.Table
{
    using System;
    using System.Collections.Generic;
    using System.Text;

	using RENBEBEX.Classes;

    public class Row : List<string>
    {

        public enum ResidentStatuses { Active = 0 }

        public Columns Columns;
        public bool Selectable = true;

        public Row(int iNumColumns)
            : base(iNumColumns)
        {
        }

        public string this[int iColumnPointer]
        {
            get
            {
                // Reading past the end returns null instead of throwing: a row with 2 cells
                // returns null for index 5.
                if (this.Count <= iColumnPointer)
                {
                    return null;
                }
                return base[iColumnPointer];
            }
            set
            {
                // Writing past the end pads with nulls first: setting index 4 on a 2-cell row adds
                // three nulls, giving 5 cells.
                while (this.Count <= iColumnPointer)
                {
                    this.Add(null);
                }
                base[iColumnPointer] = value;
            }
        }

        public override string ToString()
        {
            StringBuilder builder = new StringBuilder(0x200);
            for (int i = 0; i < this.Count; i++)
            {
                if (i > 0)
                {
                    builder.Append(", ");
                }
                // Cells are joined with ", ", and null cells add nothing.
                builder.Append(this[i]);
            }
            return builder.ToString();
        }
    }

	public class RowMessage : Row
	{
		public RowMessage(string strColumnName, int iColumnWidth, string strMessage) : base(1)
		{
			this.Selectable = false;
			this[0] = strMessage;
			this.Columns = new Columns();
			this.Columns.Add(new ColumnTextSimple(strColumnName, 0));
			this.Columns[0].ColumnWidth = iColumnWidth;
		}
	}
}
