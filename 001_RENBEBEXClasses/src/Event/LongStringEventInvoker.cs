using System;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Event
{
	/// <summary>
	/// This class is used to provide a useful mechanism for invoking an event
	/// while on a different thread.
	/// </summary>
    public class LongStringEventInvoker : EventInvoker
	{
        /// <summary>
        /// The arguments are stored in fields rather than passed along, so CallbackInvoker can
        /// reach them when it runs later through the base class.
        /// </summary>
        private LongStringEvent Callback;
        public long lIn = 0;
        public string strText = null;
        
        public LongStringEventInvoker(Form form, LongStringEvent Callback)
            :base(form)
        {
            this.Callback = Callback;
        }

        public LongStringEventInvoker(Form form, LongStringEvent Callback, long lIn, string strText)
            : this(form, Callback)
        {
            this.lIn = lIn;
            this.strText = strText;
        }

        /// <summary>
        /// The fields are overwritten on each call. A later Invoke before the callback runs changes
        /// the values the callback sees.
        /// </summary>
        public void Invoke(long lIn, string strText)
        {
            this.lIn = lIn;
            this.strText = strText;
            Invoke();
        }

        protected override void CallbackInvoker(object sender, EventArgs e)
        {
            Callback(lIn, strText);
        }
    }
}
