using System;
using System.Drawing;
using System.Windows.Forms;
using System.Collections;
using RENBEBEX.Classes;

namespace RENBEBEX.Classes
{
    /// <summary>
    /// Manipulates icons and buffers them.
    /// </summary>
	public class MedicalAlert    
	{
		static Hashtable tableCache  = new Hashtable(8); 

		/// <summary>
		/// Gets the bitmap based off the medical alert passed in as well as the format and background color.
		/// </summary>
		/// <param name="MedicalAlert_IconName">Icon name string to retrieve from the database.</param>
		/// <param name="strFormat">Format of the database.</param>
		/// <param name="cBackground">The background color of the image.</param>
		/// <returns>The generated bitmap.</returns>
		public static Bitmap GetBitmap(	string MedicalAlert_IconName, string strFormat, Color cBackground)
		{
			// The cache key joins name, format and background as eight hex digits of ARGB, so
			// "circle_red" at "16x16" on white becomes "circle_red_16x16_0xffffffff". Any change
			// in size or background builds a separate bitmap.
			string strKey = MedicalAlert_IconName + "_" + strFormat + "_0x" + cBackground.ToArgb().ToString("x8");

			if (strKey == null)
				return null;

			Bitmap bmp = (Bitmap)tableCache[strKey];
			if (bmp == null)
			{
				lock (tableCache)
				{
					// The built bitmap is stored in the cache and the same instance is returned to
					// every caller with this key, so callers must not dispose it or draw on it.
					bmp = BuildBitmap(MedicalAlert_IconName, ParseFormat(strFormat), cBackground);
					tableCache[strKey] = bmp;
				}

			}
			
			return bmp;

		}

		/// <summary>
		/// Returns a bitmap based off the medical alert passed in as well as the Size object and the 
		/// BackGround color.
		/// </summary>
		/// <param name="MedicalAlert_IconName">Look at GetBitmap.  This is the first paramter.</param>
		/// <param name="SizeDesired">Size of the image.</param>
		/// <param name="cBackground">Background color as a Color object to generate the image.</param>
		/// <returns>Medical Alert bitmap.</returns>
		private static Bitmap BuildBitmap(string MedicalAlert_IconName, Size SizeDesired, Color cBackground)
		{
			Bitmap bmp;

			//If we want to have more advanced shapes, we can just replace Image with Drawing.Shapes.Shape
			Graphics dcCanvas = null;
			
			string strIconShape = "";
			string strIconColor = "";
			string strIconLetter = "";
			//These are GDI+ things.  To see what is available look at:/
			//http://msdn.microsoft.com/es-es/library/system.drawing.graphics.drawstring.aspx
			
			SolidBrush FillBrush = null;
			Pen LinePen = null;

			//The offset is done so that there is an extra 1/10th of the width and the height
			//on each side within the bitmap size....
			int Offset_X = SizeDesired.Width / 10;
			int Width = SizeDesired.Width - (Offset_X * 2);
			int Offset_Y = SizeDesired.Height / 10;
			int Height =  SizeDesired.Height - (Offset_Y * 2);


			try
			{
				//Makes sure that the icon name is a valid one.
				ParseIconName(MedicalAlert_IconName, ref strIconShape, ref strIconColor, ref strIconLetter);

				Color NewBackground;

				//Get the background color of the picture...
				if (strIconColor.StartsWith("0x"))
				{
					//Try getting the color, .FromArgb requires bytes.  Not going to require
					//an 8 character string, but 6...

					try
					{
						// A "0x" colour is read as six hex digits of RGB and alpha is always 255.
						// A string shorter than 8 characters or with non-hex digits throws, and
						// the brush is left null so the default blue below is used.
						NewBackground = Color.FromArgb(int.Parse(strIconColor.Substring(2,2), System.Globalization.NumberStyles.HexNumber),
													   int.Parse(strIconColor.Substring(4,2), System.Globalization.NumberStyles.HexNumber),
													   int.Parse(strIconColor.Substring(6,2), System.Globalization.NumberStyles.HexNumber));
						FillBrush = new SolidBrush(NewBackground);
					}
					catch
					{
						FillBrush = null;
					}
				}
				else
				{
					switch (strIconColor.ToLower())
					{
						case "black":
						FillBrush =  new SolidBrush(Color.Black);
						// Black is the only colour that sets its own pen, so its outline stays
						// black instead of the 2/3 shade.
						LinePen = new Pen(Color.Black);
						break;
						case "green":
						FillBrush =  new SolidBrush(Color.FromArgb(0, 204, 0));
						break;
						case "red":
						FillBrush =  new SolidBrush(Color.FromArgb(204, 0, 0));
						break;
						case "yellow":
						FillBrush =  new SolidBrush(Color.FromArgb(255, 204, 51));
						break;
						case "blue":
						FillBrush =  new SolidBrush(Color.FromArgb(102, 153, 204));
						break;
					}
				}
				//If everything is having issues use this brush to paint our image.
				if (FillBrush == null)
				{
					FillBrush = new SolidBrush(Color.FromArgb(102, 153, 204));
				}

				if (LinePen == null)
				{
					//The outline is drawn with 2/3 of the fill color,
					//which looks more appealing than the fill color itself.
					NewBackground = Color.FromArgb(FillBrush.Color.R * 2 / 3,
												   FillBrush.Color.G * 2 / 3,
												   FillBrush.Color.B * 2 / 3);
					LinePen = new Pen(NewBackground);
				}
			
				// The bitmap has the full requested size. The margin left by the offsets keeps the
				// cBackground colour from Clear.
				bmp = new Bitmap(SizeDesired.Width, SizeDesired.Height);
				dcCanvas = Graphics.FromImage(bmp); //same thing as new graphics my_new_graphics = new graphics(bmp);
				dcCanvas.Clear(cBackground); //Clear everything, leave graphics with nothing, ready to paint.
				
				switch (strIconShape.ToLower())
				{
					case "circle":
					// Unknown shapes fall through here, including the "" shape that ParseIconName
					// returns for a malformed name, so a bad name still draws a circle.
					default:
						//Default.  If it gets here it draws a circle.
						dcCanvas.FillEllipse(FillBrush, Offset_X, Offset_Y, Width, Height);
						//Make the outline of the Circle.
						dcCanvas.DrawEllipse(LinePen, Offset_X, Offset_Y, Width, Height); 					
						break;
					case "square":
						dcCanvas.FillRectangle(FillBrush, Offset_X, Offset_Y, Width, Height);
						//Make the outline of the square/rectangle.
						dcCanvas.DrawRectangle(LinePen, Offset_X, Offset_Y, Width, Height);
						break;
					case "triangle":
						Point[] points_triangle = new Point[3]; //Three points, one for each vertix of the triangle
						points_triangle[0].X = Offset_X;
						points_triangle[0].Y = Offset_Y + Height;
					
						points_triangle[1].X = Offset_X + Width;
						points_triangle[1].Y = Offset_Y + Height;

						//0.13397 is the height difference for cosine of the triangle.  
						//this is the height from the upper corner of triangle area
						//to where the triangle starts.
						//+ Height = perfect height in the middle... but 
						//we need to balance with upper corner so 0.13397 makes it line
						//up....
						//X = Half - width means we want center (straight shot)
						points_triangle[2].X = Offset_X + (Width / 2);
						// 0.13397 is 1 - cos 30°, so the triangle rises to about 0.866 of Height,
						// the height of an equilateral triangle when Width equals Height. With
						// Height 12 the apex sits 1 pixel below Offset_Y.
						points_triangle[2].Y = Offset_Y + (int)(Height * 0.13397);
					
						//Fill + Draw.
						dcCanvas.FillPolygon(FillBrush, points_triangle);
						dcCanvas.DrawPolygon(LinePen, points_triangle);
						break;
					case "letter":
						//Letter

						//Since it's an object we have to use it, and proceed with an object cleanup after our method is used.
						Font font = new System.Drawing.Font("Arial", Height , FontStyle.Bold); //fill the font in....
						string strString_To_Write = strIconLetter;
						try
						{
							//Uses format of font and String and sends back the Size of the font.
							SizeF FontSize = dcCanvas.MeasureString(strString_To_Write, font);
							float x = Offset_X;
							float y = Offset_Y;
							//When drawing a string on a bitmap, 0,0 would be where the first pixel of the string
							//would be if it was horizontal and in Arial font.  This moves it back towards the middle so
							//that our string is closer to the middle.
							Point p = new Point(((int)x) + ((int)(Math.Ceiling((double)(((float)Width - FontSize.Width) / 2)))), ((int)y) + ((int)(Math.Floor((double)(((float)Height - FontSize.Height) / 2)))));
							RectangleF BoundingRectangle = new RectangleF((float)Offset_X, (float)Offset_Y, (float)Width, (float)Height);
							
							dcCanvas.DrawString(strString_To_Write, font, FillBrush, p.X, p.Y);

						}
						finally
						{
							//Clean up.
							font.Dispose();
						}
						break;
					case "star":
						#region Strange Arithmetic for Star
						// Height / 2 is integer division before the float conversion, so Height 13
						// gives r 6.
						float r = Height / 2;
						float centerX = Offset_X + Width / 2;
						float centerY = Offset_Y + Height / 2;
						// The centre moves down by 5% of Height, rounded down. This gives the
						// lower points more room. With Height 13 it moves 0 pixels, and with
						// Height 20 it moves 1.
						centerY += (float) Math.Floor(Height * 0.05);

						float sin36 = (float) System.Math.Sin(36 * System.Math.PI / 180);
						float sin72 = (float) System.Math.Sin(72 * System.Math.PI / 180);
						float cos36 = (float) System.Math.Cos(36 * System.Math.PI / 180);
						float cos72 = (float) System.Math.Cos(72 * System.Math.PI / 180);
						// r2 is the inner radius where the star's edges cross, about 0.382 of r.
						// With r 6, r2 is about 2.29.
						float r2 = r * cos72 / cos36;

						#endregion
						Point[] points_star = new System.Drawing.Point[10];
						// The ten points alternate outer and inner, going clockwise from the top
						// point, so the polygon traces the star outline without crossing itself.
						points_star[0] = new System.Drawing.Point((int)(centerX),(int)(centerY - r));//Top Point

						points_star[1] = new System.Drawing.Point((int)(centerX + (r2 * sin36)), (int)(centerY - (r2 * cos36)));
						points_star[2] = new System.Drawing.Point((int)(centerX + (r * sin72)), (int)(centerY - (r * cos72)));

						points_star[3] = new System.Drawing.Point((int)(centerX + (r2 * sin72)), (int)(centerY + (r2 * cos72)));
						points_star[4] = new System.Drawing.Point((int)(centerX + (r * sin36)), (int)(centerY + (r * cos36)));

						points_star[5] = new System.Drawing.Point((int)(centerX), (int)(centerY + r2));

						points_star[6] = new System.Drawing.Point((int)(centerX - (r * sin36)), (int)(centerY + (r * cos36)));
						points_star[7] = new System.Drawing.Point((int)(centerX - (r2 * sin72)), (int)(centerY + (r2 * cos72)));

						points_star[8] = new System.Drawing.Point((int)(centerX - (r * sin72)), (int)(centerY - (r * cos72)));
						points_star[9] = new System.Drawing.Point((int)(centerX - (r2 * sin36)), (int)(centerY - (r2 * cos36)));

						dcCanvas.FillPolygon(FillBrush, points_star);
						dcCanvas.DrawPolygon(LinePen, points_star);

						break;
				}
         
				//Clean up.
				FillBrush.Dispose();
				// Setting these to null after disposing keeps the finally block from disposing
				// them again on the success path.
				FillBrush = null;
				LinePen.Dispose();
				LinePen = null;
				dcCanvas.Dispose(); 
				dcCanvas = null;			
		}
		finally //if an error happens....
		{
			// Each disposal is wrapped on its own so that a failure in one does not skip the
			// others. Any exception from the drawing code still leaves the method after this block
			// runs.
			try
			{
				if (LinePen != null) LinePen.Dispose();
			}
			catch 
			{
			}
			LinePen = null;

			try
			{
				if (FillBrush != null) FillBrush.Dispose();
			}
			catch 
			{
			}
			FillBrush = null;

			try
			{
				if (dcCanvas != null) dcCanvas.Dispose();
			}
			catch 
			{
			}
			dcCanvas = null;			
		}   

			return bmp;
		}

		/// <summary>
		/// Parses the icon name to check the validity of the icon name.
		/// </summary>
		/// <param name="MedicalAlert_IconName">The name of the medical alert.</param>
		/// <param name="MedicalAlert_IconShape">Shape of the icon.</param>
		/// <param name="MedicalAlert_IconColor">The alert color.</param>
		/// <param name="MedicalAlert_Letter">The letter to be placed in the medical alert.</param>
		private static void ParseIconName(	string MedicalAlert_IconName, ref string MedicalAlert_IconShape, ref string MedicalAlert_IconColor, ref string MedicalAlert_Letter)
		{

			//Just doing some error checking for bad medical alert icon names.
			int iPos = MedicalAlert_IconName.IndexOf('_');
			// The expected name is shape_colour or shape_colour_letter. The letter is everything
			// after the second underscore, including any further underscores.
			MedicalAlert_IconShape = ""; MedicalAlert_IconColor = ""; MedicalAlert_Letter = "";

			// iPos > 0 requires at least one character before the first underscore. A leading
			// underscore, or no underscore, leaves the shape "".
			if (iPos > 0)
			{
				try
				{
					MedicalAlert_IconShape = MedicalAlert_IconName.Substring(0, iPos);
					MedicalAlert_IconColor = MedicalAlert_IconName.Substring(iPos + 1);
					//Get the sub-length.

					iPos = MedicalAlert_IconColor.IndexOf('_');
					if (iPos > 0)
					{
						MedicalAlert_Letter = MedicalAlert_IconColor.Substring(iPos + 1);
						MedicalAlert_IconColor = MedicalAlert_IconColor.Substring(0, iPos);
					}
					else
					{
						MedicalAlert_Letter = "";
					}
				}
				catch
				{
					MedicalAlert_IconShape = "";
				}
			}

			//If any of the pieces are missing (or an error occurred), make sure that it is an "" icon.
			if (MedicalAlert_IconShape == "" || MedicalAlert_IconColor == "")
			{
				MedicalAlert_IconShape = "";
			}


		}

		/// <summary>
		/// Parses a format string to see what the size of the bitmap is.
		/// </summary>
		/// <param name="strFormat">Format string to parse.</param>
		/// <returns>A size object describing the bitmap.</returns>
		private static Size ParseFormat(string strFormat)
		{
			// The separator is a lowercase 'x' only, as in "16x16".
			int iPos = strFormat.IndexOf('x');
			int Wide = 0; int Height = 0;
			if (iPos > 0)
			{
				try
				{
					Wide = Helper.ConvInt(strFormat.Substring(0, iPos), 0);
					Height = Helper.ConvInt(strFormat.Substring(iPos + 1), 0);
				}
				catch
				{
					Wide = 0;
				}
			}

			// If either side is missing, unparsed, zero or negative, the size becomes 15x15. For
			// example, "20x" gives 15x15.
			if ( !((Wide > 0) && (Height > 0)))
			{
				Wide = 15;
				Height = 15;
			}
			Size NewSize = new Size(Wide, Height);
			return NewSize;
		}
	}
}
