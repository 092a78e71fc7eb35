/*
 * Adapts a parameterless NoParamEvent callback to the EventInvoker base. The overridden
 * CallbackInvoker ignores sender and args and calls it with no null check.
 */
using System;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Event
{
    public class NoParamEventInvoker : EventInvoker
    {
        private NoParamEvent Callback;
        public NoParamEventInvoker(Form form, NoParamEvent Callback)
            : base(form)
        {
            this.Callback = Callback;
        }
        protected override void CallbackInvoker(object sender, EventArgs e)
        {
            Callback();
        }
    }
}
