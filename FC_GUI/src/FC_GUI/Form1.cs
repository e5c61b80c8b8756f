/*
 * Registers NexusCalc-2.dll from the executable's folder by running regsvr32 silently, with no
 * window, and waiting for it to finish. Returns 1 on success and 0 when the process reports it did
 * not start or exits with a non-zero code.
 */
using System;
using System.Windows.Forms;
using System.Diagnostics;


namespace FC_GUI
{
    public partial class Form1 : Form
    {




        public int Nex_RegDLL()
        {

            Process regsvr32 = null;
            String s_FN, s_Param;




            s_FN = System.Windows.Forms.Application.StartupPath;
            s_FN = s_FN + "\\" +   "NexusCalc-2" + ".dll";


            // The path is quoted so a startup folder containing spaces stays a single argument.
            s_Param = "/s \"" + s_FN + "\"";

            regsvr32 = new Process();



            regsvr32.StartInfo.FileName = "regsvr32.exe";
            regsvr32.StartInfo.Arguments = s_Param;
            regsvr32.StartInfo.UseShellExecute = false;
            regsvr32.StartInfo.CreateNoWindow = true;
            regsvr32.StartInfo.RedirectStandardOutput = true;

            bool blnStarted = regsvr32.Start();
            // Blocks the calling thread until regsvr32 ends, since ExitCode is read right after.
            regsvr32.WaitForExit();




            int returnCode = regsvr32.ExitCode;
            // Fails when Start returned false or the exit code is non-zero.
            if ((returnCode != 0) || !blnStarted)
            {
                regsvr32.Close();
                return 0;
            }
            regsvr32.Close();

            regsvr32.Dispose();
            return 1;
        }

    }
}
