using System;
using System.Collections;
using System.Collections.Generic;
using System.Text;
using System.IO;
using System.Threading;
using System.Net;
using RENBEBEX.Classes.Controls;
using ICSharpCode.SharpZipLib.Zip.Compression.Streams;

namespace RENBEBEX.Classes.Comm
{
public class Transaction
{	protected const double TimeOutWarning = 10d; // seconds
	protected const double TimeOutError = 30d; // seconds
	public const int ProgressBarMax = (int)(TimeOutError * TimeOutWarning);

	protected static List<Transaction> CurrentTransactions = new List<Transaction>();
	public TransactionStatuses Status;
	public string strError;

	public enum TransactionStatuses
	{	New=0, Queued=1, InProcessPost=2, InProcessRead=3, Parsing=4, Error=5, Completed=6 }

	protected TransactionEventInvoker OnTransactionFinish;

	public static string LastSuccessfulTransDesc;
	public static string LastSuccessfulTransDateTime;
	public static string LastAttemptedTransDesc;
	public static string LastSuccessfulTransactionID;

	static string[] strANoSessionTrans = { "SessionLogin","Sleep" };
	static string[] strASharedURLTrans = { "SessionRetrieveURL" };
	static string[] strATimedOutSessionTrans = { "SessionLogout","SessionReactivate","SessionSuspend" };

	private bool m_UsesSharedURL;
	protected bool m_NeedsSession;
	protected bool m_NeedsActiveSession;

	public static void CancelAllTransactions()
	{	while(CurrentTransactions.Count>0)
		{	Transaction tr=(Transaction)CurrentTransactions[CurrentTransactions.Count-1];
			tr.Current = false;

			tr.StopMonitor();
			tr.StopTransaction();
		}
	}

	protected bool Current
	{	get
		{	return(CurrentTransactions.Contains(this));
		}
		set
		{	if(value)
			{	if(!Current)
				{	CurrentTransactions.Add(this);
				}
			}
			else
			{	CurrentTransactions.Remove(this);
			}
		}
	}

	public string TransactionName
	{	get
		{	return((string)((Param)m_ParamsInput[0]).Internal);
		}
	}

	public bool UsesSharedURL
	{	get
		{	return(m_UsesSharedURL);
		}
	}

	public bool NeedsSession
	{	get
		{	return(m_NeedsSession);
		}
	}

	public bool NeedsActiveSession
	{	get
		{	return(m_NeedsActiveSession);
		}
	}

	/// Server pools, APIs and commands of the later call shapes; like the counts, they size the lists.
	public enum WebPool { }
	public enum API { Resident }
	public enum Command { GetList }

	/// Positions of DrugSearchQuery's parameters.
	public static class Fac_Rx_DrugMast_List
	{	public const int PageNum = 2;
		public static class Criteria
		{	public const int DrugDesc = 3, RxOTC = 4, NondrugDrug = 5, DiscontinuedFlag = 6;
		}
		public static class Return
		{	public const int SearchingMoreFlag = 4, ArrayOfData = 5;
		}
	}

	public Transaction(string strTrans,int iPrmsToServer):this(strTrans,iPrmsToServer,iPrmsToServer)
	{	}

	/// Constructor sets first client param = string transaction name, sets default first pointer
	public Transaction(string strTrans,int iPrmsToServer,int iPrmsFromServer)
	{	m_ParamsInput = new ArrayList(iPrmsToServer);
		m_ParamsOutput = new ArrayList(iPrmsFromServer);

		// add first param

		setParameter(0,strTrans);

		// Set flag for server shared/main URL

		m_UsesSharedURL = false;
		m_NeedsSession = false;
		m_NeedsActiveSession = false;

		if(Array.BinarySearch(strASharedURLTrans,strTrans)>=0)
		{	m_UsesSharedURL = true;
		}
		else if(Array.BinarySearch(strANoSessionTrans,strTrans)<0)
		{	// OK to use main URL
			m_NeedsSession = true;

			// insert sessioninfo encrypted as second param
			setParameter(1,Session.SessionInfoEncrypted);

			if(Array.BinarySearch(strATimedOutSessionTrans,strTrans)>=0)
			{	m_NeedsActiveSession = false;
			}
			else
			{	m_NeedsActiveSession = true;
			}

		}
	}

	protected ArrayList m_ParamsInput;
	protected ArrayList m_ParamsOutput;

	/// adds parameter at the end of the transaction string
	public void addParameter(string strParam)
	{	addParameter((Param)new ParamString(strParam));
	}

	/// adds parameter at the end of the transaction string
	public void addParameter(byte[] yAParam)
	{	addParameter((Param)new ParamBinary(yAParam));
	}

	/// adds parameter at the end of the transaction string
	public void addParameter(object objParam)
	{	if(objParam==null)
		{	addParameter((Param)new ParamString(""));
		}
		else
		{	addParameter((Param)new ParamString(objParam));
		}
	}

	/// Adds param to outgoing transaction
	/// 
	public void addParameter(Param paramOut)
	{	m_ParamsInput.Add(paramOut);
	}

	public void setParameter(int iPointer,string strParam)
	{	setParameter(iPointer,(Param)new ParamString(strParam));
	}

	public void setParameter(int iPointer,byte[] yAParam)
	{	setParameter(iPointer,(Param)new ParamBinary(yAParam));
	}

	public void setParameter(int iPointer,object objParam)
	{	if(objParam is string)
		{	setParameter(iPointer,(Param)new ParamString((string)objParam));
			return;
		}
		else if(objParam is byte[])
		{	setParameter(iPointer,(Param)new ParamBinary((byte[])objParam));
			return;
		}
		else if(objParam is Param)
		{	setParameter(iPointer,(Param)objParam);
			return;
		}
		setParameter(iPointer,(Param)new ParamString(objParam));
	}

	/// Place parameter at indicated pointer. Default is position 0,
	/// which can only be set with this method. Otherwise, addParameter() is
	/// preferable.
	/// 
	public void setParameter(int iPointer,Param paramOut)
	{	while(iPointer>=m_ParamsInput.Count)
		{	m_ParamsInput.Add(null);
		}
		m_ParamsInput[iPointer] = paramOut;
	}

	/// returns parameter in position iPointer, or null string if it doesn't exist
	public Param getParamOut(int iPointer)
	{	Param paramOut;
		if(iPointer>=m_ParamsInput.Count)
		{	paramOut=null;
		}
		else
		{	paramOut=(Param)m_ParamsInput[iPointer];
		}
		return(paramOut);
	}

	public string getErrorCode()
	{	return(getStringParameter(0));
	}

	public int Error_Code
	{	get
		{	return(getIntParameter(0,1));
		}
	}

	public string Error_Text
	{	get
		{	return getStringParameter(1);
		}
	}

	public string getErrorText()
	{	return getStringParameter(1);
	}

	public string getSessionInvalid()
	{	return getStringParameter(2);
	}

	/// setParamIn(): set incoming transaction parameter
	public void setParamIn(int iPointer,Param param)
	{	while(iPointer>=m_ParamsOutput.Count)
		{	m_ParamsOutput.Add(null);
		}
		m_ParamsOutput[iPointer]=param;
	}

	/// Returns indicated parameter, or null if wrong position
	public object getParameter(int iPointer)
	{	object objOut=null;
		if(iPointer<m_ParamsOutput.Count)
		{	Param param = (Param)m_ParamsOutput[iPointer];
			if(param!=null)
			{	objOut = param.Internal;
			}
		}
		return(objOut);
	}

	public bool getBoolParameter(int iPointer,bool Default)
	{	object obj = getParameter(iPointer);
		return(Helper.ConvBool(obj,Default));
	}

	/// Returns indicated parameter as a string, or empty string if null value,
	/// or indicated parameter not found.
	public string getStringParameter(int iPointer)
	{	object obj = getParameter(iPointer);
		return(Helper.ConvString(obj,""));
	}

	public int getIntParameter(int iPointer,int Default)
	{	object obj = getParameter(iPointer);
		return(Helper.ConvInt(obj,Default));
	}

	public long getLongParameter(int iPointer,long Default)
	{	object obj = getParameter(iPointer);
		return(Helper.ConvLong(obj,Default));
	}

	public double getDoubleParameter(int iPointer,double Default)
	{	object obj = getParameter(iPointer);
		return(Helper.ConvDouble(obj,Default));
	}
	/// Returns transaction string for client to send to server
	// Buffer size constant based on sample runs. Large enough that only <3% need to double buffer,
	// small enough that <20% remain unfilled).
	public string GetTransactionString()
	{	StringBuilder buffer = new StringBuilder(1024);
		foreach(Param paramOut in m_ParamsInput)
		{	if(paramOut!=null)
			{	paramOut.Write(ref buffer);
			}
			buffer.Append('\u0001');
		}
		return(buffer.ToString());
	}

	/// puts transaction string into its component parts
	/// 
	public void ParseTransactionString(string strTrans)
	{	
		string[] strAPrms = strTrans.Split(new char[] { '\u0001' });
		
		for(int i=0;i<strAPrms.Length;i++)
		{	if(i>=m_ParamsOutput.Count)
			{	m_ParamsOutput.Add(new ParamString(strAPrms[i]));
			}
			else if(m_ParamsOutput[i]==null)
			{	m_ParamsOutput[i] = new ParamString(strAPrms[i]);
			}
			else
			{	((Param)m_ParamsOutput[i]).Internal = strAPrms[i];
			}
		}
	}

	protected StopWatch watch;
	protected Thread thrdRunner;
	protected Thread thrdMonitor;
	protected bool blnInTimeOut;
	protected Exception exError;

	protected RENBEBEX.Classes.Controls.FormExt m_Form;
	protected HttpWebRequest req;

	public RENBEBEX.Classes.Controls.FormExt Form
	{	get
		{	return(m_Form);
		}
	}

	public int ProgressBarCurrent
	{	get
		{	int i = Convert.ToInt32(Math.Floor(watch.ElapsedSeconds*TimeOutWarning));
			if(i>ProgressBarMax)
			{	i=ProgressBarMax;
			}
			return(i);
		}
	}

	public void run(TransactionEvent OnTransactionFinishEvent)
	{	run(null,OnTransactionFinishEvent);
	}

	public void run(FormExt form,TransactionEvent OnTransactionFinishEvent)
	{	m_Form = form;
		OnTransactionFinish = new TransactionEventInvoker(form,OnTransactionFinishEvent,this);

		ReRun();
	}
	
	public void ReRun()
	{	Status=TransactionStatuses.Queued;
		Current = true;
		blnInTimeOut = false;
		exError=null;
	
		if(watch==null)
		{	watch = new StopWatch();
		}
		watch.Start();

		thrdRunner = new Thread(new ThreadStart(PerformInThread));
		thrdMonitor = new Thread(new ThreadStart(MonitorInThread));

		// The monitor starts first: a runner that ends at once stops and clears it.
		thrdMonitor.Start();
		thrdRunner.Start();
	}

	/// Kills in-process thread.
	public void StopTransaction()
	{	if(thrdRunner!=null)
		{	Status=TransactionStatuses.Error;
			thrdRunner.Abort();
			thrdRunner = null;
		}
	}

	/// Kills timeout monitor thread ( if active)
	public void StopMonitor()
	{	if(thrdMonitor!=null)
		{	thrdMonitor.Abort();
			thrdMonitor = null;
		}
	}

	public void PerformInThread()
	{	try
		{	if(Status==TransactionStatuses.Error)
			{	throw(new ErrorHandledException());
			}
			Status=TransactionStatuses.InProcessPost;
			if(UsesSharedURL)
			{	req = (HttpWebRequest)WebRequest.Create(Setup.SharedServerURL);
			}
			else
			{	req = (HttpWebRequest)WebRequest.Create(Setup.MainURL);
			}

			string strOut = GetTransactionString();
			byte[] yA = Encoding.ASCII.GetBytes(strOut);

			req.Method = "POST";
			req.ContentLength = yA.Length;
			// Setting the timeout longer than the error timeout.
			// (So Connection Error message doesn't show before timeout error fires)
			req.Timeout = 35000;

			Stream oss=null;
			try
			{	oss = req.GetRequestStream();

				if(Status==TransactionStatuses.Error)
				{	throw(new ErrorHandledException());
				}
				oss.Write(yA,0,yA.Length);
				oss.Close();

				if(Status==TransactionStatuses.Error)
				{	throw(new ErrorHandledException());
				}
				oss=null;
			}
			finally
			{	if(oss!=null)
				{	try
					{	oss.Close();
					}
					catch
					{	}
					oss=null;
				}
			}

			HttpWebResponse response = null;
			StreamReader iss = null;
			string strIn = null;
			if(Status==TransactionStatuses.Error)
			{	throw(new ErrorHandledException());
			}
			Status=TransactionStatuses.InProcessRead;
			try
			{	response = (HttpWebResponse)req.GetResponse();
				if(Status==TransactionStatuses.Error)
				{	throw(new ErrorHandledException());
				}
				
				if(Helper.ConvBool(response.GetResponseHeader("Compressed"),false))
				{	// Decompress the data as we read it:
					iss = new StreamReader(new InflaterInputStream(response.GetResponseStream()),System.Text.Encoding.ASCII);
				}
				else
				{	iss = new StreamReader(response.GetResponseStream(),System.Text.Encoding.ASCII);
				}
	
				if(Status==TransactionStatuses.Error)
				{	throw(new ErrorHandledException());
				}
				strIn =  iss.ReadToEnd();
				if(Status==TransactionStatuses.Error)
				{	throw(new ErrorHandledException());
				}
				iss.Close();
				iss=null;
				response.Close();
				response=null;
			}
			finally
			{	if(iss!=null)
				{	try
					{	iss.Close();
					}
					catch
					{	}
					iss=null;
				}
				if(response!=null)
				{	try
					{	response.Close();
					}
					catch
					{
					}
					response=null;
				}
			}

			if(Status==TransactionStatuses.Error)
			{	throw(new ErrorHandledException());
			}
			Status=TransactionStatuses.Parsing;
			ParseTransactionString(strIn);

			if(NeedsSession)
			{	// If session is locked, and doesn't need to be unlocked for this transaction,
				// inform the session manager so that it can (optionally) auto-lock up again.

				if(getSessionInvalid()=="1")
				{	if(m_NeedsActiveSession)
					{	throw(new SessionLockedException());
					}
					// Otherwise, swallow up the notice that the session was locked
				}
				else if(getSessionInvalid()=="2" && !(TransactionName=="SessionLogout"))
				{	throw(new SessionInvalidException());
				}
			}
			
			if(Status==TransactionStatuses.Error)
			{	throw(new ErrorHandledException());
			}
			Status=TransactionStatuses.Completed;
			Current = false;
			if(!blnInTimeOut)
			{	TransactionComplete();
			}
			StopMonitor();

			// There's a 30-second wait built into .Net, and it preserves
			// the servicepoint across requests unless we take an action
			// to remove it. Once we remove it, it builds up a new one.
			   
			req.ServicePoint.MaxIdleTime=ServicePointManager.MaxServicePointIdleTime;
			req = null;
		}
		catch(ErrorHandledException)
		{	// if the error is handled, don't get bothered by it.
			Current=false;
		}
		catch(Exception ex)
		{	Current=false;
			if(Status!=TransactionStatuses.Error)
			{	Status=TransactionStatuses.Error;
				exError=ex;
				StopMonitor();
				if(!Session.ShuttingDown && !blnInTimeOut)
				{	HandleException(false);
				}
			}
		}
	}

	public void TransactionComplete()
	{	if(!Session.ShuttingDown)
		{	OnTransactionFinish.Invoke();
		}
	}

	public void HandleException(Exception ex,bool blnReplaceCurrentWindow)
	{	if(exError==null)
		{	exError = ex;
		}
		HandleException(blnReplaceCurrentWindow);
	}

	public void HandleException(bool blnReplaceCurrentWindow)
	{	// Previously, one option was to attempt-retry.
		// Now, we've moved this to part of the "Handled exception" and the user
		// is able to follow the re-attempt button.

		Status = TransactionStatuses.Error;

		// Now, an exception can actually come out...
		string strErrorNotHandled = "Unspecified Error";
		if(exError!=null)
		{	if(req!=null)
			{	req.ServicePoint.MaxIdleTime=1;
			}
			req = null;
			strErrorNotHandled = exError.Message;
			if(exError is WebException)
			{	try
				{	HttpWebResponse hwr = (HttpWebResponse)((WebException)exError).Response;
					if(hwr!=null)
					{	strErrorNotHandled = strErrorNotHandled+"\r\nWeb Page Status: "+hwr.StatusCode+"-"+hwr.StatusDescription;
						hwr.Close();
					}
				}
				catch(Exception)
				{	}
			}
		}

		if(Session.ShuttingDown)
		{	// user probably pressed cancel button, so just swallow whatever
			return;
		}
		if(exError is ErrorHandledException)
		{	// Indicates that method already handled the problem, e.g. in a UI thread
			return;
		}
		else if(exError is SessionLockedException)
		{	// same as session timed out
			Session.SessionTimedOut(this,blnReplaceCurrentWindow);
		}
		else if(exError is SessionInvalidException)
		{	// can't continue after session timed out
			Session.SessionInvalid();
		}
		else
		{	// just present vanilla connection error message
			frmConnectionError.DisplayForm(this,strErrorNotHandled,blnReplaceCurrentWindow);
		}
	}

	public void MonitorInThread()
	{	bool blnDone = false;
		bool blnTimedOut=false;
		while(!blnDone)
		{	switch(Status)
			{	case TransactionStatuses.Error:
					blnDone=true;
					break;
				case TransactionStatuses.Completed:
					blnDone=true;
					break;
				default:
					if(watch.ElapsedSeconds>=TimeOutWarning)
					{	blnTimedOut=true;
						blnDone=true;
					}
					break;
			}
			if(!blnDone)
			{	try
				{	Thread.Sleep(1000);
				}
				catch(Exception)
				{	blnDone=true;
				}
			}
			
		}
		thrdMonitor=null;
		if(blnTimedOut)
		{	blnInTimeOut = true;
			frmConnectionTimeout.DisplayForm(this);
		}
	}
}
}
