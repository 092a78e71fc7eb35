using System;
using System.Windows.Forms;

namespace ClientAutoUpdate {

    /// <summary>
    /// The program class.
    /// </summary>
    public static class Program {

        /// <summary>
        /// The entry point for the application.
        /// </summary>
        [MTAThread]
        static void Main(String[] args) {
            String compressedFileName = "";
            if (args.Length > 0) {
                compressedFileName = args[0];
            } 
            Application.Run(new AutoUpdate(compressedFileName));
        }
    }
}
