/*
 * Table drawing types: a row callback, a column mouse handler, and IColumnDrawState.
 * IColumnDrawState gives a column drawer the graphics, drawing area, gutter, font, colours, back
 * brush, highlight flag, list, row and row pointer. It also offers a way to set the row height.
 */
using System.Windows.Forms;
using System.Drawing;

namespace RENBEBEX.Classes.Table
{
    public delegate void RowEvent(Row rowIn);

    public delegate void ColumnMouseEventHandler(object sender, ColumnMouseEventArgs e);

    public interface IColumnDrawState
    {
        Graphics GetGraphics();
        Rectangle GetDrawArea();
        int GetGutter();
        Font GetCurrentFont(Font OverrideFont);
        Color GetCurrentForeColor();
        Color GetCurrentBackColor();
        SolidBrush GetCurrentBrushBack();
        bool IsHighlight();
        List GetList();
        Row GetRow();
        int GetRowPointer();
        bool SetRowHeight(int iNewRowHeight);
    }
}
