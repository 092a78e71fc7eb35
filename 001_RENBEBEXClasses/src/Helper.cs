/*
 * Gathers static utilities shared across the library. These include tolerant conversions of
 * loosely typed values with fallbacks, a digit filter, a debug message box and device-maker checks
 * through the Windows CE system parameter call. There are also lazily loaded shared bitmaps with a
 * transparent key colour, and a print-manager trigger. The trigger queries the server through a
 * transaction, then opens a TCP connection to each host named in the reply and sends a fixed
 * request string.
 */
namespace RENBEBEX.Classes
{
	using System;
	using System.Windows.Forms;
	using System.Net.Sockets;
	using System.Text;
	using System.Drawing;
	using System.Drawing.Imaging;
	using System.Runtime.InteropServices;
	using RENBEBEX.Classes.Table;

	public class Helper
	{
		/// <summary>
		/// Tick zero serves as the empty-date value; ValidTime stores it before parsing.
		/// </summary>
		public static DateTime NullDate = new DateTime(0);

		/// <summary>
		/// Debug shows its message box only while this is true; otherwise calls do nothing.
		/// </summary>
		public static bool blnDebug = false;

		#region native platform type determination
		/// <summary>
		/// Native call from coredll.dll; OemInfoStartsWith fills a 500-character buffer through it
		/// using SPI_GETOEMINFO.
		/// </summary>
		[DllImport("coredll.dll")]
		private static extern bool SystemParametersInfo(int flag,int size, System.Text.StringBuilder strb,int wIni); 
		const int SPI_GETPLATFORMTYPE = 257; 
		const int SPI_GETOEMINFO = 258; 
		const string panasonicStr = "Panasonic";
		const string symbolStr = "SYMBOL";
		#endregion

		public static void Debug(string strDebug)
		{
			if (blnDebug)
				MessageBox.Show(strDebug, "DEBUG");			
		}
			 
		/// <summary>
		/// Removes all non-digits from a string
		/// </summary>
		/// <param name="strIn">String to be parsed</param>
		/// <returns></returns>
		public static string GetDigits(string strIn)
		{
			string str = "";
			// Builds the result one character at a time, so "(555) 12-34" becomes "5551234"; an
			// empty input returns an empty string.
			for (int i = 0; i < strIn.Length; i++)
				if (Char.IsDigit(strIn[i]))
					str += strIn[i];
			return str;
		}

		/// <summary>
		/// Passes a request to the PrintMgr to trigger and print requests from this.
		/// </summary>
		/// <param name="Printer_ID"></param>
		public static void TriggerPrintJob(long Printer_ID)
		{
			// The constructed object is not kept: its constructor starts the query, and the reply
			// arrives through the transaction callback.
			new PrintMgrTrigger(Printer_ID);
		}

		public class PrintMgrTrigger
		{
			/// <summary>
			/// Shared by every trigger in the process: when true, a failed contact with no fallback
			/// host shows no message.
			/// </summary>
			public static bool suppressTriggerError = false;
			public static string triggerErrorTitle = "Print Manager Error";

			public PrintMgrTrigger(long Printer_ID)
			{
				
				// Perform a transaction to do the actual querying
				RENBEBEX.Classes.Comm.Transaction trans = new RENBEBEX.Classes.Comm.Transaction("PrintMgrQuery", 4, 4);
				// Slot 2 carries the printer id; slot 3 is given a ParamList, and on success the
				// reply's list is read back from that same slot.
				trans.setParameter(2, Printer_ID);
				trans.setParamIn(3, new RENBEBEX.Classes.Comm.ParamList(2, 4));
				trans.run(new RENBEBEX.Classes.Comm.TransactionEvent(PrintMgrResponse));
			}

			// General response by building a list of Row Parameters if there isn't a Warning.
			private void PrintMgrResponse(Comm.Transaction trans)
			{
				// An error code of "0" means success; otherwise the error text is shown when
				// present, else a generic message.
				if (trans.getErrorCode() == "0")
				{
					List lstPrintMgr = (List)trans.getParameter(3);
					ParsePrintMgrList(lstPrintMgr);
					return;
				}

				if (trans.getErrorText() != "")
				{
					FormRunner.MessageBoxInCurrent("GetPrintMgr Error", "PrintMgrQuery failed: " + trans.getErrorText(), MessageBoxIcon.Warning, MessageBoxButtons.OK);
					return;
				}

				FormRunner.MessageBoxInCurrent("GetPrintMgr Error", "PrintMgrQuery failed: Unknown error", MessageBoxIcon.Warning, MessageBoxButtons.OK);
			}



			// Parses all of the behavior based on the rows passed in.
			public static void ParsePrintMgrList(List lstPrintMgr)
			{
				bool bPrintMgrWarning = false;

				// Each row's first cell selects the action. "NoTrigger" is skipped. "Trigger"
				// sends to the host in cell 1 on the port in cell 2 (1830 when unparsable), with
				// cell 3 as the fallback host. Any other value flags a warning.
				for (int i = 0; i < lstPrintMgr.Count; i++)
				{
					Row row = lstPrintMgr[i];
					switch (row[0])
					{
						case "NoTrigger":
							break;
						case "Trigger":
							SendTrigger(row[1], Helper.ConvInt(row[2], 1830), row[3]);
							break;
						default:
							bPrintMgrWarning = true;
							break;
					}
				}

				// The warning is shown once after the loop, however many rows were unrecognised.
				if (bPrintMgrWarning)
					FormRunner.MessageBoxInCurrent("Print Manager Warning", "The Print Manager is not running.  Please start the Print Manager to print.", MessageBoxIcon.Warning, MessageBoxButtons.OK);
			}

			// Static Version, send Trigger
			public static void ParseTrigger(string strTrigger)
			{
				if (strTrigger == "") return;

				string strHost;
				string[] items;
				int port;
				char[] spearator = {':'};

				// Expects "host:port"; for example "printsrv:1830" gives host "printsrv" and port
				// 1830. int.Parse throws if the port part is not a number, and no fallback host is
				// passed.
				items = strTrigger.Split(spearator);
				strHost = items[0];
				port = int.Parse(items[1]);
				
					
				// Send request now, starting with primary
				SendTrigger(strHost, port, "");
			}

			// Static Version, send trigger
			private static void SendTrigger(string strPrintHost, int iPrintPort, string strHostName)
			{
				try
				{
					string strData = "GetPrintJob";

					// An empty host returns silently, which also ends the fallback chain.
					if (strPrintHost == "") return;

					// NoDelay sends the short request at once; the connection is closed right
					// after writing, and no reply is read.
					TcpClient c = new TcpClient();
					c.NoDelay = true;
					c.Connect(strPrintHost, iPrintPort);
					
					Byte[] bytesSend = Encoding.ASCII.GetBytes(strData);
					NetworkStream s = c.GetStream();
					s.Write(bytesSend,0,bytesSend.Length);

					c.Close();
				}
				catch 
				{
					// retry using strHostName
					if (strHostName != "")
					{
						// Retries once: the fallback host is passed with an empty fallback, so a
						// second failure goes to the message branch.
						SendTrigger(strHostName, iPrintPort, "");
					}
					else if (suppressTriggerError == false)
					{
						FormRunner.MessageBoxInCurrent(triggerErrorTitle, "The print manager could not be contacted to print immediately.  The print job may take longer to print.\r\n\r\nWould you like to suppress this message for the rest of this session?", MessageBoxIcon.Question, MessageBoxButtons.YesNo);
					}
				}

			}
		}

		/// <summary>
		/// Returns ints unchanged and parses strings or any other object's ToString text, falling
		/// back to Default on null or a parse failure. For example, "42" gives 42, "4.2" gives
		/// Default, and 7L parses as 7.
		/// </summary>
		public static int ConvInt(object objIn, int Default)
		{
			if (objIn == null)			return Default;
			if (objIn is int)			return (int)objIn;
			if (objIn is string)
			{
				try
				{
					return int.Parse((string)objIn);
				}
				catch
				{
					return Default;
				}
			}
			else
			{
				try
				{
					return int.Parse(objIn.ToString());
				}
				catch
				{
					return Default;
				}
			}
		}

		/// <summary>
		/// Same pattern as ConvInt, for long values.
		/// </summary>
		public static long ConvLong(object objIn, long Default)
		{
			if (objIn == null)			return Default;
			if (objIn is long)			return (long)objIn;
			if (objIn is string)
			{
				try
				{
					return long.Parse((string)objIn);
				}
				catch
				{
					return Default;
				}
			}
			else
			{
				try
				{
					return long.Parse(objIn.ToString());
				}
				catch
				{
					return Default;
				}
			}
		}

		/// <summary>
		/// Same pattern as ConvInt, for double values; parsing follows the current culture's number
		/// format.
		/// </summary>
		public static double ConvDouble(object objIn, double Default)
		{
			if (objIn == null)			return Default;
			if (objIn is double)		return (double)objIn;
			if (objIn is string)
			{
				try
				{
					return double.Parse((string)objIn);
				}
				catch
				{
					return Default;
				}
			}
			else
			{
				try
				{
					return double.Parse(objIn.ToString());
				}
				catch
				{
					return Default;
				}
			}
		}

		public static bool ConvBool(object objIn, bool Default)
		{
			if (objIn == null)			return Default;
			if (objIn is bool)			return (bool)objIn;
			if (objIn is string)		return ConvBool((string)objIn, Default);

			return ConvBool(objIn.ToString(), Default);
		}

		/// <summary>
		/// Only the first character counts: '0', 'F' or 'f' give false and any other gives true, so
		/// "False" is false while "Yes" and "2" are true. Null or empty gives Default.
		/// </summary>
		public static bool ConvBool(string strInfo, bool Default)
		{
			if (strInfo == null)	return Default;
			if (strInfo == "")		return Default;

			char ch = strInfo[0];
			if (ch == '0' || ch == 'F' || ch == 'f')	return false;

			return true;
		}

		/// <summary>
		/// Null gives Default; anything else gives its ToString text.
		/// </summary>
		public static string ConvString(object objIn, string Default)
		{
			if (objIn == null)			return Default;
			if (objIn is string)		return (string)objIn;
			return objIn.ToString();
		}

		public static bool IsPanasonic()
		{
			return OemInfoStartsWith(panasonicStr);
		}

		public static bool IsSymbol()
		{
			return OemInfoStartsWith(symbolStr);
		}

		/// <summary>
		/// The buffer receives the OEM description string, and a prefix match identifies the maker;
		/// the two public checks differ only in the prefix passed.
		/// </summary>
		private static bool OemInfoStartsWith(string match)
		{
			System.Text.StringBuilder strb = new System.Text.StringBuilder(500);
			SystemParametersInfo(SPI_GETOEMINFO, 500, strb,0); 
			string strType = strb.ToString();

			if (strType.StartsWith(match))
				return true;

			return false;
		}

		private static bool blnColorTransparentDetermined = false;
		private static Color m_ColorTransparent;
		public static Color ColorTransparent
		{
			get
			{
				// Double-checked under a lock on the Helper type so the colour is worked out once.
				// The flag is set first, so if the ellipsis bitmap fails to load, the colour stays
				// the default and is not retried.
				if (!blnColorTransparentDetermined)
				{
					lock (typeof (Helper))
					{
						if (!blnColorTransparentDetermined)
						{
							blnColorTransparentDetermined = true;
							Bitmap bmp = BmpEllipsis;
							// The ellipsis image's top-left pixel defines the transparent colour
							// used by TransparentImageAttr.
							if (bmp != null) m_ColorTransparent = bmp.GetPixel(0, 0);
						}
					}
				}
				return m_ColorTransparent;
			}
		}

		private static ImageAttributes m_TransparentImageAttr = null;
		public static ImageAttributes TransparentImageAttr
		{
			get
			{
				// Returns null in the designer, so no image is loaded there.
				if (Setup.InDesigner) return null;
				if (m_TransparentImageAttr == null)
				{
					lock (typeof (Helper))
					{
						if (m_TransparentImageAttr == null)
						{
							m_TransparentImageAttr = new ImageAttributes();
							// The same colour is given as both ends of the key range, so exactly
							// that colour is made transparent when drawing.
							m_TransparentImageAttr.SetColorKey(ColorTransparent, ColorTransparent);
						}
					}
				}
				return m_TransparentImageAttr;
			}
		}

		private static Bitmap m_BmpEllipsis = null;
		public static Bitmap BmpEllipsis
		{
			get
			{
				// Loaded on first use under the same lock; a null result is retried on the next
				// call, as are the other icon bitmaps below.
				if (m_BmpEllipsis == null)
				{
					lock (typeof (Helper))
					{
						if (m_BmpEllipsis == null)
							m_BmpEllipsis = ImageLoader.GetBitmap("IconEllipsis.gif");
					}
				}
				return m_BmpEllipsis;
			}
		}


		private static Bitmap m_BmpLookupUp = null;
		public static Bitmap BmpLookupUp
		{
			get
			{
				if (m_BmpLookupUp == null)
				{
					lock (typeof (Helper))
					{
						if (m_BmpLookupUp == null)
							m_BmpLookupUp = ImageLoader.GetBitmap("IconLookupUp.gif");
					}
				}
				return m_BmpLookupUp;
			}
		}

		private static Bitmap m_BmpLookupPushed = null;
		public static Bitmap BmpLookupPushed
		{
			get
			{
				if (m_BmpLookupPushed == null)
				{
					lock (typeof (Helper))
					{
						if (m_BmpLookupPushed == null)
							m_BmpLookupPushed = ImageLoader.GetBitmap("IconLookupPushed.gif");
					}
				}
				return m_BmpLookupPushed;
			}
		}


	}
}
