using System;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Barcode
{
    /// <summary>
    /// Front end of the device's scanner: while started, each scan goes to Handler on the thread
    /// of the current form.
    /// </summary>
    public static class BarcodeReceiver
    {
        public static IBarcodeHandler Handler;
        private static bool bStarted = false;

        public static void Start()
        {
            bStarted = true;
        }

        public static void Stop()
        {
            bStarted = false;
        }

        public static void Dispose()
        {
            bStarted = false;
        }

        /// <summary>
        /// Called by the scanner with the text of one barcode.
        /// </summary>
        public static void Scan(string BarcodeText)
        {
            FormRunner runner = FormRunner.CurrentFormRunner();
            if (!bStarted || Handler == null || runner == null || runner.form == null)
            {
                return;
            }
            MethodInvoker handle = delegate { Handler.HandleBarcode(BarcodeText); };
            runner.form.BeginInvoke(handle);
        }
    }
}
