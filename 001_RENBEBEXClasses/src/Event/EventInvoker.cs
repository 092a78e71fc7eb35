using System;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Event
{
	/// <summary>
	/// Base of the invokers: runs CallbackInvoker on the form's thread, or directly when there is no form.
	/// </summary>
	public abstract class EventInvoker
	{
		public Form form;
		protected bool bAsyncCall = false;

		protected EventInvoker(Form form)
		{
			this.form = form;
		}

		public void Invoke()
		{
			if (form == null || form.IsDisposed || !form.IsHandleCreated || !form.InvokeRequired)
			{
				CallbackInvoker(this, EventArgs.Empty);
			}
			else if (bAsyncCall)
			{
				form.BeginInvoke(new EventHandler(CallbackInvoker), new object[] { this, EventArgs.Empty });
			}
			else
			{
				form.Invoke(new EventHandler(CallbackInvoker), new object[] { this, EventArgs.Empty });
			}
		}

		protected abstract void CallbackInvoker(object sender, EventArgs e);
	}
}
