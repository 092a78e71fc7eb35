/*
 * Abstract image column whose subclasses compute the external value from the row alone. Both
 * RetrieveExternal overrides, the one given a list, row pointer and row and the one given a draw
 * state, reduce to the abstract RetrieveExternal(Row). The list and pointer are dropped along the
 * way.
 */
using System.Collections.Generic;
using System.Drawing;

namespace RENBEBEX.Classes.Table
{
    public abstract class ColumnImageRowBased : RENBEBEX.Classes.Table.ColumnImage
    {
        public Image ReadyToUseImage = null;
        public ColumnImageRowBased()
            : base()
        {
        }
        public ColumnImageRowBased(string strColumnName)
            : base(strColumnName)
        {
        }
        public ColumnImageRowBased(string strColumnName, Size DesiredSize)
            : base(strColumnName, DesiredSize)
        {
        }
        public override string RetrieveExternal(List list, int iRowPointer, Row row)
        {
            return RetrieveExternal(row);
        }
        public override string RetrieveExternal(IColumnDrawState DrawState)
        {
            return RetrieveExternal(DrawState.GetRow());
        }

        abstract public string RetrieveExternal(Row row);

    }
}
