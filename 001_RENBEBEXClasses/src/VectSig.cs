using System.Collections;
using System.Drawing;
using RENBEBEX.Classes.Comm;


namespace RENBEBEX.Classes
{
	/// <summary>
	/// The signature class is used to store captured signature pixels as a byte array
	/// of point coordinates, with break markers between strokes.
	/// </summary>
	public class VectSig
	{
		private int minY;
		private int maxY;
		private ArrayList al_SigPoints;

		/// <summary>
		/// Initializes a new instance of the VectSig class.
		/// </summary>
		public VectSig()
		{
			// minY starts at 100 and maxY at 0, so a point with Y under 100 lowers minY and any
			// positive Y raises maxY.
			minY = 100;
			maxY = 0;
			al_SigPoints = new ArrayList(50);
		}

		public VectSig(int i_numpts)
		{
			minY = 100;
			maxY = 0;
			al_SigPoints = new ArrayList(i_numpts);
		}

		public void AddPoint(Point pt_sigpt)
		{
			if(minY > pt_sigpt.Y)
			{ minY = pt_sigpt.Y; }

			if(maxY < pt_sigpt.Y)
			{ maxY = pt_sigpt.Y; }

			al_SigPoints.Add(pt_sigpt);
		}

		public void AddBreak()
		{
			//--This creates the end of line.
			al_SigPoints.Add(new Point(-1,-1));
		}

		public void Clear()
		{
			minY = 100;
			maxY = 0;
			al_SigPoints.Clear();
		}

		//--This calculate the offset lines to recreate for the signature.
		public int GetTopOffset()
		{
			// Starts three pixels above the highest point, never below zero.
			int iTop = minY - 3;

			return (iTop >= 0) ? iTop : 0;
		}


		/// <summary>
		/// This calculates the needed height when re-drawing the signature, so that we don't cut it off at the top or bottom.
		/// </summary>
		public int GetTrimHeight()
		{
			const int MIN_HEIGHT = 40;

			if(maxY < 56)
			{
				// Raising maxY here changes the stored field, so every later call and the next
				// bounds check see at least 57 until Clear runs.
				maxY = 57;
			}

			// Adds three pixels of margin above and below; minY 20 and maxY 60 give 46, and
			// anything under 40 returns 40.
			int iHeight = maxY - minY + 6;

			return (iHeight >= MIN_HEIGHT) ? iHeight : MIN_HEIGHT;
		}

		public byte[] Bytes
		{
			get
			{
				byte[] bytes = new byte[al_SigPoints.Count * 2];
				int i_count = 0;

				foreach(Point point in al_SigPoints)
				{
					// Each point takes two bytes, X then Y, cast to byte so values outside 0-255
					// keep only their low eight bits; a break marker of -1 becomes 255, 255.
					bytes[i_count++] = (byte)point.X;
					bytes[i_count++] = (byte)point.Y;
				}

				return bytes;
			}
		}

		public string HexString
		{
			get
			{
				return Hex.ByteToString(this.Bytes);
			}
		}

	}
}
