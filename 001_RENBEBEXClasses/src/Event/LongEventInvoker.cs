/*
 * Passes a long to a LongEvent callback: the value is stored in lIn, the inherited Invoke runs,
 * and the CallbackInvoker override hands lIn to the callback.
 */
using System;

namespace RENBEBEX.Classes.Event
{
/// anonymous delegate (to get around marshalling) (for use in InvokeRequired)
public class LongEventInvoker:EventInvoker
{	private LongEvent Callback;
	public long lIn;

	public LongEventInvoker(System.Windows.Forms.Form form,LongEvent Callback):base(form)
	{	this.Callback=Callback;
	}

	public LongEventInvoker(System.Windows.Forms.Form form,LongEvent Callback,long lIn):this(form,Callback)
	{	this.lIn = lIn;
	}

	/// <summary>
	/// Each call replaces any value given to the constructor.
	/// </summary>
	public void Invoke(long lIn)
	{	this.lIn = lIn;
		Invoke();
	}

	protected override void CallbackInvoker(Object sender,EventArgs e)
	{	Callback(lIn);
	}
}
}
