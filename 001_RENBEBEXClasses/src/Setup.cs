/*
 * Keeps application settings in an XML file beside the running assembly and builds server URLs
 * from them. The file is loaded lazily on the first lookup, and if it is missing or unreadable
 * every getter falls back to its default. ServerURL, ServerSharedRoot and the suppress flags are
 * cached in static fields after their first read, so later SetString calls do not change them;
 * only their setters do. CurrentMainURL must be set before MainURL or UpdateURL is read. SetString
 * changes only memory until Write saves the document.
 */
using System;
using System.Text;
using System.Xml;
using System.IO;
using System.Reflection;

namespace RENBEBEX.Classes
{
	#region -- Setup Class --

	/// <summary>
	/// Global Setup class to read setup info from file
	/// </summary>
	public class Setup 
	{
		#region Constructor
		public Setup()
		{

		}
		#endregion

		#region Fields

		private static string m_strSetupFileName = "ZenleZaSetup.xml";
		public static string DefaultServerURL = "login.server.example";
		private static string DefaultServerPath = "hh/Listener.aspx";
		public static string m_strSetupNodeName = "ZenleZaSetup";

		public static string DefaultServerSharedRoot = "Login";
		
		public static bool DefaultSuppressVersionCheck = false;
		public static bool DefaultSuppressSecuredTransport = false;


		private static string m_AppPath = null;
		private static string m_ServerURL = null;
		private static string m_ServerSharedRoot = null;


		private static bool m_Read = false;
		private static XmlDocument m_doc = null;

		private static string m_CurrentMainURL = "";
		private static string m_MainURL = "";

		protected static bool m_SuppressSecuredTransport = false;
		protected static bool m_SuppressSecuredTransportDetermined = false;

		protected static bool m_SuppressVersionCheck = false;
		protected static bool m_SuppressVersionCheckDetermined = false;

		private static bool blnDesignerDetermined = false;
		private static bool m_InDesigner = false;


		#endregion

		#region Methods
		/// <summary>
		/// Any load error, including a missing file, leaves m_doc null. m_Read still becomes true,
		/// so the file is not retried.
		/// </summary>
		public static void Read()
		{
			try
			{
				m_doc = new XmlDocument();
				m_doc.Load(AppPath + "\\" + m_strSetupFileName);
			}
			catch
			{
				m_doc = null;
			}
			m_Read = true;
		}

		/// <summary>
		/// Returns the inner text of the first root child with that name, or strDefault when there
		/// is no such element or no document. An element that exists but is empty gives an empty
		/// string, not the default.
		/// </summary>
		public static string GetString(string strValueName, string strDefault)
		{
			XmlElement e = GetSetupElement(strValueName);
			if (e == null)
				return strDefault;
			return e.InnerText; 
		}

		/// <summary>
		/// A missing value reaches Helper.ConvBool as an empty string together with the default.
		/// </summary>
		public static bool GetBoolean(string strValueName, bool Default)
		{
			string strValue = GetString(strValueName, "");
			return Helper.ConvBool(strValue, Default);
		}

		public static int GetInt(string strValueName, int Default)
		{
			string strValue = GetString(strValueName, "");
			return Helper.ConvInt(strValue, Default);
		}

		/// <summary>
		/// Triggers the one-time Read on first use. root[...] picks the first direct child element
		/// with that name.
		/// </summary>
		public static XmlElement GetSetupElement(string strValueName)
		{
			if (!m_Read)
				Read();

			if (m_doc == null)
				return null;

			XmlElement root = m_doc.DocumentElement;
			return root[strValueName];
		}

		/// <summary>
		/// Sets the element's text, creating it under the root if it is absent. If no document is
		/// loaded, a new one with an m_strSetupNodeName root is created first. Nothing is saved
		/// until Write.
		/// </summary>
		public static void SetString(string strValueName, string strValue)
		{
			XmlElement e = GetSetupElement(strValueName);
			if (e == null)
			{
				if (m_doc == null)
				{
					m_doc = new XmlDocument();
					m_doc.AppendChild(m_doc.CreateNode(XmlNodeType.Element, m_strSetupNodeName, ""));
				}
				XmlElement root = m_doc.DocumentElement;
				e = m_doc.CreateElement(strValueName);
				root.AppendChild(e);
			}
			e.InnerText = strValue;
		}

		/// <summary>
		/// Saves the in-memory document to the same path Read uses. It needs m_doc to exist,
		/// meaning a file was loaded or SetString was called earlier.
		/// </summary>
		public static void Write()
		{
			string strPath = AppPath + "\\" + m_strSetupFileName;
			if (File.Exists(strPath))
			{
				// Make sure file isn't read only
				FileInfo finfo = new FileInfo(strPath);
				finfo.Attributes = FileAttributes.Normal;
			}
			m_doc.Save(strPath);
		}
		#endregion

		#region Properties
		/// <summary>
		/// Directory of the executing assembly, taken from its CodeBase URI and turned into a local
		/// path. It is computed once.
		/// </summary>
		public static string AppPath
		{
			get
			{
				if (m_AppPath == null)
				{
					m_AppPath = System.IO.Path.GetDirectoryName(new Uri(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase).LocalPath);
				}
				return m_AppPath;
			}
		}

		/// <summary>
		/// The setter changes only the cached value for this process and does not touch the XML
		/// document.
		/// </summary>
		public static string ServerURL
		{
			get
			{
				if (m_ServerURL == null)
					m_ServerURL = GetString("ServerURL", DefaultServerURL);
				return m_ServerURL;
			}

			set	{ m_ServerURL = value; }
		}

		/// <summary>
		/// Both getter and setter add a leading and trailing slash, so the default Login becomes
		/// /Login/.
		/// </summary>
		public static string ServerSharedRoot
		{
			get
			{
				if (m_ServerSharedRoot == null)
				{
					m_ServerSharedRoot = GetString("ServerSharedRoot", DefaultServerSharedRoot);
					if (!m_ServerSharedRoot.StartsWith("/"))
						m_ServerSharedRoot = "/" + m_ServerSharedRoot;
					if (!m_ServerSharedRoot.EndsWith("/"))
						m_ServerSharedRoot += "/";
				}
				return m_ServerSharedRoot;
			}
			set
			{
				m_ServerSharedRoot = value;
				if (!m_ServerSharedRoot.StartsWith("/"))
					m_ServerSharedRoot = "/" + m_ServerSharedRoot;
				if (!m_ServerSharedRoot.EndsWith("/"))
					m_ServerSharedRoot += "/";
			}
		}

		/// <summary>
		/// Compares the effective server with the built-in default, so a file setting equal to the
		/// default still counts as production.
		/// </summary>
		public bool IsProduction
		{
			get { return (ServerURL == DefaultServerURL); }
		}

		public static string SharedServerURL
		{
			get
			{
				string strRetVal = string.Format("{0}://{1}{2}{3}", 
					(SuppressSecuredTransport ? @"http" : @"https"),
					ServerURL,
					ServerSharedRoot,
					DefaultServerPath);
				return strRetVal;
			}
		}

		public static string CurrentMainURL
		{
			// Null becomes empty. Any other value not starting with / or http gets a leading slash
			// (an empty string becomes /), and a trailing slash is added, so app becomes /app/.
			// Clearing m_MainURL makes MainURL rebuild from the new value.
			set
			{
				m_CurrentMainURL = value;
				if (m_CurrentMainURL == null)
					m_CurrentMainURL = "";
				else
				{
					if (!m_CurrentMainURL.StartsWith("/") && !m_CurrentMainURL.StartsWith("http"))
						m_CurrentMainURL = "/" + m_CurrentMainURL;
					if (!m_CurrentMainURL.EndsWith("/"))
						m_CurrentMainURL += "/";
				}
				m_MainURL = "";
			}
		}
		/// <summary>
		/// Built once per CurrentMainURL. An absolute http value gets the listener path appended
		/// directly; otherwise the scheme and ServerURL are prefixed. Throws ApplicationException
		/// if CurrentMainURL was never set or was set to null.
		/// </summary>
		public static string MainURL
		{
			get
			{
				if (m_MainURL == "")
				{
					if (m_CurrentMainURL == "")
						throw new ApplicationException("Main URL could not be determined.");

					if (m_CurrentMainURL.StartsWith("http"))
					{
						m_MainURL = string.Format(@"{0}{1}", m_CurrentMainURL, DefaultServerPath);
					}
					else
					{
						m_MainURL = string.Format("{0}://{1}{2}{3}", 
							(SuppressSecuredTransport ? @"http" : @"https"),
							ServerURL,
							m_CurrentMainURL,
							DefaultServerPath);
					}

				}
				return m_MainURL;
			}
		}

		/// <summary>
		/// Builds the same prefix as MainURL but without the listener path, and it is recomputed on
		/// every read.
		/// </summary>
		public static string UpdateURL
		{
			get
			{
				if (m_CurrentMainURL == "")
					throw new ApplicationException("Main URL could not be determined.");

				string strRetVal;
				if (m_CurrentMainURL.StartsWith("http"))
				{
					strRetVal = m_CurrentMainURL;
				}
				else
				{
					strRetVal = string.Format("{0}://{1}{2}", 
						(SuppressSecuredTransport ? @"http" : @"https"),
						ServerURL,
						m_CurrentMainURL);
				}
				return strRetVal;
			}
		}

		/// <summary>
		/// The determined flag is set before the lookup, so the file is consulted at most once. An
		/// explicit set overrides the file value for the rest of the process.
		/// </summary>
		public static bool SuppressSecuredTransport
		{
			get
			{
				// Just Get it once
				if (!m_SuppressSecuredTransportDetermined)
				{
					m_SuppressSecuredTransportDetermined = true;
					m_SuppressSecuredTransport = GetBoolean("SuppressSecuredTransport", DefaultSuppressSecuredTransport);
				}
				return m_SuppressSecuredTransport;
			}
			set
			{
				m_SuppressSecuredTransportDetermined = true;
				m_SuppressSecuredTransport = value;
			}
		}

		public static bool SuppressVersionCheck
		{
			get
			{
				// Just Get it once
				if (!m_SuppressVersionCheckDetermined)
				{
					m_SuppressVersionCheckDetermined = true;
					m_SuppressVersionCheck = GetBoolean("SuppressVersionCheck", DefaultSuppressVersionCheck);
				}
				return m_SuppressVersionCheck;
			}
			set
			{
				m_SuppressVersionCheckDetermined = true;
				m_SuppressVersionCheck = value;
			}
		}

		/// <summary>
		/// Read from the file on every access, not cached, and empty when absent.
		/// </summary>
		public static string Account_Code
		{
			get { return Setup.GetString("Account_Code", ""); }
		}

		/// <summary>
		/// Get or set value to indicate whether or not the application is running in 
		/// the VS.Net Designer.  
		/// </summary>
		public static bool InDesigner
		{
			get
			{
				if (!blnDesignerDetermined)
				{
					// True only while a forms designer hosts the control.
					if (System.ComponentModel.LicenseManager.UsageMode == System.ComponentModel.LicenseUsageMode.Designtime)
					{
						m_InDesigner = true;
					}
					blnDesignerDetermined = true;
				}
				return m_InDesigner;
			}
		}

		/// <summary>
		/// NotCalculated marks that GetProcessorType has not yet queried the system.
		/// </summary>
		private static ProcessorTypes ProcessorType = ProcessorTypes.NotCalculated;
		public enum ProcessorTypes
		{
			Intel=0,
			ARM=5,
			Other=-1,
			NotCalculated=-2
		}

		[System.Runtime.InteropServices.DllImport("coredll.dll")]
		private static extern void GetSystemInfo(int[] iASystemInfo);
		/// <summary>
		/// On first use, calls the native GetSystemInfo from coredll.dll and caches the first int
		/// of the returned array cast to ProcessorTypes. Later calls return the cached value.
		/// </summary>
		public static ProcessorTypes GetProcessorType()
		{
			if (ProcessorType == ProcessorTypes.NotCalculated)
			{
				int[] iASystenInfo = new int[11];
				GetSystemInfo(iASystenInfo);
				ProcessorType = ProcessorTypes.Other;
				try { ProcessorType = (ProcessorTypes)iASystenInfo[0];}
				catch{ ProcessorType = ProcessorTypes.Other;}
			}
			return ProcessorType;
		}
		#endregion
	}
	#endregion 
}
