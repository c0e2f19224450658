using System;
using System.Windows.Forms;
using Acrobat;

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
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);

            Application.Run(new frmMenuFTP());
        }
    }
}
