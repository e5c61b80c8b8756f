using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Windows.Forms;
using Nexus;

namespace FC_GUI
{
    public partial class Form1
    {
        /// <summary>
        /// Standard fuel models from fuelmdl.txt of the user folder, read at the first run.
        /// </summary>
        public clsFuelModels fms_Std;

        /// <summary>
        /// The rows of EmisFac.csv (user folder): group, use, phase, 7 factors (lb/ton), source.
        /// </summary>
        public List<String[]> l_EmisFac = new List<String[]>();

        /// <summary>
        /// A new crown fire block with a plain scenario: dry summer moistures, 20 mph open wind.
        /// </summary>
        unsafe public d_FcNES* FcNES_New()
        {
            d_FcNES* a = (d_FcNES*)Module1.@new((uint)sizeof(d_FcNES));
            a->f_Moi1Hr = 6;
            a->f_Moi10Hr = 7;
            a->f_Moi100Hr = 8;
            a->f_MoiLiveHerb = 60;
            a->f_MoiLiveWoody = 90;
            a->f_MoiFoliar = 100;
            a->f_WindSpeed = 20;
            a->f_WindRedFac = 0.4f;
            a->f_Slope = 0;
            a->f_Temp = 80;
            return a;
        }

        /// <summary>
        /// Ends a run (Run_FC_Sub calls it): fuel models, crown fire indexes, emissions and the
        /// emissions window.
        /// </summary>
        unsafe public int Run_FC_After(FuelCalc* FC)
        {
            clsFuelModel fm_Pre = FMS_Build(FC->fr_Pre, 14);
            clsFuelModel fm_Post = FMS_Build(FC->fr_Post, 15);
            _txFMSPreModel.Text = FMS_Nearest(fm_Pre);
            _txFMSPostFuelModel.Text = FMS_Nearest(fm_Post);
            Nexus_Run(FC, fm_Pre, fm_Post);
            Emis_Calc(FC);
            grap_emis.Update(FC, Plt_GetPath());
            return 1;
        }

        /// <summary>
        /// A fuel model from one set of loads: 1-hr with litter, 10-hr, 100-hr, live herb from
        /// grass, live woody from shrub; SAVs and depth from the FMS boxes.
        /// </summary>
        unsafe public clsFuelModel FMS_Build(float* ld, int i_ID)
        {
            // tons/acre to lb/ft2, the multiplier FuelModel_IO applies to English files
            const double d_Mult = 0.04591;
            clsFuelModel fm = new clsFuelModel();
            fm.fuelModelID = i_ID;
            fm.fuelModelCode = i_ID.ToString();
            fm.fuelModelType = "static";
            fm.load1Hr = (ld[Module1.iL_Litter] + ld[Module1.iL_1Hr]) * d_Mult;
            fm.load10Hr = ld[Module1.iL_10Hr] * d_Mult;
            fm.load100Hr = ld[Module1.iL_100Hr] * d_Mult;
            fm.loadLiveHerb = ld[Module1.iL_Grass] * d_Mult;
            fm.loadLiveWoody = ld[Module1.iL_Shrub] * d_Mult;
            fm.sav1Hr = FMS_Val(_txFMSsav1Hr, 2000);
            fm.savLiveHerb = FMS_Val(_txFMSsavGrass, 1800);
            fm.savLiveWoody = FMS_Val(_txFMSsavShrub, 1500);
            fm.fuelBedDepth = FMS_Val(_txFMSFuelBedDepth, 1);
            // Dead fuel extinction moisture by climate: 15% for dry-climate and 40% for
            // humid-climate models (Scott and Burgan 2005), 25% between (as FM10, Anderson 1982).
            fm.deadFuelMx = _cbFMSClimate.Text == "Arid" ? 0.15 : _cbFMSClimate.Text == "Humid" ? 0.40 : 0.25;
            fm.deadHeatContent = 8000;
            fm.liveHeatContent = 8000;
            fm.fuelModelName = i_ID == 14 ? "Pre-treatment" : "Post-treatment";
            return fm;
        }

        public double FMS_Val(TextBox tx, double d_Def)
        {
            double d;
            if (!double.TryParse(tx.Text, out d) || d <= 0)
                return d_Def;
            return d;
        }

        /// <summary>
        /// Code of the standard model nearest to fm among the set chosen in _cbFMSModels
        /// (Original13: ids 1-13, Standard40: ids 101 up, else all). Nearest is the Euclidean
        /// distance over the five loads (1-hr, 10-hr, 100-hr, live herb, live woody).
        /// </summary>
        public String FMS_Nearest(clsFuelModel fm)
        {
            if (fms_Std == null)
            {
                FuelModel_IO io = new FuelModel_IO();
                String s_FN = Path.Combine(s_UserFolder, "fuelmdl.txt");
                if (!io.LoadFuelModel(ref s_FN))
                    return "";
                fms_Std = io.fmColl;
            }
            String s_Set = _cbFMSModels.Text, s_Code = "";
            double d_Min = double.MaxValue;
            foreach (clsFuelModel m in fms_Std)
            {
                if (s_Set == "Original13" && m.fuelModelID > 13) continue;
                if (s_Set == "Standard40" && m.fuelModelID < 101) continue;
                double d = Math.Pow(m.load1Hr - fm.load1Hr, 2) + Math.Pow(m.load10Hr - fm.load10Hr, 2)
                    + Math.Pow(m.load100Hr - fm.load100Hr, 2) + Math.Pow(m.loadLiveHerb - fm.loadLiveHerb, 2)
                    + Math.Pow(m.loadLiveWoody - fm.loadLiveWoody, 2);
                if (d < d_Min)
                {
                    d_Min = d;
                    s_Code = m.fuelModelCode;
                }
            }
            return s_Code;
        }

        /// <summary>
        /// Torching and crowning index pre and post (Nexus, conifer): each fuel model is the low
        /// and the high model of its own case, with the run's canopy and the scenario of a_FcNES.
        /// </summary>
        unsafe public int Nexus_Run(FuelCalc* FC, clsFuelModel fm_Pre, clsFuelModel fm_Post)
        {
            clsFuelModels fms = new clsFuelModels();
            String s_Key = "14";
            fms.Add(ref fm_Pre, ref s_Key);
            s_Key = "15";
            fms.Add(ref fm_Post, ref s_Key);
            clsNexus nx = new clsNexus();
            nx.FuelModels = fms;
            TextBox[] tx_TI = { _txNx_PreTI, _txNx_PosTI };
            TextBox[] tx_CI = { _txNx_PreCI, _txNx_PosCI };
            d_FcNES* a = a_FcNES;
            for (int k = 0; k < 2; k++)
            {
                clsNexusInputs ins = new clsNexusInputs();
                ins.VegType = 2;
                foreach (clsNexusInputSet s in new clsNexusInputSet[] { ins.LowInputs, ins.HighInputs })
                {
                    s.fuelModelID = 14 + k;
                    s.WindReductionFactor = a->f_WindRedFac;
                    s.MultiplierROS = 1;
                    s.MultiplierLoadDepth = 1;
                    s.MultiplierIntensity = 1;
                }
                ins.HighInputs.LowOrHigh = 1;
                ins.CanopyBaseHeight = FC->fr_CBH[k];
                ins.CanopyBulkDensity = FC->fr_CBD[k];
                ins.CrownFuelLoad = FC->fr_CanFuel[k];
                // The library multiplies HCrown by the load as the crown fuel's heat content (Btu/lb),
                // whatever its comment says; 7745 is the value it uses itself.
                ins.HCrown = 7745;
                ins.ConiferFoliarMC = a->f_MoiFoliar;
                ins.OpenWindSpeed = a->f_WindSpeed;
                ins.PercentSlope = (int)a->f_Slope;
                ins.Temperature = (int)a->f_Temp;
                ins.Dead1HrMC = (int)a->f_Moi1Hr;
                ins.DeadHerbMC = (int)a->f_Moi1Hr;
                ins.Dead10HrMC = (int)a->f_Moi10Hr;
                ins.Dead100HrMC = (int)a->f_Moi100Hr;
                ins.LiveHerbMC = (int)a->f_MoiLiveHerb;
                ins.LiveWoodyMC = (int)a->f_MoiLiveWoody;
                bool b_OK = false;
                clsNexusOutputs o = nx.CalculateNexusOutputs(ref ins, ref b_OK);
                a->fr_ROS[k] = (float)o.RateOfSpread;
                a->fr_FlameLen[k] = (float)o.FlameLength;
                a->ir_FireType[k] = o.FireType;
                a->fr_TI[k] = (float)o.TorchingIndex;
                a->fr_CI[k] = (float)o.CrowningIndex;
                a->ir_ErrNum[k] = o.ErrorNumber;
                if (o.ErrorNumber != 0)
                {
                    tx_TI[k].Text = o.ErrorNumber + " " + o.ErrorDescription;
                    tx_CI[k].Text = tx_TI[k].Text;
                    continue;
                }
                tx_TI[k].Text = o.TorchingIndex.ToString("0.0");
                tx_CI[k].Text = o.CrowningIndex.ToString("0.0");
            }
            nex_frm.Nex_Show();
            return 1;
        }

        /// <summary>
        /// Reads EmisFac.csv of the user folder and fills the three emission group combos.
        /// </summary>
        public int Emis_Init()
        {
            String s_FN = Path.Combine(s_UserFolder, "EmisFac.csv");
            if (!File.Exists(s_FN))
                return 0;
            l_EmisFac.Clear();
            foreach (String s_Line in File.ReadAllLines(s_FN))
                l_EmisFac.Add(s_Line.Split(','));
            l_EmisFac.RemoveAt(0);
            ComboBox[] cb = { _cbEmFlSm, _cbEmDuff, _cbEmCoWo };
            String[] s_Use = { "FlSm", "Duff", "CoWo" };
            for (int i = 0; i < 3; i++)
            {
                cb[i].Items.Clear();
                foreach (String[] r in l_EmisFac)
                    if (r[1] == s_Use[i] && !cb[i].Items.Contains(r[0]))
                        cb[i].Items.Add(r[0]);
                if (cb[i].Items.Count > 0)
                    cb[i].SelectedIndex = 0;
            }
            return 1;
        }

        /// <summary>
        /// The seven factors (lb/ton: PM2.5, PM10, CH4, CO2, CO, NOx, SO2) of a group's phase;
        /// zeros when the file has no such row.
        /// </summary>
        public float[] Emis_Fac(String s_Group, String s_Use, String s_Phase)
        {
            float[] f = new float[Module1.N_EMIS];
            foreach (String[] r in l_EmisFac)
                if (r[0] == s_Group && r[1] == s_Use && r[2] == s_Phase)
                    for (int j = 0; j < Module1.N_EMIS; j++)
                        f[j] = float.Parse(r[3 + j], CultureInfo.InvariantCulture);
            return f;
        }

        /// <summary>
        /// Flaming and smoldering emissions (lb/acre) of the burn's consumption, and their
        /// series over burn time.
        /// </summary>
        unsafe public int Emis_Calc(FuelCalc* FC)
        {
            // Share of each component's consumption that burns flaming (a plain split, no
            // published source): fine fuels, grass, shrub, lichen and moss flame, 100-hr half,
            // coarse wood 20%, duff smolders.
            float[] f_Fla = new float[Module1.N_LOAD];
            for (int i = 0; i < Module1.N_LOAD; i++)
                f_Fla[i] = i >= Module1.iL_Snd1 && i < Module1.iL_Duff ? 0.2f : 1f;
            f_Fla[Module1.iL_100Hr] = 0.5f;
            f_Fla[Module1.iL_Duff] = 0f;
            // Smoldering consumption: [0] fine and 100-hr, [1] duff, [2] coarse wood.
            float f_CFla = 0;
            float[] f_CSmo = new float[3];
            for (int i = 0; i < Module1.N_LOAD; i++)
            {
                float c = FC->fr_Consumed[i];
                f_CFla += c * f_Fla[i];
                int g = i == Module1.iL_Duff ? 1 : i >= Module1.iL_Snd1 && i < Module1.iL_Duff ? 2 : 0;
                f_CSmo[g] += c * (1 - f_Fla[i]);
            }
            float[] f_EFFla, f_EFSmo, f_EFDuff, f_EFCoWo;
            if (_rbEmisDef.Checked)
            {
                f_EFFla = Emis_Fac("Default", "Default", "Flaming");
                f_EFSmo = f_EFDuff = f_EFCoWo = Emis_Fac("Default", "Default", "Smoldering");
            }
            else
            {
                f_EFFla = Emis_Fac(_cbEmFlSm.Text, "FlSm", "Flaming");
                f_EFSmo = Emis_Fac(_cbEmFlSm.Text, "FlSm", "Smoldering");
                f_EFDuff = Emis_Fac(_cbEmDuff.Text, "Duff", "Smoldering");
                f_EFCoWo = Emis_Fac(_cbEmCoWo.Text, "CoWo", "Smoldering");
            }
            for (int j = 0; j < Module1.N_EMIS; j++)
            {
                FC->fr_EmiFla[j] = f_CFla * f_EFFla[j];
                FC->fr_EmiSmo[j] = f_CSmo[0] * f_EFSmo[j] + f_CSmo[1] * f_EFDuff[j] + f_CSmo[2] * f_EFCoWo[j];
            }
            return Module1.Emis_Series(FC, f_CFla, f_CSmo[0] + f_CSmo[1] + f_CSmo[2]);
        }
    }
}
