using System;
using System.Windows.Forms;

namespace ClientAutoUpdate.Event {

    /// <summary>
    /// The base of the invokers: runs CallbackInvoker on the form's thread.
    /// </summary>
    public abstract class EventInvoker {
        private readonly Form m_Form;

        protected EventInvoker(Form form) {
            m_Form = form;
        }

        public void Invoke() {
            m_Form.Invoke(new EventHandler(CallbackInvoker), new object[] { this, EventArgs.Empty });
        }

        protected abstract void CallbackInvoker(object sender, EventArgs e);
    }
}
