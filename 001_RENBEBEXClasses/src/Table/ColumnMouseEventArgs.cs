/*
 * Carries a mouse event on a table column. It holds the button and position, the list, the row
 * index given as RowPointer, and the drawing context, default font and owning control. Cancel
 * starts false and handlers may set it.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Table {
public class ColumnMouseEventArgs: EventArgs { 
	public MouseButtons Button;
	public int X;
	public int Y;
	public List List;
	public int RowPointer;
	public bool Cancel;
	
	public Graphics Graphics;
	public Font FontDefault;
	public Control lbxControl;

	public ColumnMouseEventArgs(MouseButtons Button, int X, int Y, List List, int RowPointer, Graphics Graphics, Font FontDefault, Control lbxControl) {
		this.Button = Button;
		this.X = X;
		this.Y = Y;
		this.List = List;
		this.RowPointer = RowPointer;
		this.Graphics = Graphics;
		this.FontDefault = FontDefault;
		this.lbxControl = lbxControl;
		Cancel = false;
	}
}
}
