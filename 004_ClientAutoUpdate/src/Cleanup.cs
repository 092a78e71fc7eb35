using System;
using System.IO;
using System.Threading;
using ClientAutoUpdate.Event;

namespace ClientAutoUpdate {

    /// <summary>
    /// This class cleans up the ZenleZa folder after the auto update is downloaded,
    /// decompressed, and installed. The class is used in a multi-threaded manner so that the
    /// GUI remains responsive during the cleanup process. A delegate is passed into the
    /// constructor to which events are sent indicating the success or failure of the
    /// cleanup process. In order to start the clean up process, the Start method must be
    /// called.
    /// </summary>
    public class Cleanup {
        /* A list of files that need to be hidden. */
        private readonly String[] m_HiddenFiles = new String[] { 
            "ZenleZa_App.exe", "DordaNia.exe", "ZenleZaVersion.txt" 
        };

        /* The name of the decompressed zip file. */
        private readonly String m_DecompressedFileName;

        /* The invoker used to send events to report the success of the cleanup. */
        private readonly NoParamEventInvoker m_SuccessEvent;
        
        /* The invoker used to send events to report the failure of the cleanup. */
        private readonly StringEventInvoker m_FailureEvent;
        
        /* The thread in which the cleanup is performed. */
        private Thread m_Thread;

        /// <summary>
        /// Constructs an instance that contains the necessary information from which a
        /// cleanup can be performed. 
        /// </summary>
        /// <param name="decompressedFileName">The file name of the decompressed zip file.</param>
        /// <param name="successEvent">An event used to report the success of the cleanup.</param>
        /// <param name="failureEvent">An event used to report the failure of the cleanup.</param>
        public Cleanup(String decompressedFileName, NoParamEventInvoker successEvent, 
                       StringEventInvoker failureEvent) {
            m_DecompressedFileName = decompressedFileName;
            m_SuccessEvent = successEvent;
            m_FailureEvent = failureEvent;
        }

        /// <summary>
        /// Starts the cleanup in a separate thread.
        /// </summary>
        public void Start() {
            lock (this) {
                if (m_Thread != null) {
                    throw new InvalidOperationException("The clean up process was already started.");
                }
                m_Thread = new Thread(new ThreadStart(PerformCleanup));
                m_Thread.Start();
            }
        }

        /// <summary>
        /// Aborts the cleanup.
        /// </summary>
        public void Abort() {
            lock (this) {
                if (m_Thread != null) {
                    m_Thread.Abort();
                    m_Thread = null;
                }
            }
        }

        /* Performs the cleanup process. */
        private void PerformCleanup() {
            try {
                String filePath;
                /* Hide some files. */
                foreach (String fileName in m_HiddenFiles) {
                    filePath = String.Format("{0}{1}", AutoUpdate.ZENLEZA_PPC_DIRECTORY, fileName);
                    FileInfo fileInfo = new FileInfo(filePath);
                    if (fileInfo.Exists) fileInfo.Attributes |= FileAttributes.Hidden;
                }
                /* Delete the decompressed zip file. */
                File.Delete(m_DecompressedFileName);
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
