using System;
using System.IO;
using System.Net;
using System.Threading;
using ClientAutoUpdate.Event;

namespace ClientAutoUpdate {
    /// <summary>
    /// This class downloads a file at a given URL to the a given local file name.
    /// The class is used in a multi-threaded manner so that the GUI remains responsive during
    /// the download process. A delegate is passed in which events are sent indicating the success
    /// or failure of the download. In order to start the download process,
    /// the Start method must be called.
    /// </summary>
    public class Downloader {
        private const int BUFFER_SIZE = 1024;

        /* The download URL. */
        private readonly String m_DownloadURL;

        /* The local file name to downloads will be saved as. */
        private readonly String m_LocalFileName;
        
        /* The invoker used to send events to report the success of the download. */
        private readonly NoParamEventInvoker m_SuccessEvent;
        
        /* The invoker used to send events to report the failure of the download. */
        private readonly StringEventInvoker m_FailureEvent;
        
        /* The thread in which the download is performed. */
        private Thread m_Thread;

        /// <summary>
        /// Constructs an instance that contains the information necessary to peform a download.
        /// </summary>
        /// <param name="downloadURL">The download URL.</param>
        /// <param name="localFileName">The local file name to downloads will be saved as.</param>
        /// <param name="successEvent">The success event that will be invoked.</param>
        /// <param name="failureEvent">The failure event that will be invoked.</param>
        public Downloader(String downloadURL, String localFileName, 
                          NoParamEventInvoker successEvent, StringEventInvoker failureEvent) {
            m_DownloadURL = downloadURL;
            m_LocalFileName = localFileName;
            m_SuccessEvent = successEvent;
            m_FailureEvent = failureEvent;
        }

        /// <summary>
        /// Starts the download in a separate thread.
        /// </summary>
        public void Start() {
            lock (this) {
                if (m_Thread != null) {
                    throw new InvalidOperationException("A download was already started.");
                }
                m_Thread = new Thread(new ThreadStart(PerformDownload));
                m_Thread.Start();
            }
        }

        /// <summary>
        /// Aborts the download.
        /// </summary>
        public void Abort() {
            lock (this) {
                if (m_Thread != null) {
                    m_Thread.Abort();
                    m_Thread = null;
                }
            }
        }

        /* Performs the download. */
        private void PerformDownload() {
            HttpWebResponse response = null;
            FileStream file = null;
            Stream inStream = null;
            try {  
                HttpWebRequest request = null;
                request = (HttpWebRequest) WebRequest.Create(m_DownloadURL);
                byte[] buffer = new byte[BUFFER_SIZE];
                response = (HttpWebResponse) request.GetResponse();
                inStream = response.GetResponseStream();
                file = new FileStream(m_LocalFileName, FileMode.Create);
                int count;
                do {
                    count = inStream.Read(buffer, 0, BUFFER_SIZE);
                    if (count > 0) {
                        file.Write(buffer, 0, count);
                    }
                } while (count > 0);
                response.Close();
                response = null;
                inStream.Close();
                inStream = null;
                file.Close();
                file = null;
                m_SuccessEvent.Invoke();
            } catch (Exception x) {
                m_FailureEvent.Invoke(x.Message);
            } finally {
                if (file != null) {
                    try {
                        file.Close();
                    } catch (Exception) {}
                    file = null;
                }
                if (inStream != null) {
                    try {
                        inStream.Close();
                    } catch (Exception) {}
                    inStream = null;
                }
                if (response != null) {
                    try {
                        response.Close();
                    } catch (Exception) {}
                    response = null;
                }
            }
            lock (this) {
                m_Thread = null;
            }
        }
    }
}
