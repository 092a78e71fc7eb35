/*
 * Hands a Transaction to a TransactionEvent callback through the EventInvoker base, which is given
 * the owning form, and the constructor sets bAsyncCall to true. Invoke(Transaction) stores the
 * transaction in Trans before calling the base Invoke. The overridden CallbackInvoker passes that
 * stored Trans to the callback and skips the call when there is no callback.
 */
using System;
using System.Windows.Forms;
using RENBEBEX.Classes.Event;

namespace RENBEBEX.Classes.Comm
{
    public class TransactionEventInvoker : EventInvoker
    {
        private TransactionEvent Callback;
        public Transaction Trans;
        public TransactionEventInvoker(Form form, TransactionEvent Callback)
            : base(form)
        {
            this.bAsyncCall = true;
            this.Callback = Callback;
        }
        public TransactionEventInvoker(Form form, TransactionEvent Callback, Transaction Trans)
            : this(form, Callback)
        {
            this.Trans = Trans;
        }
        public void Invoke(Transaction Trans)
        {
            // Trans has to be set before Invoke() because CallbackInvoker reads the field rather
            // than taking a parameter, and each call replaces the previous value.
            this.Trans = Trans;
            Invoke();
        }
        protected override void CallbackInvoker(object sender, EventArgs e)
        {
            if (Callback != null)
            {
                Callback(Trans);
            }
        }
    }
}
