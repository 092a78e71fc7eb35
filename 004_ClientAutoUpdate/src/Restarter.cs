using System;
using System.Threading;
using System.Diagnostics;
using ClientAutoUpdate.Event;

namespace ClientAutoUpdate {
    /// <summary>
    /// This class restarts ZenleZa. The class is used in a multi-threaded manner so that the
    /// GUI remains responsive while the restart is in progress. A delegate is passed into the
    /// constructor to which events are sent indicating the success or failure of the
    /// restart. In order to restart ZenleZa, the Start method must be called.
    /// </summary>
    public class Restarter {
        private const String ZENLEZA_APP = "RENBEBEXMain.exe";

        /* The invoker used to send events to report the success of the restart. */
        private readonly NoParamEventInvoker m_SuccessEvent;
        
        /* The invoker used to send events to report the failure of the restart. */
        private readonly StringEventInvoker m_FailureEvent;
        
        /* The thread in which the restart is performed. */
        private Thread m_Thread;

        /* The ZenleZa process. */
        private Process m_ZenleZaProcess;

        /// <summary>
        /// Constructs an instance that contains the necessary information from which a
        /// restart can be performed. 
        /// </summary>
        /// <param name="successEvent">An event used to report the success of the restart.</param>
        /// <param name="failureEvent">An event used to report the failure of the restart.</param>
        public Restarter(NoParamEventInvoker successEvent, StringEventInvoker failureEvent) {
            m_SuccessEvent = successEvent;
            m_FailureEvent = failureEvent;
        }

        /// <summary>
        /// Starts the restart in a separate thread.
        /// </summary>
        public void Start() {
            lock (this) {
                if (m_Thread != null) {
                    throw new InvalidOperationException("ZenleZa was already started.");
                }
                m_Thread = new Thread(new ThreadStart(PerformRestart));
                m_Thread.Start();
            }
        }

        /// <summary>
        /// Aborts the restart.
        /// </summary>
        public void Abort() {
            lock (this) {
                if (m_Thread != null) {
                    m_Thread.Abort();
                    m_Thread = null;
                }
            }
        }

        /* Performs the restart process. */
        private void PerformRestart() {
            String filePath;
            try {
                filePath = String.Format("{0}{1}", AutoUpdate.ZENLEZA_PPC_DIRECTORY, 
                                         ZENLEZA_APP);
                m_ZenleZaProcess = Process.Start(filePath, "");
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
