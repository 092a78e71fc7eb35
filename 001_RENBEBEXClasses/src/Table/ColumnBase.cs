using System.Drawing;

namespace RENBEBEX.Classes.Table
{
	/// <summary>
	/// One column of a table: its width, how it draws a row's cell and its mouse events.
	/// </summary>
	public abstract class ColumnBase
	{
		public enum Alignment { Left, Right }
		public enum HorizontalAlignment { LEFT, RIGHT }

		public string strColumnName;
		public int ColumnWidth;
		protected Columns Owner;

		public event ColumnMouseEventHandler ColumnMouseEvent;
		public event ColumnMouseEventHandler MouseEvent;

		protected ColumnBase(string strColumnName, int iColumnWidth)
		{
			this.strColumnName = strColumnName;
			this.ColumnWidth = iColumnWidth;
		}

		public void AddToOwner(Columns owner)
		{
			Owner = owner;
		}

		/// <summary>
		/// Draws this column of the current row; false stops the columns to its right.
		/// </summary>
		public abstract bool Draw(IColumnDrawState DrawState, Graphics Graphics, Rectangle DrawArea, int iColumnPointer);

		public virtual string RetrieveExternal(List list, int iRowPointer, Row row)
		{
			return null;
		}

		public virtual string RetrieveExternal(IColumnDrawState DrawState)
		{
			return RetrieveExternal(DrawState.GetList(), DrawState.GetRowPointer(), DrawState.GetRow());
		}

		public void OnColumnMouseEvent(object sender, ColumnMouseEventArgs e)
		{
			if (ColumnMouseEvent != null)
			{
				ColumnMouseEvent(sender, e);
			}
			if (MouseEvent != null)
			{
				MouseEvent(sender, e);
			}
		}
	}
}
