/*
 * Passes one string to a callback on the form's thread. Invoke(string) stores the string in
 * m_StrIn, then the base Invoke marshals the call to CallbackInvoker, which reads the string back.
 */
using System;
using System.Windows.Forms;

namespace ClientAutoUpdate.Event {
    public class StringEventInvoker : EventInvoker {
        private readonly StringEvent m_Callback;
        private String m_StrIn;

        public StringEventInvoker(Form form, StringEvent callback) : base(form) {
            m_Callback = callback;
        }

        public void Invoke(String strIn) {
            m_StrIn = strIn;
            Invoke();
        }

        protected override void CallbackInvoker(object sender, EventArgs e) {
            m_Callback(m_StrIn);
        }
    }
}
