/*
 * Wraps a single row index in an EventArgs object so event handlers can receive it.
 */
using System;
using System.Windows.Forms; 

namespace RENBEBEX.Classes.Controls
{
	public class ItemEventArgs : EventArgs
	{
		public	int		iRowPointer;

		public ItemEventArgs(int iRowPointer)
		{
			this.iRowPointer	= iRowPointer;
		}
	}
}
