/*
 * Runs a StringEvent callback with a stored string, leaving the choice of thread to the base
 * EventInvoker.
 */
using System;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Event
{
	public class StringEventInvoker : EventInvoker
	{
		private StringEvent Callback;
		public string strIn = null;

		public StringEventInvoker(Form form, StringEvent Callback)
			: base(form)
		{
			this.Callback = Callback;
		}

		public StringEventInvoker(Form form, StringEvent Callback, string strIn)
			: this(form, Callback)
		{
			this.strIn = strIn;
		}

		public void Invoke(string strIn)
		{
			// Kept in the field because CallbackInvoker gets no string argument and reads strIn
			// instead.
			this.strIn = strIn;
			Invoke();
		}

		protected override void CallbackInvoker(object sender, EventArgs e)
		{
			Callback(strIn);
		}
	}
}
