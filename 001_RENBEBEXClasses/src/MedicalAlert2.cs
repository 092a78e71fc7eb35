/*
 * Turns an alert description string into a small rendered icon, returned as a GDI+ Bitmap or as
 * encoded image bytes. The description is split on '|' into alerts, each split on '_' into shape,
 * colour and an optional shape setting, and each alert becomes a draw command. The public entry
 * points size the canvas, build a MedicalAlertShape holding those commands, and draw every command
 * onto one bitmap cleared to the background colour. All commands share one
 * MedicalAlertDrawAttributes, so they draw into the same inset rectangle and later alerts paint
 * over earlier ones. BuildBitmapBytes then encodes the bitmap, and GetBitmap decodes those bytes
 * back into a Bitmap.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Drawing.Drawing2D;

namespace RENBEBEX.Classes
{
	public class MedicalAlert2
	{
		/// <summary>
		/// Round-trips through encoded bytes, so the Bitmap handed back is decoded from BMP data
		/// rather than being the drawing surface itself.
		/// </summary>
		public static Bitmap GetBitmap(string MedicalAlert_IconName, string strFormat, bool blnRotated, Color cBackground)
		{
			Bitmap resultBitmap;
			// An empty format gives a 120x120 canvas. A format that cannot be parsed gives 15x15
			// (see ParseFormat).
			byte[] ByteArray = BuildBitmap(MedicalAlert_IconName, strFormat, blnRotated, cBackground);

			// The stream is not closed here, since a Bitmap built from a stream reads from that
			// stream for its own lifetime.
			System.IO.Stream MyStream = new MemoryStream(ByteArray);
			resultBitmap = new Bitmap(MyStream);

			return resultBitmap;
		}


		/// <summary>
		/// Chooses the canvas size, then always requests opaque BMP output, so the cBackground
		/// colour fills every pixel outside the drawn shapes.
		/// </summary>
		public static byte[] BuildBitmap(string MedicalAlert_IconName, string strFormat, bool blnRotated, Color cBackground)
		{
			Size bitmapSizeDesired;

			// Only the exact empty string takes the default. Any other text, including whitespace,
			// goes to ParseFormat.
			if (strFormat == "")
			{
				bitmapSizeDesired = new Size(120, 120);
			}
			else
			{
				bitmapSizeDesired = ParseFormat(strFormat);
			}

			// The false and "image/bmp" arguments send BuildBitmapBytes down its plain
			// GetBitmapBytes branch.
			return BuildBitmapBytes(MedicalAlert_IconName, bitmapSizeDesired, cBackground, false, "image/bmp", blnRotated);
		}

		/// <summary>
		/// Draws the icon, encodes it in the requested MIME type, and disposes the intermediate
		/// bitmap. Returns null only if drawing produced no bitmap.
		/// </summary>
		private static byte[] BuildBitmapBytes(string MedicalAlert_IconName, Size SizeDesired, Color cBackground, bool blnTransparentBackground, string strMimeType, bool blnRotated)
		{
			byte[] returnValue = null;
			Bitmap bmp = BuildBitmap(MedicalAlert_IconName, SizeDesired, cBackground, blnRotated);

			if (bmp != null)
			{
				// The separate GetTransparentBitmapBytes path is chosen only when the type is GIF
				// and the transparent flag is set. Every other combination takes the plain
				// encoder.
				if (strMimeType == "image/gif" && blnTransparentBackground != false)
				{
					returnValue = GetTransparentBitmapBytes(bmp, strMimeType, cBackground);
				}
				else
				{
					returnValue = GetBitmapBytes(bmp, strMimeType);
				}
				// The bitmap is disposed only after its bytes have been copied out, because the
				// returned array does not depend on it.
				bmp.Dispose();
				bmp = null;
			}

			return returnValue;
		}

		/// <summary>
		/// Takes a String containing the MedicalAlert_IconName and generates the MedicalAlert_IconName graph within the requrested size
		/// </summary>
		/// <seealso cref="BuildBitmapBytes"/>
		/// <param name="MedicalAlert_IconName">The String containing the MedicalAlert_IconName to graph.</param>
		/// <param name="bitmapSizeDesired">The size of the output bitmap.</param>
		/// <param name="backgroundColor">The background color of the graph.</param>
		/// <param name="rotatedFlag">The flag to determine whether to rotate the image or not</param>
		/// <returns>
		/// A <see cref="Bitmap"/> containing the MedicalAlert_IconName graph.
		/// </returns>
		public static Bitmap BuildBitmap(string MedicalAlert_IconName, Size bitmapSizeDesired, Color backgroundColor, bool rotatedFlag)
		{
			Bitmap bmp;

			// FactoryEatErrors never throws on a bad alert; it just drops that alert. The using
			// block then disposes the brushes and pens the commands created while drawing, and the
			// returned bitmap stays valid.
			using (MedicalAlertShape medicalAlertShape = MedicalAlertShape.FactoryEatErrors(MedicalAlert_IconName, bitmapSizeDesired, backgroundColor, rotatedFlag))
			{
				bmp = medicalAlertShape.CreateBitmap();
			}

			return bmp;
		}

		private static void SaveBitmap(Bitmap bmp, string strMimeType, Stream strm)
		{
			// Maps a MIME type to a GDI+ encoder. Matching is exact and case-sensitive, so
			// "image/PNG" falls through to GIF.
			switch (strMimeType)
			{
				case "image/jpeg":
					bmp.Save(strm, System.Drawing.Imaging.ImageFormat.Jpeg);
					break;
				case "image/bmp":
					bmp.Save(strm, System.Drawing.Imaging.ImageFormat.Bmp);
					break;
				case "image/png":
					bmp.Save(strm, System.Drawing.Imaging.ImageFormat.Png);
					break;
				// GIF is also the fallback for any unrecognised or null MIME type.
				case "image/gif":
				default:
					bmp.Save(strm, System.Drawing.Imaging.ImageFormat.Gif);
					break;
			}
		}

		/// <summary>
		/// Encodes into an in-memory stream and returns a copy of its contents. The finally block
		/// closes the stream even if encoding throws.
		/// </summary>
		private static byte[] GetBitmapBytes(Bitmap bmp, string strMimeType)
		{
			MemoryStream strmBitmap = null;
			byte[] returnValue = null;

			try
			{
				strmBitmap = new MemoryStream();
				SaveBitmap(bmp, strMimeType, strmBitmap);

				// ToArray copies only the bytes written, so the returned array is exactly the
				// encoded image length.
				returnValue = strmBitmap.ToArray();
			}
			finally
			{
				if (strmBitmap != null)
				{
					strmBitmap.Close();
					strmBitmap = null;
				}
			}

			return returnValue;
		}

		/// <summary>
		/// Encodes bmp once, decodes that result into bmp2, creates a 16-bit RGB555 bitmap bmp3 of
		/// the same size, locks and unlocks both bitmaps, and encodes bmp3 as the result.
		/// cBackground is not read.
		/// </summary>
		private static byte[] GetTransparentBitmapBytes(Bitmap bmp, string strMimeType, Color cBackground)
		{
			MemoryStream strmBitmap = null;
			MemoryStream strmBitmap2 = null;
			byte[] returnValue = null;
			Bitmap bmp2 = null;
			Bitmap bmp3 = null;

			try
			{
				strmBitmap = new MemoryStream();
				SaveBitmap(bmp, strMimeType, strmBitmap);
				// bmp2 is decoded from the freshly encoded bytes, so it reflects what the encoder
				// wrote rather than the original drawing.
				bmp2 = new Bitmap(strmBitmap);

				// Format16bppRgb555 has no alpha channel, so bmp3 has no per-pixel transparency.
				bmp3 = new Bitmap(bmp2.Width, bmp2.Height, System.Drawing.Imaging.PixelFormat.Format16bppRgb555);

				System.Drawing.Imaging.BitmapData data = bmp2.LockBits(new Rectangle(0, 0, bmp2.Width, bmp2.Height), System.Drawing.Imaging.ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format16bppRgb555);
				System.Drawing.Imaging.BitmapData data2 = bmp3.LockBits(new Rectangle(0, 0, bmp3.Width, bmp3.Height), System.Drawing.Imaging.ImageLockMode.WriteOnly, System.Drawing.Imaging.PixelFormat.Format16bppRgb555);

				data2 = data;
				bmp2.UnlockBits(data);
				bmp3.UnlockBits(data2);

				// On success each object is closed and nulled in turn. The finally block below
				// therefore only cleans up whatever an exception left behind.
				strmBitmap2 = new MemoryStream();
				SaveBitmap(bmp3, strMimeType, strmBitmap2);
				returnValue = strmBitmap2.ToArray();

				strmBitmap2.Close();
				strmBitmap2 = null;
				bmp3.Dispose();
				bmp3 = null;
				bmp2.Dispose();
				bmp2 = null;
			}
			finally
			{
				// Each resource is released only if still non-null, so nothing is closed twice
				// after the success path has already disposed it.
				if (strmBitmap != null)
				{
					strmBitmap.Close();
					strmBitmap = null;
				}

				if (strmBitmap2 != null)
				{
					strmBitmap2.Close();
					strmBitmap2 = null;
				}

				if (bmp3 != null)
				{
					bmp3.Dispose();
					bmp3 = null;
				}

				if (bmp2 != null)
				{
					bmp2.Dispose();
					bmp2 = null;
				}
			}

			return returnValue;
		}


		/// <summary>
		/// Parses "WIDTHxHEIGHT" in decimal, with a lowercase x. For example, "200x100" finds x at
		/// index 3 and gives 200 by 100.
		/// </summary>
		private static Size ParseFormat(string strFormat)
		{
			int index = strFormat.IndexOf('x');
			int width = 0, height = 0;

			// Requiring index > 0 rejects a missing x (-1) and a leading x (0), such as "x50".
			// Both end at the 15x15 fallback.
			if (index > 0)
			{
				try
				{
					width = Convert.ToInt32(strFormat.Substring(0, index), 10);
					height = Convert.ToInt32(strFormat.Substring(index + 1), 10);
				}
				catch
				{
					width = 0;
				}
			}

			// Zero or negative sizes, and anything that failed to parse, become 15x15. A Bitmap
			// cannot be created with a non-positive dimension.
			if ((width <= 0) || (height <= 0))
			{
				width = 15;
				height = 15;
			}

			return new Size(width, height);
		}



		/// <summary>
		/// Class to abstract away the graphics that will be drawn on a cell.
		/// </summary>
		private sealed class MedicalAlertShape : IDisposable
		{
			/// <summary>
			/// Shared by every command of this shape. It fixes the canvas size, inset rectangle,
			/// pen width and background once for all of them.
			/// </summary>
			private MedicalAlertDrawAttributes m_DrawAttributes;
			/// <summary>
			/// Drawn in list order by CreateBitmap, so the order of alerts in the description sets
			/// the paint order.
			/// </summary>
			private List<IconDrawCommandBase> m_IconDrawCommands;

			/// <summary>
			/// Factory to create an Icon Shape for a MedicalAlert_IconName MedicalAlert_IconName
			/// </summary>
			/// <param name="alertDesc">The list of alert definitions (shape, color, and meaning)
			/// Each definition is seperated by the | symbol</param>
			/// <param name="bitmapSizeDesired">The drawn size of the cell.</param>
			/// <param name="backgroundColor">The color of the background behind the MedicalAlert_IconName.</param>
			/// <param name="rotatedFlag">If true indicates cell is rotated and icon should be drawn
			/// in a way to look good after rotation</param>
			/// <returns>A MedicalAlertShape with the desired properties</returns>
			public static MedicalAlertShape FactoryEatErrors(string alertDesc, Size bitmapSizeDesired, Color backgroundColor, bool rotatedFlag)
			{
				// One attributes object is created and passed to every command, so all alerts are
				// laid out against the same rectangle.
				MedicalAlertDrawAttributes medicalAlertDrawAttributes = new MedicalAlertDrawAttributes(bitmapSizeDesired, backgroundColor, rotatedFlag);
				MedicalAlertShape medicalAlertShape = new MedicalAlertShape(medicalAlertDrawAttributes);

				// A null or empty description yields a shape with no commands, which draws as a
				// plain background.
				if (!string.IsNullOrEmpty(alertDesc))
				{
					// For example, "circle_red|letter_black_A" gives two alerts: a red circle,
					// then a black letter A drawn on top of it.
					foreach (string singleAlert in alertDesc.Split('|'))
					{
						try
						{
							// Any failure for a single alert, such as an unknown shape, a bad
							// colour or a missing letter, drops only that alert. The rest still
							// draw.
							IconDrawCommandBase drawCommand = IconDrawCommandBase.Factory(singleAlert, medicalAlertDrawAttributes);
							medicalAlertShape.m_IconDrawCommands.Add(drawCommand);
						}
						catch (Exception)
						{
							// Eat all exceptions
						}
					}
				}

				return medicalAlertShape;
			}
			/// <summary>
			/// Factory to create an Icon Shape for a MedicalAlert_IconName MedicalAlert_IconName
			/// </summary>
			/// <param name="alertDesc">The list of alert definitions (shape, color, and meaning)
			/// Each definition is seperated by the | symbol</param>
			/// <param name="bitmapSizeDesired">The drawn size of the cell.</param>
			/// <param name="backgroundColor">The color of the background behind the MedicalAlert_IconName.</param>
			/// <param name="rotatedFlag">If true indicates cell is rotated and icon should be drawn in 
			/// a way that will look good even after rotation</param>
			/// <returns>A MedicalAlertShape with the desired properties</returns>
			/// <exception cref="System.ArgumentNullException">Thrown if the key is missing.</exception>
			/// <exception cref="System.ArgumentException">Thrown if the key format is unknown.</exception>
			public static MedicalAlertShape Factory(string alertDesc, Size bitmapSizeDesired, Color backgroundColor, bool rotatedFlag)
			{
				// Unlike FactoryEatErrors, this strict variant rejects an empty description and
				// lets the first failing alert's exception escape.
				if (string.IsNullOrEmpty(alertDesc))
				{
					throw new ArgumentNullException("alertDesc");
				}

				MedicalAlertDrawAttributes medicalAlertDrawAttributes = new MedicalAlertDrawAttributes(bitmapSizeDesired, backgroundColor, rotatedFlag);
				MedicalAlertShape medicalAlertShape = new MedicalAlertShape(medicalAlertDrawAttributes);
				IconDrawCommandBase drawCommand;

				// Empty segments, such as those from a trailing '|', throw ArgumentNullException
				// from IconDrawCommandBase.Factory here instead of being skipped.
				foreach (string singleAlert in alertDesc.Split('|'))
				{
					drawCommand = IconDrawCommandBase.Factory(singleAlert, medicalAlertDrawAttributes);
					medicalAlertShape.m_IconDrawCommands.Add(drawCommand);
				}
				
				return medicalAlertShape;
			}

			/// <summary>
			/// Private implicitly initializes an empty MedicalAlertShape.
			/// </summary>
			/// <param name="drawAttributes">The size, background and rotation settings used for drawing.</param>
			private MedicalAlertShape(MedicalAlertDrawAttributes drawAttributes)
			{
				m_DrawAttributes = drawAttributes;
				m_IconDrawCommands = new List<IconDrawCommandBase>();
			}

			/// <summary>
			/// Allocates a canvas of the attributes' size, clears it to the background colour, then
			/// lets each command paint onto the shared Graphics. The caller owns and must dispose
			/// the returned bitmap.
			/// </summary>
			public Bitmap CreateBitmap()
			{
				Bitmap bmp;
				Graphics gfx;

				bmp = new Bitmap(m_DrawAttributes.BitmapSizeDesired.Width, m_DrawAttributes.BitmapSizeDesired.Height);
				gfx = Graphics.FromImage(bmp);

				try
				{
					// clear bitmap
					gfx.Clear(m_DrawAttributes.BackgroundColor);

					// Commands are not reordered or clipped, so overlapping shapes simply
					// overwrite earlier pixels.
					foreach (IconDrawCommandBase drawCommand in m_IconDrawCommands)
					{
						drawCommand.DrawIcon(gfx);
					}
				}
				finally
				{
					if (gfx != null)
					{
						gfx.Dispose();
					}
				}

				return bmp;
			}

			/// <summary>
			/// Only the commands hold disposable GDI objects. The attributes are plain values and
			/// the drawn bitmap belongs to the caller.
			/// </summary>
			public void Dispose()
			{
				foreach (IconDrawCommandBase drawCommand in m_IconDrawCommands)
				{
					drawCommand.Dispose();
				}
			}

			/// <summary>
			/// Derives all layout values from the canvas size once, at construction, and keeps them
			/// read-only.
			/// </summary>
			private class MedicalAlertDrawAttributes
			{
				private readonly Size m_BitmapSizeDesired;
				private readonly RectangleF m_IconRectangle;
				private readonly Rectangle m_IconRectangleInt;
				private readonly float m_PenWidth;
				private readonly Color m_BackgroundColor;
				private readonly bool m_RotatedFlag;

				public MedicalAlertDrawAttributes(Size bitmapSizeDesired, Color backgroundColor, bool rotatedFlag)
				{
					m_BitmapSizeDesired = bitmapSizeDesired;
					// The inset is 10% of each dimension, floored, on each side. For 120x120 that
					// is 12 pixels, giving an icon rectangle of (12, 12, 96, 96). For 15x15 it is
					// 1 pixel, giving (1, 1, 13, 13).
					int borderSize = (int)Math.Floor(m_BitmapSizeDesired.Width * 0.1);
					int bottomBorderSize = (int)Math.Floor(m_BitmapSizeDesired.Height * 0.1);
					m_IconRectangle = new RectangleF(borderSize, bottomBorderSize, m_BitmapSizeDesired.Width - (borderSize * 2), m_BitmapSizeDesired.Height - (bottomBorderSize * 2));
					m_IconRectangleInt = new Rectangle(borderSize, bottomBorderSize, m_BitmapSizeDesired.Width - (borderSize * 2), m_BitmapSizeDesired.Height - (bottomBorderSize * 2));
					// The sum is halved with integer division before scaling. 120x120 gives
					// ceil(120 * 0.03) = ceil(3.6) = 4, and 15x15 gives ceil(0.45) = 1, so the pen
					// is at least 1 pixel for any positive size.
					m_PenWidth = (float)Math.Ceiling(((m_BitmapSizeDesired.Width + m_BitmapSizeDesired.Height) / 2) * 0.03);
					m_BackgroundColor = backgroundColor;
					m_RotatedFlag = rotatedFlag;
				}

				public Size BitmapSizeDesired { get { return m_BitmapSizeDesired; } }
				public Color BackgroundColor { get { return m_BackgroundColor; } }
				public RectangleF IconRectangle { get { return m_IconRectangle; } }
				public Rectangle IconRectangleInt { get { return m_IconRectangleInt; } }
				public float PenWidth { get { return m_PenWidth; } }
				public bool RotatedFlag { get { return m_RotatedFlag; } }
			}

			private abstract class IconDrawCommandBase : IDisposable
			{
				/// <summary>
				/// Maps lowercase shape keywords to the concrete command classes that Factory
				/// instantiates by reflection.
				/// </summary>
				private static Dictionary<string, Type> s_DrawCommandTypes;

				private MedicalAlertDrawAttributes m_DrawAttributes;
				/// <summary>
				/// Set by ParseConfig. The brush and pen below are built lazily from these colours.
				/// </summary>
				private MedicalAlertColor m_IconColors;
				private SolidBrush m_PrimaryBrush;
				private Pen m_BorderPen;

				public abstract void DrawIcon(Graphics output);

				#region Static Drawing Command Factory

				/// <summary>
				/// Adding a new shape means adding a nested subclass with a parameterless
				/// constructor and registering its lowercase key here.
				/// </summary>
				static IconDrawCommandBase()
				{
					s_DrawCommandTypes = new Dictionary<string, Type>();
					s_DrawCommandTypes["circle"] = typeof(IconDrawCommandCircle);
					s_DrawCommandTypes["empty"] = typeof(IconDrawCommandEmpty);
					s_DrawCommandTypes["heart"] = typeof(IconDrawCommandHeart);
					s_DrawCommandTypes["letter"] = typeof(IconDrawCommandLetter);
					s_DrawCommandTypes["square"] = typeof(IconDrawCommandSquare);
					s_DrawCommandTypes["star"] = typeof(IconDrawCommandStar);
					s_DrawCommandTypes["triangle"] = typeof(IconDrawCommandTriangle);
				}

				/// <summary>
				/// Builds one command from a description such as "square_0x336699". Part 0 is the
				/// shape, part 1 the colour and part 2 an optional shape-specific value.
				/// </summary>
				public static IconDrawCommandBase Factory(string drawCommandDesc, MedicalAlertDrawAttributes drawAttributes)
				{
					if (string.IsNullOrEmpty(drawCommandDesc))
					{
						throw new ArgumentNullException("drawCommandDesc");
					}

					// Because '_' is the separator, neither the colour nor the shape value can
					// contain an underscore.
					string[] parameters = drawCommandDesc.Split('_');
					string iconShapeDesc = null;
					if (parameters.Length >= 1)
					{
						iconShapeDesc = parameters[0];
					}
					if (string.IsNullOrEmpty(iconShapeDesc))
					{
						throw new ArgumentException("Shape is required when specifying icon alert", "drawCommandDesc");
					}

					// Shape names are case-insensitive because the keys are all lowercase.
					// Lowercasing uses the current culture.
					iconShapeDesc = iconShapeDesc.ToLower();
					
					// An unregistered shape throws KeyNotFoundException from the dictionary
					// indexer instead of an ArgumentException.
					Type drawCommandType = s_DrawCommandTypes[iconShapeDesc];

					IconDrawCommandBase drawCommand = (IconDrawCommandBase)Activator.CreateInstance(drawCommandType);
					// ParseConfig reads only the description parts, so setting the attributes
					// afterwards is safe. Attributes are first needed when the pen is built at
					// draw time.
					drawCommand.ParseConfig(parameters);
					drawCommand.m_DrawAttributes = drawAttributes;

					return drawCommand;
				}

				#endregion

				#region Properties

				protected MedicalAlertDrawAttributes DrawAttributes { get { return m_DrawAttributes; } }

				/// <summary>
				/// Created on first draw and reused on later draws until Dispose, which releases
				/// it.
				/// </summary>
				protected SolidBrush PrimaryBrush
				{
					get
					{
						if (m_PrimaryBrush == null)
						{
							m_PrimaryBrush = new SolidBrush(m_IconColors.PrimaryColor);
						}
						return m_PrimaryBrush;
					}
				}

				/// <summary>
				/// Pen width comes from the shared attributes, so every shape's outline scales with
				/// the canvas.
				/// </summary>
				protected Pen BorderPen
				{
					get
					{
						if (m_BorderPen == null)
						{
							m_BorderPen = new Pen(m_IconColors.BorderColor, m_DrawAttributes.PenWidth);
						}
						return m_BorderPen;
					}
				}

				#endregion

				/// <summary>
				/// Safe to call more than once, because each object is nulled after disposal. A
				/// later draw would lazily recreate them.
				/// </summary>
				public void Dispose()
				{
					if (m_PrimaryBrush != null)
					{
						m_PrimaryBrush.Dispose();
						m_PrimaryBrush = null;
					}
					if (m_BorderPen != null)
					{
						m_BorderPen.Dispose();
						m_BorderPen = null;
					}
				}


				#region Parsing of Commands

				protected virtual void ParseShapeConfig(string configValue)
				{

				}

				/// <summary>
				/// Requires a colour in part 1. Part 2 is passed to the subclass hook even when
				/// absent (as null), so each shape decides whether it needs it.
				/// </summary>
				protected void ParseConfig(string[] configValues)
				{
					string colorValue = null;
					if (configValues.Length >= 2)
					{
						colorValue = configValues[1];
					}
					if (string.IsNullOrEmpty(colorValue))
					{
						throw new ArgumentException("Color is required when specifying icon alert", "drawCommandDesc");
					}

					m_IconColors = MedicalAlertColor.Factory(colorValue);

					string shapeValue = null;
					if (configValues.Length >= 3)
					{
						shapeValue = configValues[2];
					}
					// The base hook ignores the value. Only the letter shape overrides it and
					// rejects null.
					ParseShapeConfig(shapeValue);
				}

				/// <summary>
				/// Simple class that holds our color schemes for our icons
				/// </summary>
				private sealed class MedicalAlertColor
				{
					private readonly Color m_PrimaryColor;
					private readonly Color m_BorderColor;

					/// <summary>
					/// Accepts "0x" followed by six hex digits (RRGGBB) or one of six colour names,
					/// case-insensitively. Anything else throws.
					/// </summary>
					public static MedicalAlertColor Factory(string colorDesc)
					{
						if (string.IsNullOrEmpty(colorDesc))
						{
							throw new ArgumentNullException("colorDesc");
						}

						MedicalAlertColor medicalAlertColor = null;
						colorDesc = colorDesc.ToLower();
						
						// Reads exactly characters 2 to 7. Extra characters are ignored, and a
						// shorter string throws from Substring.
						if (colorDesc.StartsWith("0x"))
						{
							medicalAlertColor = new MedicalAlertColor(Color.FromArgb(
								 int.Parse(colorDesc.Substring(2, 2), System.Globalization.NumberStyles.HexNumber),
								 int.Parse(colorDesc.Substring(4, 2), System.Globalization.NumberStyles.HexNumber),
								 int.Parse(colorDesc.Substring(6, 2), System.Globalization.NumberStyles.HexNumber)));
						}
						else
						{
							// Every named colour except black uses the one-argument constructor,
							// which derives a darker border.
							switch (colorDesc)
							{
								case "black":
									medicalAlertColor = new MedicalAlertColor(Color.Black, Color.Black);
									break;
								case "green":
									medicalAlertColor = new MedicalAlertColor(Color.FromArgb(0, 204, 0));
									break;
								case "red":
									medicalAlertColor = new MedicalAlertColor(Color.FromArgb(204, 0, 0));
									break;
								case "yellow":
									medicalAlertColor = new MedicalAlertColor(Color.FromArgb(255, 204, 51));
									break;
								case "blue":
									medicalAlertColor = new MedicalAlertColor(Color.FromArgb(102, 153, 204));
									break;
								case "white":
									medicalAlertColor = new MedicalAlertColor(Color.FromArgb(255, 255, 255));
									break;
								default:
									throw new ArgumentException("Could not parse", colorDesc);
							}
						}

						return medicalAlertColor;
					}

					private MedicalAlertColor(Color primaryColor, Color borderColor)
					{
						m_PrimaryColor = primaryColor;
						m_BorderColor = borderColor;
					}

					private MedicalAlertColor(Color primaryColor)
					{
						m_PrimaryColor = primaryColor;
						// The border is two thirds of each channel, using integer division. For
						// example, primary (255, 128, 0) gives border (170, 85, 0), and black
						// stays black.
						m_BorderColor = Color.FromArgb(primaryColor.R * 2 / 3, primaryColor.G * 2 / 3, primaryColor.B * 2 / 3);
					}

					public Color PrimaryColor { get { return m_PrimaryColor; } }
					public Color BorderColor { get { return m_BorderColor; } }
				}

				#endregion

				#region Drawing Commands

				/// <summary>
				/// Nothing - alert not enabled.
				/// </summary>
				private sealed class IconDrawCommandEmpty : IconDrawCommandBase
				{
					/// <summary>
					/// Draws nothing. A colour is still required, because ParseConfig runs for
					/// every shape: "empty_red" is valid but "empty" alone is rejected.
					/// </summary>
					public override void DrawIcon(Graphics output)
					{ }
				}

				/// <summary>
				/// Draw a square shape
				/// </summary>
				private sealed class IconDrawCommandSquare : IconDrawCommandBase
				{
					public override void DrawIcon(Graphics output)
					{
						Rectangle iconRectangle = DrawAttributes.IconRectangleInt;

						output.FillRectangle(PrimaryBrush, iconRectangle);
						output.DrawRectangle(BorderPen, iconRectangle.X, iconRectangle.Y, iconRectangle.Width, iconRectangle.Height);
					}
				}

				/// <summary>
				/// Draw a triangle shape
				/// </summary>
				private sealed class IconDrawCommandTriangle : IconDrawCommandBase
				{
					public override void DrawIcon(Graphics output)
					{
						Rectangle iconRectangle = DrawAttributes.IconRectangleInt;
						// The apex sits this fraction of the height below the rectangle's top. For
						// a 96-pixel-high rectangle at y = 12, the apex y is 12 + (int)12.86 = 24.
						float flToppSpace = 0.1339746f;
						Point[] PointsForTriangle;


						// The base spans the full rectangle width at its bottom edge. The apex is
						// horizontally centred, using integer halving of the width.
						PointsForTriangle = new Point[3]{
							new Point(iconRectangle.X, iconRectangle.Bottom),
							new Point(iconRectangle.Right, iconRectangle.Bottom),
							new Point(iconRectangle.X + (iconRectangle.Width / 2), (int)(iconRectangle.Y + (iconRectangle.Height * flToppSpace)))};

						output.FillPolygon(PrimaryBrush, PointsForTriangle);
						output.DrawPolygon(BorderPen, PointsForTriangle);
					}
				}

				/// <summary>
				/// Draws a circle shape
				/// </summary>
				private sealed class IconDrawCommandCircle : IconDrawCommandBase
				{
					public override void DrawIcon(Graphics output)
					{
						Rectangle iconRectangle = DrawAttributes.IconRectangleInt;

						output.FillEllipse(PrimaryBrush, iconRectangle);
						output.DrawEllipse(BorderPen, iconRectangle);
					}
				}


				/// <summary>
				/// Draws a single letter centered in the icon area
				/// </summary>
				private sealed class IconDrawCommandLetter : IconDrawCommandBase
				{
					/// <summary>
					/// Holds exactly one character once the setter has accepted it.
					/// </summary>
					private string m_Letter;
					private string Letter
					{
						set
						{
							if (string.IsNullOrEmpty(value))
							{
								throw new ArgumentNullException("Letter value");
							}
							if (value.Length != 1)
							{
								throw new ArgumentException("Must be one character long", "Letter");
							}
							m_Letter = value;
						}
					}

					/// <summary>
					/// A letter command without a third part reaches here with null and throws.
					/// FactoryEatErrors then drops that alert.
					/// </summary>
					protected override void ParseShapeConfig(string ParseShapeConfig)
					{
						Letter = ParseShapeConfig;
					}

					public override void DrawIcon(Graphics output)
					{
						RectangleF iconRectangleF = DrawAttributes.IconRectangle;
						Rectangle iconRectangle = DrawAttributes.IconRectangleInt;
						// The font's em size equals the icon rectangle's height, so the glyph
						// scales with the canvas.
						using (Font letterFont = new Font("Arial", iconRectangleF.Height, FontStyle.Bold))
						{
							SizeF letterMeasure = output.MeasureString(m_Letter, letterFont);
							// Centres the measured string inside the rectangle. The X offset
							// rounds up and the Y offset rounds down, and both can be negative
							// when the measured text is larger than the rectangle.
							Point letterPosition = new Point(
								iconRectangle.X + (int)Math.Ceiling((iconRectangle.Width - letterMeasure.Width) / 2.0F),
								iconRectangle.Y + (int)Math.Floor((iconRectangle.Height - letterMeasure.Height) / 2.0F));

							output.DrawString(m_Letter, letterFont, PrimaryBrush, letterPosition.X, letterPosition.Y);
						}
					}
				}

				/// <summary>
				/// Draw a star.
				/// </summary>
				private sealed class IconDrawCommandStar : IconDrawCommandBase
				{
					public override void DrawIcon(Graphics output)
					{
						RectangleF iconRectangle = DrawAttributes.IconRectangle;

						float r1, r2;
						float cx, cy;

						// The outer radius is half the height. The centre is then nudged down by
						// 5% of the height, floored, giving 4 pixels for a 96-pixel-high
						// rectangle.
						r1 = iconRectangle.Height / 2.0F;
						cx = iconRectangle.X + (iconRectangle.Width / 2.0F);
						cy = iconRectangle.Y + (iconRectangle.Height / 2.0F);
						cy += (float)Math.Floor(((iconRectangle.Height) * 0.05));

						float siVert;
						float siDiag;
						float coVert;
						float coDiag;

						siVert = (float)Math.Sin(2F * Math.PI / 10F);
						siDiag = (float)Math.Sin(2F * Math.PI / 5F);
						coVert = (float)Math.Cos(2F * Math.PI / 10F);
						coDiag = (float)Math.Cos(2F * Math.PI / 5F);

						// The inner radius is scaled from the outer one by cos 72° / cos 36°,
						// about 0.382.
						r2 = (r1 * coDiag) / coVert;

						// The points alternate between outer radius r1 and inner radius r2 in
						// 36-degree steps, going clockwise from the top point. Each point is
						// truncated to whole pixels.
						Point[] centralPoints = new Point[10] {
							new Point((int)(cx), (int)(cy - r1)),
							new Point((int)(cx + (r2 * siVert)), (int)(cy - (r2 * coVert))),
							new Point((int)(cx + (r1 * siDiag)), (int)(cy - (r1 * coDiag))),
							new Point((int)(cx + (r2 * siDiag)), (int)(cy + (r2 * coDiag))),
							new Point((int)(cx + (r1 * siVert)), (int)(cy + (r1 * coVert))),
							new Point((int)(cx), (int)(cy + (r2))),
							new Point((int)(cx - (r1 * siVert)), (int)(cy + (r1 * coVert))),
							new Point((int)(cx - (r2 * siDiag)), (int)(cy + (r2 * coDiag))),
							new Point((int)(cx - (r1 * siDiag)), (int)(cy - (r1 * coDiag))),
							new Point((int)(cx - (r2 * siVert)), (int)(cy - (r2 * coVert))) };

						output.FillPolygon(PrimaryBrush, centralPoints);
						output.DrawPolygon(BorderPen, centralPoints);
					}
				}

				/// <summary>
				/// Draw a heart
				/// </summary>
				private sealed class IconDrawCommandHeart : IconDrawCommandBase
				{
					public override void DrawIcon(Graphics output)
					{
						Rectangle iconRectangle = DrawAttributes.IconRectangleInt;
						double fx, fy, t;
						// k is a shared scale factor. It starts at 1 and is only ever reduced
						// while the curve is sampled.
						float k = 1F;
						int maxdepth = 10;
						int cx = iconRectangle.Width / 2;
						int cy = iconRectangle.Height;
						List<Point> curvePoints = new List<Point>(maxdepth);

						// Takes 11 samples of t from 0 to 60 degrees. The radius is -t*t + 40t +
						// 1200, giving x = r sin t and y = r cos t. At t = 0 this is (0, 1200).
						for (int z = 0; z <= maxdepth; z++)
						{
							t = (60.0F * z) / maxdepth;
							fx = (-t * t + 40.0 * t + 1200.0) * Math.Sin(Math.PI * t / 180.0);
							// Shrinks k so that no sample exceeds half the rectangle's width
							// horizontally or its full height vertically. A 96x96 rectangle at t =
							// 0 already forces k down to 96/1200 = 0.08.
							if (fx * k > cx)
							{
								k = (float)(cx / fx);
							}

							fy = (-t * t + 40 * t + 1200) * Math.Cos(Math.PI * t / 180.0);
							if (fy * k > cy)
							{
								k = (float)(cy / fy);
							}
							// Points are stored unscaled and truncated to whole numbers, because k
							// is only final after the whole loop has run.
							curvePoints.Add(new Point((int)(fx), (int)(fy)));
						}
						List<Point> leftPoints = new List<Point>(curvePoints.Count);
						List<Point> rightPoints = new List<Point>(curvePoints.Count);

						float flPenWidth = m_DrawAttributes.PenWidth;

						for (int z = 0; z < curvePoints.Count; z++)
						{
							Point point = curvePoints[z];
							// Mirrors each sample left and right of the horizontal centre,
							// measuring up from the bottom edge. Each half is pulled a third of
							// the pen width toward the middle so the two outlines overlap.
							Point pointAdd = new Point(
								(int)(iconRectangle.X + (iconRectangle.Width / 2) - ((point.X) * k) + flPenWidth / 3),
								(int)(iconRectangle.Y + iconRectangle.Height - ((point.Y) * k)));

							leftPoints.Add(pointAdd);
							pointAdd = new Point(
								(int)(iconRectangle.X + (iconRectangle.Width / 2) + ((point.X) * k) - flPenWidth / 3),
								(int)(iconRectangle.Y + iconRectangle.Height - ((point.Y) * k)));
							rightPoints.Add(pointAdd);
						}

						Point[] leftPolygon = leftPoints.ToArray();
						Point[] rightPolygon = rightPoints.ToArray();

						// Each half is outlined before it is filled, so the fill covers the inner
						// part of its outline. Drawing the right half last lets it overlap the
						// left half.
						output.DrawPolygon(BorderPen, leftPolygon);
						output.FillPolygon(PrimaryBrush, leftPolygon);

						output.DrawPolygon(BorderPen, rightPolygon);
						output.FillPolygon(PrimaryBrush, rightPolygon);
					}
				}
				#endregion
			}
		}

	}
}
