/*
 * Picks the text color for a simple text column per row: a row whose value at index 8 reads "1" is
 * drawn blue, otherwise the column's own fore color is used, or the drawing state's current color
 * when none is set.
 */
using System.Drawing;


namespace RENBEBEX.Classes.Table
{
    public class ColumnTextSimpleRowTextColor : ColumnTextSimple
    {
        public ColumnTextSimpleRowTextColor(string strColumnName, int iColumnPointer, int ColumnWidth)
            : base(strColumnName, iColumnPointer, ColumnWidth)
        {

        }

        public ColumnTextSimpleRowTextColor(string strColumnName, int iColumnPointer)
            : base(strColumnName, iColumnPointer)
            
        {

        }

        


        protected override System.Drawing.Color GetForeColor(IColumnDrawState DrawState, Row row)
        {

            object val = row[8];
        
            // Compares the text form, so any value whose ToString gives "1" turns the row blue,
            // overriding the column's color.
            if (val != null && val.ToString() == "1")
            { return System.Drawing.Color.Blue; }
                

            // Color.Empty marks that no column color was set.
            if (m_ForeColor == Color.Empty)
            {
                return DrawState.GetCurrentForeColor();
            }

            
            return m_ForeColor;
        }

    }
}
