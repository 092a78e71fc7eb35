/*
 * Draws a row's cell as a bitmap centred in the cell. GetImage turns the text that
 * RetrieveExternal gives for the row into a bitmap through ImageLoader. Draw then scales that
 * bitmap to DesiredSize when it is set, and otherwise keeps the bitmap's own size. A null or empty
 * name draws nothing, and Draw always returns true, so it never stops the columns to its right.
 */
using System.Drawing;

namespace RENBEBEX.Classes.Table
{
	/// <summary>
	/// A column that shows an image, by default the one whose file name RetrieveExternal gives.
	/// </summary>
	public abstract class ColumnImage : ColumnBase
	{
		/// <summary>
		/// Empty means each image is drawn at its own size; the size-taking constructor also makes
		/// its width the column width.
		/// </summary>
		public Size DesiredSize = Size.Empty;

		public ColumnImage()
			: this("")
		{
		}

		/// <summary>
		/// Without a size the column is 16 pixels wide.
		/// </summary>
		public ColumnImage(string strColumnName)
			: base(strColumnName, 16)
		{
		}

		public ColumnImage(string strColumnName, Size DesiredSize)
			: base(strColumnName, DesiredSize.Width)
		{
			this.DesiredSize = DesiredSize;
		}

		protected virtual Bitmap GetImage(IColumnDrawState DrawState)
		{
			string strImageName = RetrieveExternal(DrawState);
			if (strImageName == null || strImageName == "")
			{
				return null;
			}
			return ImageLoader.GetBitmap(strImageName);
		}

		public override bool Draw(IColumnDrawState DrawState, Graphics Graphics, Rectangle DrawArea, int iColumnPointer)
		{
			Bitmap bmp = GetImage(DrawState);
			if (bmp != null)
			{
				Size size = DesiredSize.IsEmpty ? bmp.Size : DesiredSize;
				// For example, a 40x20 cell with a 16x16 image gives an offset of (12, 2). An
				// image larger than the cell gets a negative offset, so it spills out evenly on
				// both sides.
				Rectangle dest = new Rectangle(DrawArea.X + (DrawArea.Width - size.Width) / 2,
					DrawArea.Y + (DrawArea.Height - size.Height) / 2, size.Width, size.Height);
				Graphics.DrawImage(bmp, dest, 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel, Helper.TransparentImageAttr);
			}
			return true;
		}
	}
}
