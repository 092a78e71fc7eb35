using System;
using System.Threading;
using ICSharpCode.SharpZipLib.Zip;
using ClientAutoUpdate.Event;

namespace ClientAutoUpdate {
    /// <summary>
    /// This class installs the downloaded ZenleZa package (a zip archive of the program's files)
    /// by extracting it into the ZenleZa folder, in a separate thread like the other steps.
    /// In order to start the install process, the Start method must be called.
    /// </summary>
    public class Installer {
        /* The local file name of the package. */
        private readonly String m_FileName;

        /* The invokers used to report the success or failure of the install. */
        private readonly NoParamEventInvoker m_SuccessEvent;
        private readonly StringEventInvoker m_FailureEvent;

        /* The thread in which the install is performed. */
        private Thread m_Thread;

        public Installer(String fileName, NoParamEventInvoker successEvent, 
                         StringEventInvoker failureEvent) {
            m_FileName = fileName;
            m_SuccessEvent = successEvent;
            m_FailureEvent = failureEvent;
        }

        /// <summary>
        /// Starts the install in a separate thread.
        /// </summary>
        public void Start() {
            lock (this) {
                if (m_Thread != null) {
                    throw new InvalidOperationException("The install was already started.");
                }
                m_Thread = new Thread(new ThreadStart(PerformInstall));
                m_Thread.Start();
            }
        }

        /// <summary>
        /// Aborts the install.
        /// </summary>
        public void Abort() {
            lock (this) {
                if (m_Thread != null) {
                    m_Thread.Abort();
                    m_Thread = null;
                }
            }
        }

        /* Performs the install process. */
        private void PerformInstall() {
            try {
                new FastZip().ExtractZip(m_FileName, AutoUpdate.ZENLEZA_PPC_DIRECTORY, null);
                m_SuccessEvent.Invoke();
            } catch (Exception x) {
                m_FailureEvent.Invoke(x.Message);
            }
            lock (this) {
                m_Thread = null;
            }
        }
    }
}
