using System;
using System.IO;
using System.Threading;
using ICSharpCode.SharpZipLib.Zip.Compression.Streams;
using ClientAutoUpdate.Event;

namespace ClientAutoUpdate {
    /// <summary>
    /// This class decompresses the compressed ZenleZa zip file. The class is
    /// used in a multi-threaded manner so that the GUI remains responsive during the decompression
    /// process. A delegate is passed into the constructor to which events are sent indicating
    /// the success or failure of the decompression. In order to start the decompression process,
    /// the Start method must be called.
    /// </summary>
    public class Decompresser {
        private const int BUFFER_SIZE = 1024;

        /* The local file name of the compressed file. */
        private readonly String m_CompressedFileName;
        
        /* The local file name of the decompressed file. */
        private readonly String m_DecompressedFileName;
        
        /* The invoker used to send events to report the success of the decompression. */
        private readonly NoParamEventInvoker m_SuccessEvent;
        
        /* The invoker used to send events to report the failure of the decompression. */
        private readonly StringEventInvoker m_FailureEvent;
        
        /* The thread in which the decompression is performed. */
        private Thread m_Thread;

        /// <summary>
        /// Constructs an instance that contains the necessary information from which a
        /// decompression can be performed. 
        /// </summary>
        /// <param name="compressedFileName">The file name of the compressed version of ZenleZa.</param>
        /// <param name="decompressedFileName">The file name of the decompressed version of ZenleZa.</param>
        /// <param name="successEvent">An event used to report the success of the decompression.</param>
        /// <param name="failureEvent">An event used to report the failure of the decompression.</param>
        public Decompresser(String compressedFileName, String decompressedFileName, 
                            NoParamEventInvoker successEvent, StringEventInvoker failureEvent) {
            m_CompressedFileName = compressedFileName;
            m_DecompressedFileName = decompressedFileName;
            m_SuccessEvent = successEvent;
            m_FailureEvent = failureEvent;
        }

        /// <summary>
        /// Starts the decompression in a separate thread.
        /// </summary>
        public void Start() {
            lock (this) {
                if (m_Thread != null) {
                    throw new InvalidOperationException("A decompress was already started.");
                }
                m_Thread = new Thread(new ThreadStart(PerformDecompress));
                m_Thread.Start();
            }
        }

        /// <summary>
        /// Aborts the decompression.
        /// </summary>
        public void Abort() {
            lock (this) {
                if (m_Thread != null) {
                    m_Thread.Abort();
                    m_Thread = null;
                }
            }
        }

        /* Performs the decompression process. */
        private void PerformDecompress() {
            InflaterInputStream inputStream = null;
            FileStream file = null;
            FileStream output = null;
            try {
                file = new FileStream(m_CompressedFileName, FileMode.Open);
                inputStream = new InflaterInputStream(file);
                output = new FileStream(m_DecompressedFileName, FileMode.Create);
                
                byte[] buffer = new byte[BUFFER_SIZE];
                int count;
                do {
                    count = inputStream.Read(buffer, 0, BUFFER_SIZE);
                    if (count > 0) {
                        output.Write(buffer, 0, count);
                    }
                } while (count > 0);
                inputStream.Close();
                inputStream = null;
                file.Close();
                file = null;
                output.Close();
                output = null;
                File.Delete(m_CompressedFileName);
                m_SuccessEvent.Invoke();
            } catch (Exception x) {
                m_FailureEvent.Invoke(x.Message);
            } finally {
                if (inputStream != null) {
                    try {
                        inputStream.Close();
                    } catch (Exception) {}
                    inputStream = null;
                }
                if (file != null) {
                    try {
                        file.Close();
                    } catch (Exception) {}
                    file = null;
                }
                if (output != null) {
                    try {
                        output.Close();
                    } catch (Exception) {}
                    output = null;
                }
            }
            lock (this) {
                m_Thread = null;
            }
        }
    }
}
