/*
 * Each public Rep_ entry point builds a file name with Rep_FileName, writes the report with its
 * matching *Write method, then reopens that file with Rep_Show. Rep_StreamWrite goes through the
 * sections by index and writes only those ticked in the report sections window. The emissions
 * reports take their values from the emissions window through Rep_EmiValues. The text emissions
 * report also lists the factor rows in l_EmisFac that match the current group choice. Every value
 * is taken from the controls as they stand when the report is asked for, so a report only reflects
 * a run after that run has filled the boxes.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;

// Reports of the current run, read from the main window's boxes (and the emissions window's),
// written beside the project as <project>-<kind> and shown in a help window.
namespace FC_GUI
{
    public partial class Form1
    {
        // pollutants in the emissions window's order
        public static readonly String[] sr_Pollut = { "PM2.5", "PM10", "CH4", "CO2", "CO", "NOx", "SO2" };

        /// <summary>
        /// Plot summary: writes the sections checked in the report sections window, then shows it.
        /// </summary>
        public int Rep_Stream()
        {
            // The file has to be written before Rep_Show, which reads it back from disk. Each call
            // overwrites the previous report of the same project.
            String s_FN = Rep_FileName("-Report.txt");
            Rep_StreamWrite(s_FN);
            return Rep_Show(s_FN);
        }

        public int Rep_Emissions()
        {
            String s_FN = Rep_FileName("-Emissions.txt");
            Rep_EmissionsWrite(s_FN);
            return Rep_Show(s_FN);
        }

        /// <summary>
        /// Writes the same "-Emissions.csv" name as Rep_EmissionsCSV_Exp, so whichever runs last
        /// replaces the other. Flag 0 writes "Default" as the group column whatever the radio
        /// button says.
        /// </summary>
        public int Rep_EmissionsCSV_Def()
        {
            String s_FN = Rep_FileName("-Emissions.csv");
            Rep_EmissionsCSVWrite(s_FN, 0);
            return Rep_Show(s_FN);
        }

        /// <summary>
        /// Flag 1 writes the three expanded combo texts as the group columns, even if the default
        /// factors were used for the run.
        /// </summary>
        public int Rep_EmissionsCSV_Exp()
        {
            String s_FN = Rep_FileName("-Emissions.csv");
            Rep_EmissionsCSVWrite(s_FN, 1);
            return Rep_Show(s_FN);
        }

        /// <summary>
        /// The report file beside the project: the project name without its extension, then s_End.
        /// </summary>
        public String Rep_FileName(String s_End)
        {
            // Example: a project "Stand.prj" gives "Stand-Report.txt" in the folder returned by
            // Prj_GetPath().
            return Path.Combine(Prj_GetPath(), Path.GetFileNameWithoutExtension(Prj_GetFileName()) + s_End);
        }

        /// <summary>
        /// Shows a written report in a new help window (not modal).
        /// </summary>
        public int Rep_Show(String s_FN)
        {
            Help_Form Hx = new Help_Form();
            Hx.Text = s_FN;
            Hx.richTextBox1.Font = new System.Drawing.Font("Courier New", 9.75F);   // columns line up
            // File.ReadAllText throws if the file is missing, so this relies on the write just
            // before it having succeeded.
            Hx.richTextBox1.Text = File.ReadAllText(s_FN);
            // Show rather than ShowDialog, so the main window stays usable. Each report opens a
            // new window, and earlier ones stay open.
            Hx.Show();
            return 1;
        }

        // one "label  value  value ..." line, columns 14 wide (a space, then 13) after a 26 wide label
        static String Rep_Line(String s_Lab, params String[] sr_Val)
        {
            // Example: Rep_Line("Plot", "12") gives "Plot" padded to 26 characters, then a space
            // and "12" right-aligned in 13, which is 40 characters. Longer labels or values are
            // not cut, so they push the later columns right.
            String s = s_Lab.PadRight(26);
            foreach (String v in sr_Val)
                s += " " + v.PadLeft(13);
            return s;
        }

        static String Rep_YN(CheckBox ck)
        {
            return ck.Checked ? "yes" : "no";
        }

        /// <summary>
        /// Writes the plot summary of the current run to s_FN: the sections checked in clb_wnd.
        /// </summary>
        public int Rep_StreamWrite(String s_FN)
        {
            // sound and rotten classes 3-6, 6-9, 9-12, 12-20 and 20+ in
            String[] sr_Comp = { "Litter", "1 Hr", "10 Hr", "100 Hr", "Sound 3-6", "Sound 6-9", "Sound 9-12",
                "Sound 12-20", "Sound 20+", "Rotten 3-6", "Rotten 6-9", "Rotten 9-12", "Rotten 12-20", "Rotten 20+",
                "Duff", "Grass", "Shrub", "Lichen", "Moss" };
            // boxes per component, in Module1.iL_* order
            TextBox[][] ar = Run_LoadBoxes();
            // All these arrays are indexed in sr_Comp order. Section 2 reads ar_Pre and ar_Post at
            // every sr_Comp index, so both need at least 19 boxes. Sections 3 and 4 use the
            // lengths of ar_Thin and ar_Pile instead.
            TextBox[] ar_Pre = Plt_PreBoxes(), ar_Thin = ar[0], ar_Prun = ar[1], ar_Pile = ar[2], ar_Con = ar[3], ar_Post = ar[4];

            List<String> l = new List<String>();
            l.Add("FuelCalc " + Form_Main_Rev + " - Plot Summary");
            // The loop index serves both as the position in the checked list and as the case of
            // the switch below. A section past case 9 would get only its heading.
            for (int iS = 0; iS < CLB_Wnd.sr_Sections.Length; iS++)
            {
                if (!clb_wnd._clbSections.GetItemChecked(iS))
                    continue;
                l.Add("");
                l.Add("== " + CLB_Wnd.sr_Sections[iS] + " ==");
                switch (iS)
                {
                    case 0:
                        l.Add(Rep_Line("Plot", _cmPlots.Text));
                        l.Add(Rep_Line("Plot file", _txPltFilNam.Text));
                        l.Add(Rep_Line("Project", _txPrjFilNam.Text));
                        // The time the report was written, not the time of the run.
                        l.Add(Rep_Line("Date", DateTime.Now.ToString("yyyy-MM-dd HH:mm")));
                        break;
                    case 1:
                        l.Add(Rep_Line("Treatment", _cbTreatment.Text));
                        l.Add(Rep_Line("Thinning", Rep_YN(_ckThin), _cbThinning.Text));
                        l.Add(Rep_Line("  criterion value", _txThinCriVal.Text));
                        l.Add(Rep_Line("  cutting efficiency %", _txThinCutEff.Text));
                        l.Add(Rep_Line("  cut diameter min max in", _txThinMinCutDia.Text, _txThinMaxCutDia.Text));
                        l.Add(Rep_Line("  submerch, log top in", _txThinSubMerch.Text, _txThinLogTopDiam.Text));
                        l.Add(Rep_Line("  yarding loss %", _txThinYardLoss.Text));
                        l.Add(Rep_Line("  retention priority", _cbRetPri.Text));
                        l.Add(Rep_Line("Pruning", Rep_YN(_ckPrune)));
                        l.Add(Rep_Line("  height ft, min crown %", _txPruneHgt.Text, _txPruneMRCR.Text));
                        l.Add(Rep_Line("Piling", Rep_YN(_ckPile)));
                        l.Add(Rep_Line("  ground, slash, burn %", _txPileGround.Text, _txPileSlash.Text, _txPileBurn.Text));
                        l.Add(Rep_Line("Broadcast burn", Rep_YN(_ckBroadBurn), _cmBroadBurnMoisture.Text));
                        l.Add(Rep_Line("  moisture 10hr 1khr duff", _txBroBurMoi10hr.Text, _txBroBurMoi1kHr.Text, _txBroBurDufMoi.Text));
                        l.Add(Rep_Line("  duff depth in", _txBroBurDufDep.Text));
                        l.Add(Rep_Line("  moss/lichen %, scorch ft", _txBroBurMosLicPer.Text, _txBroBurScoHgt.Text));
                        l.Add(Rep_Line("  region, season", _cbRegion.Text, _cbSeason.Text));
                        l.Add(Rep_Line("Include dead trees", Rep_YN(_cbIncludeDead)));
                        // The header names twelve columns, but each tree line prints however many
                        // cells the grid row actually has.
                        l.Add("Trees: " + String.Join(", ", new String[] { "Num", "Species", "DBH", "Height",
                            "CrownHgt", "Class", "Status", "Snag", "TPA", "Retention", "Thinned", "Killed" }));
                        foreach (DataGridViewRow r in dataGridView1.Rows)
                        {
                            // The grid's empty entry row is skipped. Empty cells print as nothing,
                            // because Convert.ToString of a null value returns an empty string.
                            if (r.IsNewRow) continue;
                            String[] sr = new String[r.Cells.Count];
                            for (int i = 0; i < sr.Length; i++)
                                sr[i] = Convert.ToString(r.Cells[i].Value);
                            l.Add("  " + String.Join(", ", sr));
                        }
                        break;
                    case 2:
                        l.Add(Rep_Line("tons/acre", "Pre", "Post"));
                        for (int i = 0; i < sr_Comp.Length; i++)
                            l.Add(Rep_Line(sr_Comp[i], ar_Pre[i].Text, ar_Post[i].Text));
                        l.Add(Rep_Line("Pile", Pre_Pile.Text, _txPilePostTotal.Text));
                        l.Add(Rep_Line("Total", Pre_TotalFuel.Text, _tx_PostLoadTotal.Text));
                        break;
                    case 3:
                        l.Add(Rep_Line("tons/acre", "Thinning", "Pruning"));
                        for (int i = 0; i < ar_Thin.Length; i++)
                            l.Add(Rep_Line(sr_Comp[i], ar_Thin[i].Text, i < ar_Prun.Length ? ar_Prun[i].Text : ""));
                        l.Add(Rep_Line("Thinning total", _tx_ThinTotal.Text));
                        break;
                    case 4:
                        l.Add(Rep_Line("tons/acre", "Piled"));
                        for (int i = 0; i < ar_Pile.Length; i++)
                            l.Add(Rep_Line(sr_Comp[i], ar_Pile[i].Text));
                        l.Add(Rep_Line("Existing pile", Pre_Pile.Text));
                        l.Add(Rep_Line("Slash piled", _txPile_Slash.Text));
                        l.Add(Rep_Line("Pile total", _txPileTotal.Text));
                        l.Add(Rep_Line("Pile burned", _txPileBurned.Text));
                        l.Add(Rep_Line("Pile after", _txPilePostTotal.Text));
                        break;
                    case 5:
                        l.Add(Rep_Line("tons/acre", "Consumed"));
                        for (int i = 0; i < sr_Comp.Length; i++)
                            l.Add(Rep_Line(sr_Comp[i], ar_Con[i].Text));
                        l.Add(Rep_Line("Total", _tx_ConTotal.Text));
                        break;
                    case 6:
                        l.Add(Rep_Line("", "Pre", "Post"));
                        l.Add(Rep_Line("Basal area ft2/acre", _txPreBasal.Text, _txPostBasal.Text));
                        l.Add(Rep_Line("Density trees/acre", _txPreDensity.Text, _txDensity.Text));
                        l.Add(Rep_Line("QMD in", _txPreQMD.Text, _txQMD.Text));
                        l.Add(Rep_Line("Q75 in", _txPreQ75.Text, _txQ75.Text));
                        l.Add(Rep_Line("Stand density index", _txPreStaDenIdx.Text, _txStaDenIdx.Text));
                        l.Add(Rep_Line("Canopy bulk dens. kg/m3", _txPreCBD.Text, _txCBD.Text));
                        l.Add(Rep_Line("Canopy base height ft", _txPreCBH.Text, _txCBH.Text));
                        l.Add(Rep_Line("Stand height ft", _txPreStdHgt.Text, _txStdHgt.Text));
                        l.Add(Rep_Line("Canopy cover %", _txPreCanCov.Text, _txCanCov.Text));
                        l.Add(Rep_Line("Canopy fuel tons/acre", _txPre_AvailFuel.Text, _txAvailFuel.Text));
                        l.Add(Rep_Line("Fuel bed bulk dens. kg/m3", _tx_BulkDensity_Pre.Text, _tx_BulkDensity_Post.Text));
                        break;
                    case 7:
                        l.Add(Rep_Line("", "Standing", "Harvested"));
                        l.Add(Rep_Line("Cubic feet/acre", _txStandCubicFeet.Text, _txHarvestCubicFeet.Text));
                        l.Add(Rep_Line("Board feet/acre", _txStandBoardFeet.Text, _txHarvestBoardFeet.Text));
                        l.Add(Rep_Line("Merchantable", _txStandMerch.Text, _txHarvestMerch.Text));
                        break;
                    case 8:
                        l.Add(Rep_Line("Fuel model", _txFMSPreModel.Text, _txFMSPostFuelModel.Text));
                        l.Add(Rep_Line("Models, climate", _cbFMSModels.Text, _cbFMSClimate.Text));
                        l.Add(Rep_Line("SAV grass shrub 1hr", _txFMSsavGrass.Text, _txFMSsavShrub.Text, _txFMSsav1Hr.Text));
                        l.Add(Rep_Line("Fuel bed depth ft", _txFMSFuelBedDepth.Text));
                        break;
                    case 9:
                        l.Add(Rep_Line("", "Pre", "Post"));
                        l.Add(Rep_Line("Torching index mi/h", _txNx_PreTI.Text, _txNx_PosTI.Text));
                        l.Add(Rep_Line("Crowning index mi/h", _txNx_PreCI.Text, _txNx_PosCI.Text));
                        break;
                }
            }
            // Overwrites any earlier file of the same name.
            File.WriteAllLines(s_FN, l.ToArray());
            return 1;
        }

        /// <summary>
        /// Flaming, smoldering and total of each pollutant, lb/acre, from the emissions window's
        /// boxes (rows in sr_Pollut order).
        /// </summary>
        public String[,] Rep_EmiValues()
        {
            // Emi_Boxes is indexed as [column][pollutant], with column 0 flaming, 1 smoldering and
            // 2 total. The loop turns it into [pollutant, column]. Each of the first three arrays
            // needs at least seven boxes.
            TextBox[][] ar = grap_emis.Emi_Boxes();
            String[,] sr = new String[sr_Pollut.Length, 3];
            for (int i = 0; i < sr_Pollut.Length; i++)
                for (int j = 0; j < 3; j++)
                    sr[i, j] = ar[j][i].Text;
            return sr;
        }

        /// <summary>
        /// The emission factor groups of the run: "Default", or the expanded choices
        /// (flaming/smoldering, duff, coarse woody).
        /// </summary>
        public String[] Rep_EmiGroups()
        {
            // This follows the same radio-button choice as Emis_Calc, but reads its current state,
            // which may differ from the state at the time of the run.
            if (_rbEmisDef.Checked)
                return new String[] { "Default" };
            return new String[] { _cbEmFlSm.Text, _cbEmDuff.Text, _cbEmCoWo.Text };
        }

        public int Rep_EmissionsWrite(String s_FN)
        {
            List<String> l = new List<String>();
            String[,] sr = Rep_EmiValues();
            String[] sr_Grp = Rep_EmiGroups();
            l.Add("FuelCalc " + Form_Main_Rev + " - Emissions");
            l.Add(Rep_Line("Plot", _cmPlots.Text));
            l.Add("");
            l.Add(Rep_Line("lb/acre", "Flaming", "Smoldering", "Total"));
            for (int i = 0; i < sr_Pollut.Length; i++)
                l.Add(Rep_Line(sr_Pollut[i], sr[i, 0], sr[i, 1], sr[i, 2]));
            l.Add("");
            l.Add("Emission factors (lb/ton consumed): " + String.Join(", ", sr_Grp));
            // the factor rows of those groups and uses (l_EmisFac: group, use, phase, factors, source)
            String[] sr_Use = _rbEmisDef.Checked ? new String[] { "Default" } : new String[] { "FlSm", "Duff", "CoWo" };
            List<String> l_Src = new List<String>();
            l.Add(Rep_Line("", sr_Pollut));
            foreach (String[] r in l_EmisFac)
            {
                // Example in expanded mode: a row "G,Duff,Smoldering,..." gives k = 1 and is kept
                // only when the duff combo reads "G". A row with use "Default" gives k = -1 and is
                // skipped. Both the flaming and the smoldering rows of a kept FlSm group are
                // listed.
                int k = Array.IndexOf(sr_Use, r[1]);
                if (k < 0 || sr_Grp[k] != r[0])
                    continue;
                String[] sr_V = new String[sr_Pollut.Length];
                // Copies columns 3 to 9 (the seven factors) as their original text, without
                // parsing them. The source is read from column 10 below, so a row with fewer than
                // 11 fields throws here.
                Array.Copy(r, 3, sr_V, 0, sr_V.Length);
                l.Add(Rep_Line(r[1] + " " + r[2], sr_V));
                // Each source is printed once, in the order it is first met.
                if (!l_Src.Contains(r[10])) l_Src.Add(r[10]);
            }
            foreach (String s in l_Src)
                l.Add("Source: " + s);
            l.Add("Emissions from pile and crown fuels are not estimated.");
            File.WriteAllLines(s_FN, l.ToArray());
            return 1;
        }

        /// <summary>
        /// The emissions as CSV: one row per pollutant; iS_Exp 1 adds the expanded groups' columns.
        /// </summary>
        public int Rep_EmissionsCSVWrite(String s_FN, int iS_Exp)
        {
            List<String> l = new List<String>();
            String[,] sr = Rep_EmiValues();
            // In expanded mode the three combo texts are joined with commas so that they fill the
            // three group columns named in the header.
            String s_Grp = iS_Exp == 1 ? String.Join(",", new String[] { _cbEmFlSm.Text, _cbEmDuff.Text, _cbEmCoWo.Text }) : "Default";
            l.Add("PlotId," + (iS_Exp == 1 ? "FlamingSmoldering,Duff,CoarseWoody" : "Factors")
                + ",Pollutant,Flaming,Smoldering,Total");
            for (int i = 0; i < sr_Pollut.Length; i++)
                l.Add(_cmPlots.Text + "," + s_Grp + "," + sr_Pollut[i] + "," + sr[i, 0] + "," + sr[i, 1] + "," + sr[i, 2]);
            File.WriteAllLines(s_FN, l.ToArray());
            return 1;
        }
    }
}
