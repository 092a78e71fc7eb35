using System.Windows.Forms;

namespace RENBEBEX.Classes.Controls
{
	/// <summary>
	/// Values start at 1, matching the Truncate and Ellipsis numbers in TextOverflowStyles.
	/// </summary>
	public enum ComboBoxOverflowStyle
	{
		Truncate = 1,
		Ellipsis = 2,
	}

	public enum ComboBoxListHPlacement
	{
		PinBoth,
		PinRight,
		PinLeft,
		Float
	}

	public enum ComboBoxListVPlacement
	{
		PinBelow,
		PinAbove,
		Float
	}
}
