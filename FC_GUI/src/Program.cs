using System;
using System.Windows.Forms;

namespace FC_GUI
{
    static class Program
    {
        /// <summary>
        /// The program's start: one main window, run until it closes.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new Form1());
        }
    }
}
