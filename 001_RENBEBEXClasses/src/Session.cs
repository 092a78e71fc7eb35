using System;
using System.Windows.Forms;
using System.IO;

using RENBEBEX.Classes;
using RENBEBEX.Classes.Barcode;
using RENBEBEX.Classes.Comm;
using RENBEBEX.Classes.Event;
using RENBEBEX.Classes.Table;

namespace RENBEBEX.Classes
{
public class Session
{	public static string Account_Code;	// Last username entered
	public static string User_ID;
	public static string Users_Name;
	public static string Users_LastFirstInitial;
	public static string Users_Type;
	public static int Account_Type;
	public static string Resident_ID;
	public static string DAW_Token;
	public static string Printer_ID;
	public static string Printer_Desc;
	public static string Facility_ID;	// currently selected facility
	public static string Facility_Desc;
	public static string Unit_ID;		// currently selected unit, for screens that focus on a
	public static string Unit_Desc;		// particular unit.
	public static string Unit_Code;
	public static string Shift_ID;
	public static string Shift_Desc;
	public static string Shift_StartTime;
	public static string CNAGroupCount;
	public static string CNAGroupCode;
	public static string Version;
	public static string strUserName;		// Used for SigmaCareFileSystem
	public static string AreaCode;		// Used for SigmaCarFileSystem
	public static string strBroadcastMessage_LastViewed;

	public static SessionStates SessionState
	{	get
		{	return(m_SessionStates);
		}
		set
		{	m_SessionStates = value;
		}
	}
	public static RENBEBEX.Classes.Table.List UserRoles
	{	get
		{	return(m_UserRoles);
		}
		set
		{	m_UserRoles = value;
		}
	}

	private static SessionStates m_SessionStates=SessionStates.None;
	private static RENBEBEX.Classes.Table.List m_UserRoles = null;

	public static string SessionInfoEncrypted="";

	public static bool CNAIncludeAllDaysFlag=false;

	public static RENBEBEX.Classes.Table.List FacilityList = new RENBEBEX.Classes.Table.List(2);
	public static RENBEBEX.Classes.Table.List UnitList = new RENBEBEX.Classes.Table.List(6);
	public static RENBEBEX.Classes.Table.List UnitShiftList = new RENBEBEX.Classes.Table.List(6);
	public static System.Collections.Hashtable UnitCollection = new System.Collections.Hashtable();
	public static RENBEBEX.Classes.Table.List ShiftList = new RENBEBEX.Classes.Table.List(6);

	public static string CNAPreference = "0";
	public static string CNAInstructionAlert = "0";

	/// <summary>
	/// The following UserRoleColumns are derived from the login process. The solution from this enumeration does not include
	/// Managers as roles do, so this is part of the Session subclass.
	/// </summary>
	public enum UserRoleColumns { Users_ID, UserType_Desc, Account_Desc, NumFields }

	// For Sigma Drive
	public static void Logout(object objSender,EventArgs e)
	{	Logout();
	}

	public static void Logout()
	{	if(Session.SessionInfoEncrypted=="")
		{	Shutdown();
		}
		else
		{	Transaction trans = new Transaction("SessionLogout",2,2);
			trans.run(new TransactionEvent(LogoutHandler));
		}
	}

	protected static bool m_ShuttingDown = false;
	public static bool ShuttingDown
	{	get
		{	return(m_ShuttingDown);
		}
	}

	public static void LogoutHandler(Transaction trans)
	{	Shutdown();
	}

	public static void Shutdown()
	{	m_ShuttingDown = true;
		BarcodeReceiver.Dispose();
		SessionState = SessionStates.LoggedOut;

		Session.SessionInfoEncrypted = "";

		Transaction.CancelAllTransactions();
		FormRunner.CloseAllForms();
	}

	public static void Suspend(object objSender,EventArgs e)
	{	Suspend();
	}

	public static void Suspend(Form frm)
	{	Suspend();
	}

	/// To suspend session causes another transaction. Would be better to first lock the client, then
	/// lock the server. Also the client may not be able to access the server, and the session would
	/// be stranded.
	public static void Suspend()
	{	if(Session.SessionInfoEncrypted=="")
		{	return;
		}
		FormRunner.PrefetchForm(typeof(RENBEBEX.Classes.Comm.frmSessionLocked));
		
		Transaction trans = new Transaction("SessionSuspend",2,3);
		trans.run(new TransactionEvent(SuspendHandler));
	}

	/// This is a handler for a transaction through RENBEBEX.Classes.Session
	private static void SuspendHandler(Transaction trans)
	{	// If transaction succeeded, start locked-state right away. No need to wait.
		if(trans.getErrorCode().Equals("0"))
		{	SessionTimedOut(null,false);
			return;
		}
		
		// Otherwise, just report the error.
		MessageBox.Show(trans.getErrorText());
	}

	/// If the logout button is pressed twice very quickly, then we want to protect this.
	private static bool bTimeOutHandled=false;

	// Session state becomes "Timed Out" (not exclusive with being Locked in UI).
	public static void SessionTimedOut(Transaction OriginalTrans,bool blnReplaceCurrentWindow)
	{	lock(typeof(Session))
		{	if(!bTimeOutHandled)
			{	SessionState = SessionStates.TimedOut;
				bTimeOutHandled=true;
				RENBEBEX.Classes.Comm.frmSessionLocked.DisplayForm(OriginalTrans,blnReplaceCurrentWindow);
			}
		}
	}

	public static void SessionReactivated()
	{	SessionState = SessionStates.Valid;
		bTimeOutHandled = false;
	}


	public static void SessionInvalid()
	{	SessionState = SessionStates.LoggedOut;
		Session.SessionInfoEncrypted = "";
		RENBEBEX.Classes.Comm.frmSessionInvalid.DisplayForm();
	}

	public static void ClearFacility()
	{	Facility_ID = "";
		Facility_Desc = "";
	}

	class LoginTrans
	{	private TransactionEventInvoker OnLoginSuccess;
		private StringEventInvoker OnLoginFailure;
		private RENBEBEX.Classes.Event.NoParamEventInvoker OnNewVersionRequired;

		private string Users_HashedPassword;

		public LoginTrans(TransactionEventInvoker OnLoginSuccess,StringEventInvoker OnLoginFailure,
			NoParamEventInvoker OnNewVersionRequired,string Users_RawPassword)
		{	this.OnLoginSuccess = OnLoginSuccess;
			this.OnLoginFailure = OnLoginFailure;
			this.OnNewVersionRequired = OnNewVersionRequired;

			this.Users_HashedPassword = MD5.GetHashString(Users_RawPassword);

			SessionState=SessionStates.None;
		}

		public void PerformLogin()
		{	PerformSessionRetrieveURL();
		}

		private void PerformSessionRetrieveURL()
		{	Transaction trans=new Transaction("SessionRetrieveURL",2,4);
			trans.setParameter(1,Session.Account_Code);

			trans.run(new TransactionEvent(SessionRetrieveURLHandler));
		}

		private void SessionRetrieveURLHandler(Transaction trans)
		{	string strErrorText = trans.getErrorText();
			string strURLReturned =
				trans.getStringParameter(3);

			if(trans.getErrorCode()!="0")
			{	if(strErrorText=="")
				{	strErrorText = "Error not specified.";
				}
			}
			else if(strURLReturned=="" && strErrorText=="")
			{	strErrorText = "Main URL could not be determined.";
			}

			if(strErrorText!="")
			{	OnLoginFailure.Invoke(strErrorText);
			}
			else
			{	Setup.CurrentMainURL = strURLReturned;
				PerformSessionLogin();
			}
		}

		private void PerformSessionLogin()
		{	Transaction trans=new Transaction("SessionLogin",5,6);

			trans.setParameter(1,Session.Account_Code);
			trans.setParameter(2,Session.Users_Name);
			trans.setParameter(3,Users_HashedPassword);
			trans.setParameter(4,(object)2);
			trans.setParameter(5,Setup.GetBoolean("SuppressCompression",false));
			trans.setParameter(6,Setup.SuppressVersionCheck);
			trans.setParameter(7,FileVersionNumber);
			trans.setParamIn((int)LoginResponseParams.StateInfo,
				new ParamList(1,11));
			trans.run(new TransactionEvent(SessionLoginResponseHandler));
		}

		/// Gets the client version number from the version file.
		private long FileVersionNumber
		{	get
			{	string strFileName = Setup.AppPath+@"\SigmaCareVersion.txt";
				if(!File.Exists(strFileName))
					return(0);
			
				// The file exists, but to work in theatre (this is a new addition to
				// the repertoire), we want to be able to exit quickly if it can't be read.
				long lResult=0;
				StreamReader file=null;
				try
				{	file = File.OpenText(strFileName);
					string str = file.ReadLine().Trim();
					
					lResult=Helper.ConvLong(str,0);
					
					file.Close();
					file=null;
				}
				catch(Exception)
				{	}
				finally
				{	if(file!=null)
					{	try
						{	file.Close();
						}
						catch(Exception)
						{	}
					}
				}
				return(lResult);
			}
		}
		private void SessionLoginResponseHandler(Transaction trans)
		{	switch(trans.Error_Code)
			{	case 2:
					OnNewVersionRequired.Invoke();
					break;
				default:
					string strError = trans.Error_Text;
					if(strError=="") strError = "Login error not specified";
					OnLoginFailure.Invoke(strError);
					break;
				case 0:
					Session.SessionInfoEncrypted = trans.getStringParameter((int)LoginResponseParams.SessionInfoEncrypted);
				
					Session.FillSession((RENBEBEX.Classes.Table.List)trans.getParameter((int)LoginResponseParams.StateInfo));

					OnLoginSuccess.Invoke(trans);
					break;
			}
		}
	}

	/// <summary>
	/// The following LoginResponseParams are derived from the login process.
	/// </summary>
	public enum LoginResponseParams { SessionInfoEncrypted=3, Session_Status,StateInfo,NumFields }



	/// <summary>
	/// The following StateInfoColumns are derived from the login process.
	/// </summary>
	public enum StateInfoColumns { Users_ID, Users_Name, Users_Type,Users_LFInitial,DAWToken,Facility_ID,Printer_ID,Printer_Desc,
		CNAPreference,CNAInstructionAlert,Account_Type,NumFields }

	public static void PerformLogin(TransactionEventInvoker OnLoginSuccess,StringEventInvoker OnLoginFailure,
		NoParamEventInvoker OnNewVersionRequired,string Account_Code,string Users_Name,string Users_RawPassword)
	{	LoginTrans loginTrans = new LoginTrans(OnLoginSuccess,OnLoginFailure,OnNewVersionRequired,Users_RawPassword);
		// store account code
		Session.Account_Code = Account_Code;
		Session.Users_Name = Users_Name;
		loginTrans.PerformLogin();
	}

	public static void FillSession(RENBEBEX.Classes.Table.List list)
	{	RENBEBEX.Classes.Table.Row row = list[0];
		User_ID = Convert.ToString(row[(int)StateInfoColumns.Users_ID]);
		Users_Name = Convert.ToString(row[(int)StateInfoColumns.Users_Name]);
		Users_Type = Convert.ToString(row[(int)StateInfoColumns.Users_Type]);
		Users_LastFirstInitial = Convert.ToString(row[(int)StateInfoColumns.Users_LFInitial]);
		DAW_Token = Convert.ToString(row[(int)StateInfoColumns.DAWToken]);
		Facility_ID = Convert.ToString(row[(int)StateInfoColumns.Facility_ID]);
		Printer_ID = Convert.ToString(row[(int)StateInfoColumns.Printer_ID]);
		Printer_Desc = Convert.ToString(row[(int)StateInfoColumns.Printer_Desc]);
		CNAPreference = Convert.ToString(row[(int)StateInfoColumns.CNAPreference]);
		CNAInstructionAlert = Convert.ToString(row[(int)StateInfoColumns.CNAInstructionAlert]);
		Account_Type = Helper.ConvInt(row[(int)StateInfoColumns.Account_Type],0);
	}
}
}
