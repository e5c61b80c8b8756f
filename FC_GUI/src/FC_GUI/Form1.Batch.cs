// The batch window's start.
using System;
using System.IO;
using System.Windows.Forms;

namespace FC_GUI
{
    public partial class Form1
    {
        /// <summary>
        /// Readies the batch window for the loaded plot file: its c_FBC block (emissions come with
        /// the burn; a positive r_CANOPYPct picks the expanded emission factors), the input and
        /// output file names beside the project and the plot count. No plot file gives a message
        /// and 0.
        /// </summary>
        unsafe public int SumRep_Init()
        {
            if (_txPltFilNam.Text == "")
            {
                MessageBox.Show("No plot file loaded - open one from the Input menu first.", "FuelCalc");
                return 0;
            }
            // A plot file named by the ini but not read yet is read now.
            if (Plot_Count() == 0 && Plot_Open(_txPltFilNam.Text, Module1._CharToStr(cr_PltFilTyp)) == 0)
            {
                MessageBox.Show(s_PltErr, "FuelCalc");
                return 0;
            }
            if (srf.fbc == null)
                srf.fbc = (c_FBC*)Module1.@new((uint)sizeof(c_FBC));
            srf.fbc->i_EmiCalc = _ckBroadBurn.Checked ? 1 : 0;
            srf.fbc->r_CANOPYPct = _rbEmisDef.Checked ? 0f : 1f;

            String s_Prj = Path.Combine(Prj_GetPath(), Path.GetFileNameWithoutExtension(Prj_GetFileName()));
            srf._tx_InFN.Text = _txPltFilNam.Text;
            srf._txInTreFN.Text = _txPltFilNam.Text + "-Trees.csv";
            srf._txOutFN.Text = s_Prj + "-Out.csv";
            srf._txErrFN.Text = s_Prj + "-Err.txt";
            srf.s_EmiFN = s_Prj + "-Emi.csv";
            srf._tx_TotalPlots.Text = Plot_Count().ToString();
            return 1;
        }
    }
}
