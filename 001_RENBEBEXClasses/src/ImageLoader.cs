/*
 * Loads bitmaps by name through two Hashtable caches. Each instance's indexer keeps its own table,
 * and its misses fall through to the static GetBitmap, whose table is shared by every instance;
 * misses there call ReadBitmap. ReadBitmap reads an image file from a directory on disk when
 * Setup.InDesigner is true, and otherwise reads an embedded resource of the assembly given through
 * AssemblyDLL. Any failure yields null. A stored null reads back like a missing key, so a name
 * that failed is tried again on its next request.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Collections;
using System.Reflection;

namespace RENBEBEX.Classes
{
	public class ImageLoader
	{
        private static Assembly m_AssemblyDLL;
        public static Assembly AssemblyDLL
        {
            set
            {
                m_AssemblyDLL = value;
            }
        }

        private Hashtable tableLocal = new Hashtable(16);
        private static Hashtable tableGlobal = new Hashtable(16);

        /// <summary>
        /// Inserted between the assembly's simple name and the image name to form the resource
        /// name: with the default ".", an assembly named App and image "ok.gif" give "App.ok.gif".
        /// </summary>
        public static string AssemblyPath = ".";

        public ImageLoader()
        {
		}

        public Bitmap this[string strImageName]
        {
            get 
            {
                if (strImageName == null)
                    return null;

                Bitmap img = (Bitmap)tableLocal[strImageName];
                if (img == null)
                {
                    img = GetBitmap(strImageName);
                    lock (tableLocal)
                        tableLocal[strImageName] = img;
                }
                return img;
            }
        }

        public static Bitmap GetBitmap(string strImageName)
        {
            if (strImageName == null || strImageName == "")
                return null;

            Bitmap img = (Bitmap)tableGlobal[strImageName];
            if (img == null)
            {
                // The lookup runs outside the lock, so callers that miss at the same time may each
                // read the image; the last one stored wins.
                lock (tableGlobal)
                {
                    img = ReadBitmap(strImageName);
                    tableGlobal[strImageName] = img;
                }
            }
            // note that it may be null !          
            return img;
        }

        protected static string strDesignerDir = null;
        public static Bitmap ReadBitmap(string strImageName)
        {
            Bitmap img = null;
            try
            {
                if (Setup.InDesigner)
                {
                    FileStream fs = null;
                    MemoryStream ms = null;
                    try
                    {
                        // The directory is worked out once and kept in strDesignerDir. The
                        // lowercased current directory is cut back to its \client folder, so that
                        // c:\work\client\bin\debug becomes c:\work\client. When no such folder
                        // appears, a fixed path is used instead. Then \renbebex.main\images\ is
                        // appended.
                        if (strDesignerDir == null)
                        {
                            strDesignerDir = Directory.GetCurrentDirectory().ToLower();
                            if (!strDesignerDir.EndsWith("\\client"))
                            {
                                if (strDesignerDir.IndexOf("\\client\\") >= 0)
                                    strDesignerDir = strDesignerDir.Substring(0,strDesignerDir.IndexOf("\\client\\")) + "\\client";
                                else
                                    strDesignerDir = "\\ehscode\\dev\\sigmacare\\web\\pocketpc\\client";
                            }
                            strDesignerDir += "\\renbebex.main\\images\\";
                        }
                        // The whole file is copied into memory and the file is closed before the
                        // Bitmap is built from the MemoryStream. The finally block closes
                        // whichever stream an exception left open, and the nulls set after each
                        // normal Close keep it from closing a stream twice.
                        fs = new FileStream(strDesignerDir + strImageName, FileMode.Open, FileAccess.Read, FileShare.Read);
                        byte[] buff = new byte[fs.Length];
                        fs.Read(buff, 0, (int)fs.Length);
                        fs.Close();
                        fs = null;
                        ms = new MemoryStream(buff);
                        img = new Bitmap(ms);
                        ms.Close();
                        ms = null;
                    }
                    finally
                    {
                        if (ms != null)
                        {
                            try 
                            {
                                ms.Close();
                            }
                            catch {}
                            ms = null;
                        }
                        if (fs != null)
                        {
                            try 
                            {
                                fs.Close();
                            }
                            catch {}
                            fs = null;
                        }
                    }
                }
                else
                    // Copied to 32 bits: Mono's GDI+ skips the colour key on indexed (GIF) images.
                    using (Bitmap gif = new Bitmap(m_AssemblyDLL.GetManifestResourceStream(m_AssemblyDLL.GetName().Name + AssemblyPath + strImageName)))
                        img = new Bitmap(gif);
            }
            catch (Exception)
            {
                img = null;
            }
            return img;
        }
	}
}
