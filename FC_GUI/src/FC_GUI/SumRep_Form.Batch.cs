// The batch run, its output, error and emission files and the strata averages.
using System;
using System.Globalization;
using System.Windows.Forms;
using static Module1;
namespace FC_GUI
{
    public partial class SumRep_Form
    {
        public Form1 form1;              // the main window: plot file, treatment settings, engine
        public String s_EmiFN = "";      // emission file, beside the output file
        public unsafe _iobuf* fh_Emi;    // open while a batch runs with emissions

        public static readonly String[] s_OutHea = { "PlotId", "PreBasal", "PostBasal", "PreDensity",
            "PostDensity", "PreQMD", "PostQMD", "PreQ75", "PostQ75", "PreSDI", "PostSDI", "PreAvailFuel",
            "PostAvailFuel", "PreCBD", "PostCBD", "PreCBH", "PostCBH", "PreStdHgt", "PostStdHgt", "PreCover",
            "PostCover", "PreLoad", "SlashLoad", "ConsumedLoad", "PostLoad", "PileTotal", "StandCuFt",
            "StandBdFt", "StandMerch", "HarvestCuFt", "HarvestBdFt", "HarvestMerch", "PreTI", "PreCI",
            "PostTI", "PostCI" };
        public static readonly String[] s_EmiHea = { "PM25", "PM10", "CH4", "CO2", "CO", "NOX", "SO2" };

        public SumRep_Form() { InitializeComponent(); ButtonState_Ready(); InitAvg(); }

        public void _bt_Run_Click(object sender, System.EventArgs e) { Batch_Run(1); }

        /// <summary>
        /// Runs every plot of the main window's plot file with its treatment settings: an output
        /// line per plot run, an error line per plot that can't run, an emission line per plot run
        /// when c_FBC asks, then the strata averages. i_Ask 1 asks before an existing output file
        /// is overwritten. Pause and Abort act between plots. Returns the count of plots run.
        /// </summary>
        public unsafe int Batch_Run(int i_Ask)
        {
            String s;
            if (i_Ask == 1 && System.IO.File.Exists(_txOutFN.Text))
            {
                s = "The output file " + _txOutFN.Text + " exists - overwrite it?";
                sbyte* cr = (sbyte*)CharBuf_New(0, 4 * s.Length + 1);
                _StrToChar(s, cr);
                int i_Yes = MessageBoxYN(cr);
                delete(cr);
                if (i_Yes == 0)
                    return 0;
            }
            _iobuf* fh_Out = fopen(_txOutFN.Text, "w");
            _iobuf* fh_Err = fopen(_txErrFN.Text, "w");
            if (fh_Out == null || fh_Err == null)
            {
                fclose(fh_Out);
                fclose(fh_Err);
                MessageBox.Show("Can't write " + _txOutFN.Text + " or " + _txErrFN.Text, "FuelCalc");
                return 0;
            }
            fh_Emi = fbc->i_EmiCalc != 0 ? fopen(s_EmiFN, "w") : null;
            fputs(String.Join(",", s_OutHea) + "\n", fh_Out);
            // The plots load into the main window: its inputs are kept to be shown again afterwards.
            String s_Hold = s_UserFolder + "\\" + "Batch.fcp";
            form1.Prj_Write(s_Hold, null);

            InitAvg();
            iX = 0;
            iN_PltsProcessed = 0;
            iN_PltsNOTProcessed = 0;
            iS_Abort = 0;
            iS_Pause = 0;
            iS_Running = 1;
            ButtonState_Running();
            int iN = form1.Plot_Count();
            _tx_TotalPlots.Text = iN.ToString();
            for (int i = 0; i < iN; i++)
            {
                // The window answers its buttons between plots; a pause waits here.
                Application.DoEvents();
                while (iS_Pause == 1 && iS_Abort == 0)
                {
                    System.Threading.Thread.Sleep(50);
                    Application.DoEvents();
                }
                if (iS_Abort == 1)
                    break;

                String s_Plot = Convert.ToString(form1.dt_Plots.Rows[i][0]);
                _txPlot.Text = s_Plot;
                String s_Err = form1.Plot_Load(i);
                int i_Bad = s_Err == "" ? form1.RetPri_Apply() : -1;
                if (i_Bad >= 0)
                    s_Err = "Tree row " + (i_Bad + 1) + ": retention must be 0 to 1.";
                if (s_Err == "" && (s = form1.Run_BadInput()) != "")
                    s_Err = "Input '" + s + "' is empty or not a number - no run.";
                if (s_Err == "")
                    form1.Run_FC_Sub();

                if (s_Err != "")
                {
                    fputs(s_Plot + "," + s_Err + "\n", fh_Err);
                    iN_PltsNOTProcessed++;
                    _txErrorCount.Text = iN_PltsNOTProcessed.ToString();
                }
                else
                {
                    Put_Output(form1.FC, form1.a_FcNES, s_Plot, fh_Out);
                    sbyte* cr_Plot = (sbyte*)CharBuf_New(0, 4 * s_Plot.Length + 1);
                    _StrToChar(s_Plot, cr_Plot);
                    Put_OutputEmi(form1.FC, iX, cr_Plot, fbc->r_CANOPYPct > 0);
                    delete(cr_Plot);
                    iX++;
                    iN_PltsProcessed++;
                }
                _tx_GoodPltCnt.Text = iN_PltsProcessed.ToString();
                _txSkipPlotCnt.Text = (i + 1 - iN_PltsProcessed).ToString();
            }
            // Plots an abort left out are not processed either.
            _txSkipPlotCnt.Text = (iN - iN_PltsProcessed).ToString();
            _txErrorCount.Text = iN_PltsNOTProcessed.ToString();
            fclose(fh_Out);
            fclose(fh_Err);
            fclose(fh_Emi);
            delete(fh_Out);
            delete(fh_Err);
            delete(fh_Emi);
            fh_Emi = null;
            form1.iS_PltHold = 1;
            form1.Prj_Read(s_Hold);
            form1.iS_PltHold = 0;
            if (form1.Run_BadInput() == "")
                form1.Run_FC_Sub();
            Put_Strata();
            iS_Running = 0;
            ButtonState_Ready();
            return iN_PltsProcessed;
        }

        static String F(float f) { return f.ToString("0.###", CultureInfo.InvariantCulture); }

        /// <summary>
        /// One output line of a plot run (s_OutHea's columns) and its share of the strata sums.
        /// </summary>
        public unsafe int Put_Output(FuelCalc* fc, d_FcNES* a, String s_Plot, _iobuf* fh)
        {
            float[] f_L = new float[4];
            for (int c = 0; c < N_LOAD; c++)
            {
                f_L[0] += fc->fr_Pre[c];
                f_L[1] += fc->fr_ThinSlash[c] + fc->fr_PrunSlash[c];
                f_L[2] += fc->fr_Consumed[c];
                f_L[3] += fc->fr_Post[c];
            }
            float[] f = { fc->fr_BA[0], fc->fr_BA[1], fc->fr_Density[0], fc->fr_Density[1], fc->fr_QMD[0],
                fc->fr_QMD[1], fc->fr_Q75[0], fc->fr_Q75[1], fc->fr_SDI[0], fc->fr_SDI[1], fc->fr_CanFuel[0],
                fc->fr_CanFuel[1], fc->fr_CBD[0], fc->fr_CBD[1], fc->fr_CBH[0], fc->fr_CBH[1], fc->fr_StdHgt[0],
                fc->fr_StdHgt[1], fc->fr_Cover[0], fc->fr_Cover[1], f_L[0], f_L[1], f_L[2], f_L[3],
                fc->f_PileTotal, fc->fr_CubicFt[0], fc->fr_BoardFt[0], fc->fr_Merch[0], fc->fr_CubicFt[1],
                fc->fr_BoardFt[1], fc->fr_Merch[1], a->fr_TI[0], a->fr_CI[0], a->fr_TI[1], a->fr_CI[1] };
            String s = s_Plot;
            foreach (float v in f)
                s += "," + F(v);
            fputs(s + "\n", fh);

            // Timber pre is standing and harvested, post what stands.
            fN++;
            fN_preBA += fc->fr_BA[0]; fN_posBA += fc->fr_BA[1];
            fN_preCov += fc->fr_Cover[0]; fN_posCov += fc->fr_Cover[1];
            fN_preDensity += fc->fr_Density[0]; fN_posDensity += fc->fr_Density[1];
            fN_preAvail += fc->fr_CanFuel[0]; fN_posAvail += fc->fr_CanFuel[1];
            fN_preCBD += fc->fr_CBD[0]; fN_posCBD += fc->fr_CBD[1];
            fN_preCBH += fc->fr_CBH[0]; fN_posCBH += fc->fr_CBH[1];
            fN_preStdHgt += fc->fr_StdHgt[0]; fN_posStdHgt += fc->fr_StdHgt[1];
            fN_preSDI += fc->fr_SDI[0]; fN_posSDI += fc->fr_SDI[1];
            fN_preQMD += fc->fr_QMD[0]; fN_posQMD += fc->fr_QMD[1];
            fN_preQ75 += fc->fr_Q75[0]; fN_posQ75 += fc->fr_Q75[1];
            fN_preCubicFt += fc->fr_CubicFt[0] + fc->fr_CubicFt[1]; fN_posCubicFt += fc->fr_CubicFt[0];
            fN_preBoardFt += fc->fr_BoardFt[0] + fc->fr_BoardFt[1]; fN_posBoardFt += fc->fr_BoardFt[0];
            fN_preMerch += fc->fr_Merch[0] + fc->fr_Merch[1]; fN_posMerch += fc->fr_Merch[0];
            fN_preTORI += a->fr_TI[0]; fN_posTORI += a->fr_TI[1];
            fN_preCRNI += a->fr_CI[0]; fN_posCRNI += a->fr_CI[1];
            return 1;
        }

        /// <summary>
        /// The averages of the plots run (fA_ from the fN_ sums) into the strata window's grid:
        /// one row per measure, pre and post.
        /// </summary>
        public int Put_Strata()
        {
            float n = fN > 0 ? fN : 1;
            fA_preBA = fN_preBA / n; fA_posBA = fN_posBA / n;
            fA_preCov = fN_preCov / n; fA_posCov = fN_posCov / n;
            fA_preDensity = fN_preDensity / n; fA_posDensity = fN_posDensity / n;
            fA_preAvail = fN_preAvail / n; fA_posAvail = fN_posAvail / n;
            fA_preCBD = fN_preCBD / n; fA_posCBD = fN_posCBD / n;
            fA_preCBH = fN_preCBH / n; fA_posCBH = fN_posCBH / n;
            fA_preStdHgt = fN_preStdHgt / n; fA_posStdHgt = fN_posStdHgt / n;
            fA_preSDI = fN_preSDI / n; fA_posSDI = fN_posSDI / n;
            fA_preQMD = fN_preQMD / n; fA_posQMD = fN_posQMD / n;
            fA_preQ75 = fN_preQ75 / n; fA_posQ75 = fN_posQ75 / n;
            fA_preCubicFt = fN_preCubicFt / n; fA_posCubicFt = fN_posCubicFt / n;
            fA_preBoardFt = fN_preBoardFt / n; fA_posBoardFt = fN_posBoardFt / n;
            fA_preMerch = fN_preMerch / n; fA_posMerch = fN_posMerch / n;
            fA_preTORI = fN_preTORI / n; fA_posTORI = fN_posTORI / n;
            fA_preCRNI = fN_preCRNI / n; fA_posCRNI = fN_posCRNI / n;

            String[] s_M = { "Basal area (ft2/ac)", "Canopy cover (%)", "Density (TPA)", "Available canopy fuel (t/ac)",
                "Canopy bulk density (kg/m3)", "Canopy base height (ft)", "Stand height (ft)", "Stand density index",
                "QMD (in)", "Q75 (in)", "Volume (ft3/ac)", "Volume (bd ft/ac)", "Merchantable volume (ft3/ac)",
                "Torching index (mi/h)", "Crowning index (mi/h)" };
            float[] f_Pre = { fA_preBA, fA_preCov, fA_preDensity, fA_preAvail, fA_preCBD, fA_preCBH, fA_preStdHgt,
                fA_preSDI, fA_preQMD, fA_preQ75, fA_preCubicFt, fA_preBoardFt, fA_preMerch, fA_preTORI, fA_preCRNI };
            float[] f_Pos = { fA_posBA, fA_posCov, fA_posDensity, fA_posAvail, fA_posCBD, fA_posCBH, fA_posStdHgt,
                fA_posSDI, fA_posQMD, fA_posQ75, fA_posCubicFt, fA_posBoardFt, fA_posMerch, fA_posTORI, fA_posCRNI };
            _dgStrata.Rows.Clear();
            for (int i = 0; i < s_M.Length; i++)
                _dgStrata.Rows.Add(s_M[i], f_Pre[i], f_Pos[i]);
            strata._lbPlots.Text = fN + " plots of " + _tx_InFN.Text;
            return 1;
        }

        public void _bt_Continue_Click(object sender, System.EventArgs e)
        {
            iS_Pause = 0;
            ButtonState_Running();
        }

        /// <summary>
        /// Shows the error file in a help window; the batch window stays usable.
        /// </summary>
        public void _bt_ErrFilOpen_Click(object sender, System.EventArgs e)
        {
            if (!System.IO.File.Exists(_txErrFN.Text))
            {
                MessageBox.Show("No error file " + _txErrFN.Text + " yet - run the batch first.", "FuelCalc");
                return;
            }
            form1.Rep_Show(_txErrFN.Text);
        }

        public void SumRep_Form_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e) { Hide(); e.Cancel = e.CloseReason == CloseReason.UserClosing; }

        /// <summary>
        /// The emission file's header row: plot id, with b_EmiCod the expanded groups' columns, then
        /// flaming, smoldering and total (lb/acre) per pollutant.
        /// </summary>
        public unsafe int Put_EmiColHea(FuelCalc* fc, bool b_EmiCod)
        {
            String s = "PlotId";
            if (b_EmiCod)
                s += ",FlSmGroup,DuffGroup,CoWoGroup";
            foreach (String p in s_EmiHea)
                s += "," + p + "_Flaming," + p + "_Smoldering," + p + "_Total";
            fputs(s + "\n", fh_Emi);
            return 1;
        }

        /// <summary>
        /// A plot's emission row with the expanded factor groups chosen in the main window.
        /// </summary>
        public unsafe int Put_EmiExp(FuelCalc* fc, sbyte* cr_Plot)
        {
            fputs(_CharToStr(cr_Plot) + "," + form1._cbEmFlSm.Text + "," + form1._cbEmDuff.Text + ","
                + form1._cbEmCoWo.Text + Emi_Values(fc) + "\n", fh_Emi);
            return 1;
        }

        /// <summary>
        /// A plot's emission row with the default factors.
        /// </summary>
        public unsafe int Put_EmiDef(FuelCalc* fc, sbyte* cr_Plot)
        {
            fputs(_CharToStr(cr_Plot) + Emi_Values(fc) + "\n", fh_Emi);
            return 1;
        }

        unsafe String Emi_Values(FuelCalc* fc)
        {
            String s = "";
            for (int j = 0; j < N_EMIS; j++)
                s += "," + F(fc->fr_EmiFla[j]) + "," + F(fc->fr_EmiSmo[j]) + "," + F(fc->fr_EmiFla[j] + fc->fr_EmiSmo[j]);
            return s;
        }
    }
}
public unsafe struct c_FBC
{
    public int i_EmiCalc;
    public float r_CANOPYPct;
}
public static unsafe partial class Module1
{
    public static void* FBC_Delete(c_FBC* fbc, uint i_Flag) { if ((i_Flag & 1u) == 0) return fbc; delete(fbc); return null; }
}
