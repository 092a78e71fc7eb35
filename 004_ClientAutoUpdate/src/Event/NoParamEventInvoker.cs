/*
 * Calls a callback that takes no arguments on the form's thread. The base Invoke marshals the call
 * to CallbackInvoker, which runs the stored delegate.
 */
using System;
using System.Windows.Forms;

namespace ClientAutoUpdate.Event {
    public class NoParamEventInvoker : EventInvoker {
        private readonly NoParamEvent m_Callback;

        public NoParamEventInvoker(Form form, NoParamEvent callback) : base(form) {
            m_Callback = callback;
        }

        protected override void CallbackInvoker(object sender, EventArgs e) {
            m_Callback();
        }
    }
}
