using System;
using System.Windows.Forms;

namespace OnlineOrderProcessing
{
    /// <summary>
    /// Entry point; the whole application runs inside the frmMenuFTP form on this STA thread.
    /// </summary>
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);

            // The FTP link, user, password and RL_ID come from the command line when they are given.
            Application.Run(args.Length == 4 ? new frmMenuFTP(args[0], args[1], args[2], args[3]) : new frmMenuFTP());
        }
    }
}
