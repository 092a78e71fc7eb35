/*
 * Draws the text that RetrieveExternal gives for the current row, in the column's Font and
 * ForeColor. When ForeColor is Color.Empty, it uses the draw state's current colour instead. Text
 * wider than the cell is wrapped inside it, cut short with "...", or drawn as it is, depending on
 * TextOverflowStyle. A null text draws nothing, and Draw always returns true, so it never stops
 * the columns to its right.
 */
using System.Drawing;
using RENBEBEX.Classes.Controls;

namespace RENBEBEX.Classes.Table
{
	/// <summary>
	/// A column that draws the text RetrieveExternal gives, in its own font and colour if set.
	/// </summary>
	public abstract class ColumnText : ColumnBase
	{
		public TextOverflowStyles TextOverflowStyle = TextOverflowStyles.Ellipsis;
		public Font Font = null;
		protected Color m_ForeColor = Color.Empty;

		protected ColumnText(string strColumnName, int iColumnWidth)
			: base(strColumnName, iColumnWidth)
		{
		}

		public Color ForeColor
		{
			get { return m_ForeColor; }
			set { m_ForeColor = value; }
		}

		protected virtual Color GetForeColor(IColumnDrawState DrawState, Row row)
		{
			if (m_ForeColor == Color.Empty)
			{
				return DrawState.GetCurrentForeColor();
			}
			return m_ForeColor;
		}

		/// <summary>
		/// Subclasses can override this to pick a colour from the row or its position in the list.
		/// </summary>
		protected virtual Color GetCurrentForeColor(IColumnDrawState DrawState, List list, int iRowPointer, Row row)
		{
			return GetForeColor(DrawState, row);
		}

		public override bool Draw(IColumnDrawState DrawState, Graphics Graphics, Rectangle DrawArea, int iColumnPointer)
		{
			List list = DrawState.GetList();
			int iRowPointer = DrawState.GetRowPointer();
			Row row = DrawState.GetRow();
			string strText = RetrieveExternal(list, iRowPointer, row);
			if (strText == null)
			{
				return true;
			}
			Font font = DrawState.GetCurrentFont(Font);
			using (SolidBrush brush = new SolidBrush(GetCurrentForeColor(DrawState, list, iRowPointer, row)))
			{
				// The rectangle overload of DrawString wraps the text inside DrawArea.
				if (TextOverflowStyle == TextOverflowStyles.Wrap)
				{
					Graphics.DrawString(strText, font, brush, DrawArea);
					return true;
				}
				// Drops one character at a time and measures again with "..." added. For example,
				// if "Acetaminophen..." is too wide, it tries "Acetaminophe..." next. If even
				// "..." alone does not fit, the loop ends at an empty string and only "..." is
				// drawn.
				if (TextOverflowStyle == TextOverflowStyles.Ellipsis && Graphics.MeasureString(strText, font).Width > DrawArea.Width)
				{
					while (strText.Length > 0 && Graphics.MeasureString(strText + "...", font).Width > DrawArea.Width)
					{
						strText = strText.Substring(0, strText.Length - 1);
					}
					strText += "...";
				}
				// The point overload does not clip, so under any other overflow style long text
				// runs past the cell.
				Graphics.DrawString(strText, font, brush, DrawArea.X, DrawArea.Y);
			}
			return true;
		}
	}
}
