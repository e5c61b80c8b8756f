/*
 * Reads the user folder name from the first line of FC-UD.txt beside the executable, falling back
 * to "FuelCalc" with a warning box when the read throws or the file is empty. It then maps the OS
 * major/minor version to a base directory, builds the folder path, and creates it. CSF_Mngr runs
 * on that path only when the folder did not exist yet. The chosen name, OS label and final path
 * are kept in the fields s_FSFC, s_OS and s_UserFolder of the form.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using System.IO;



namespace FC_GUI
{
    public partial class Form1 : Form
    {



        /// <summary>
        /// Returns 1 on every path that completes; a failure in CreateDirectory surfaces as an
        /// exception, not as a return code.
        /// </summary>
        public int CSF_Exec()
        {

            String s_FileN, s_Temp, s_Version, s_Release;
            String[] s_Lines;
            String s_File;

            // Stays null when the read throws, so the null check below leaves the fallback name in
            // place.
            s_Lines = null;

            // To get where the exe was executed from
            s_Temp = System.Windows.Forms.Application.StartupPath;
            // To added the FileName

            s_File = s_Temp + "\\" + "FC-UD.txt";
            int i_Version, i_Release;
            try
            {

                s_Lines = System.IO.File.ReadAllLines(s_File);
            }
            catch (System.Exception e)
            {
                System.Windows.Forms.MessageBox.Show("Warning - No FC-UD.txt file found. \n Will use 'FuelCalc as a user folder name", "FuelCalc");
                s_FSFC = "FuelCalc";

            }

            // An empty file keeps the default name too.
            if (s_Lines != null)
                s_FSFC = s_Lines.FirstOrDefault() ?? "FuelCalc";



            i_Version = Environment.OSVersion.Version.Major;

            s_Version = i_Version.ToString();
            i_Release = Environment.OSVersion.Version.Minor;

            s_Release = i_Release.ToString();

            // Example: version 5.1 gives "WinXP", 6.1 and 6.2 both give "Win78", and 6.3 or 10.0
            // fall through to "Other".
            if ((s_Version == "5") && (s_Release == "1"))
            {
                this.s_OS = "WinXP";
            }
            else if ((s_Version == "6") && (s_Release == "1"))
            {
                this.s_OS = "Win78";

            }

            else if ((s_Version == "6") && (s_Release == "2"))
            {
                this.s_OS = "Win78";

            }


            else
            {
                this.s_OS = "Other";
            }


            // The profile path is the base for both the XP and the Win78 folder layouts below.
            s_Temp = Environment.ExpandEnvironmentVariables("%userprofile%");

        

            if (s_OS == "Win78")
            {
                s_FileN = s_Temp + "\\AppData\\Local\\" + this.s_FSFC;

            }
            else if (s_OS == "WinXP")
            {
                s_FileN = s_Temp + "\\Local Settings\\Application Data\\" + this.s_FSFC;

            }
            else // Other
            {
                s_FileN = "C:\\" + this.s_FSFC;
                // Off Windows there is no drive C: the folder goes under the user's local data.
                if (Path.DirectorySeparatorChar == '/')
                    s_FileN = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), this.s_FSFC);

            }
            // An existing folder is left untouched, and CSF_Mngr is skipped for it.
            if (System.IO.Directory.Exists(s_FileN))
            {


            }
            else
            {

                System.IO.Directory.CreateDirectory(s_FileN);
                CSF_Mngr(s_FileN);
            }

            this.s_UserFolder = s_FileN;

            return 1;

        }


    }



}
