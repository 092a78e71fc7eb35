using System.Text;

namespace RENBEBEX.Classes.Comm
{
	/// <summary>
	/// One parameter of a transaction: its value (Internal) and how it is written on the wire.
	/// A response field's raw text is handed to the Internal setter, which parses it.
	/// </summary>
	public abstract class Param
	{
		public const char RowSeparator = '\u0002';
		public const char CellSeparator = '\u0003';

		public abstract object Internal { get; set; }

		public abstract void Write(ref StringBuilder buffer);
	}
}
