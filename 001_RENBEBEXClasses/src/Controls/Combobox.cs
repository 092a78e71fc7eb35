/*
 * Enums for combo box text overflow and where its list is placed. The extra names share the value
 * of a base member.
 */
using System.Windows.Forms;

namespace RENBEBEX.Classes.Controls
{
	public enum ComboBoxOverflowStyle
	{
		Truncate = 1,
		Ellipsis = 2,
		/// <summary>
		/// Scrolling_List equals Ellipsis (2), so the two cannot be told apart at run time.
		/// </summary>
		Scrolling_List = Ellipsis
	}

	public enum ComboBoxListHPlacement
	{
		PinBoth,
		PinRight,
		PinLeft,
		Float,
		LeftComboLeft = PinLeft,
		LeftComboRight = PinRight,
		Right = PinRight,
		ListBoxDropLeftExtend = PinRight
	}

	public enum ComboBoxListVPlacement
	{
		PinBelow,
		PinAbove,
		Float,
		Below = PinBelow,
		BelowControl = PinBelow,
		Bottom = PinBelow,
		down = PinBelow,
		VTop = PinBelow,
		ListBoxDropDown = PinBelow,
		Automatic = PinBelow,
		AbovePreferred = PinBelow,
		Above = PinAbove,
		Top = PinAbove
	}
}
