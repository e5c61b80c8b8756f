/*
 * Turns the main window's inputs into a new native FC record, runs the engine on it, and writes
 * the results back to the window. Run_FC_Sub first asks Run_BadInput for the first non-numeric
 * input; Run_BadInput uses Run_InputBoxes and Run_IsNum to find it. If all inputs are numbers,
 * Run_FC_Sub frees the previous FC and copies the boxes and tree grid rows into a fresh one with
 * Run_Num. It then calls Module1.FC_Run and hands the filled record to Run_Show, the graph window
 * and Run_FC_After. Run_Show and ShowThreshold read the results from FC, so they are only
 * meaningful after a run. RetPri_Apply fills the Retention column that a later run copies into
 * each tree.
 */
using System;
using System.Globalization;
using System.Windows.Forms;

namespace FC_GUI
{
    public partial class Form1
    {
        /// <summary>
        /// The input boxes a run reads: the pre-treatment loads always, a treatment's boxes when it
        /// is checked.
        /// </summary>
        public TextBox[] Run_InputBoxes()
        {
            // Pre-treatment boxes come first, so Run_BadInput reports a bad pre-treatment load
            // before any bad treatment box.
            System.Collections.Generic.List<TextBox> l = new System.Collections.Generic.List<TextBox>(Plt_PreBoxes());
            // A treatment that is not checked adds no boxes, so its empty boxes do not block a
            // run. Run_FC_Sub still reads them, and Run_Num turns such text into 0.
            if (_ckThin.Checked)
                l.AddRange(new TextBox[] { _txThinCriVal, _txThinCutEff, _txThinMinCutDia, _txThinMaxCutDia, _txThinSubMerch, _txThinLogTopDiam, _txThinYardLoss });
            if (_ckPrune.Checked)
                l.AddRange(new TextBox[] { _txPruneHgt, _txPruneMRCR });
            if (_ckPile.Checked)
                l.AddRange(new TextBox[] { _txPileGround, _txPileSlash, _txPileBurn });
            if (_ckBroadBurn.Checked)
                l.AddRange(new TextBox[] { _txBroBurMoi10hr, _txBroBurMoi1kHr, _txBroBurDufMoi, _txBroBurDufDep, _txBroBurMosLicPer, _txBroBurScoHgt });
            return l.ToArray();
        }

        /// <summary>
        /// Parses with the invariant culture and returns 0 when parsing fails. A null cell becomes
        /// "" through Convert.ToString and so gives 0. For example, "2.5" gives 2.5, while "2,5",
        /// "" and "abc" each give 0.
        /// </summary>
        static float Run_Num(object o)
        {
            float f;
            float.TryParse(Convert.ToString(o), NumberStyles.Float, CultureInfo.InvariantCulture, out f);
            return f;
        }

        /// <summary>
        /// Uses the same parse rules as Run_Num, so any text accepted here is read by Run_Num as
        /// the same value, and an empty cell fails.
        /// </summary>
        static bool Run_IsNum(object o)
        {
            float f;
            return float.TryParse(Convert.ToString(o), NumberStyles.Float, CultureInfo.InvariantCulture, out f);
        }

        /// <summary>
        /// The name of the first empty or non-numeric input (a box, or a tree grid cell as
        /// "Tree row N column"), or "" when all are numbers.
        /// </summary>
        public String Run_BadInput()
        {
            // Boxes are checked before the grid, and the first failure wins. A box is reported by
            // its control Name.
            foreach (TextBox tx in Run_InputBoxes())
                if (!Run_IsNum(tx.Text)) return tx.Name;
            foreach (DataGridViewRow r in dataGridView1.Rows)
            {
                // The grid's blank entry row is skipped, so an empty grid passes.
                if (r.IsNewRow) continue;
                // Only the cells that Run_FC_Sub reads as tree numbers (DBH, height, crown base,
                // TPA) are checked. Retention in cell 9 is checked by RetPri_Apply instead. For
                // example, a bad cell 3 on row index 0 gives "Tree row 1 " plus that column's
                // header.
                foreach (int i in new int[] { 2, 3, 4, 8 })
                    if (!Run_IsNum(r.Cells[i].Value))
                        return "Tree row " + (r.Index + 1) + " " + dataGridView1.Columns[i].HeaderText;
            }
            // Run_FC_Sub treats "" as all inputs being valid.
            return "";
        }

        /// <summary>
        /// Reads the main window into a new FC, runs the engine and shows the results in the main
        /// window, the tree grid, the CBD profile and the fuel graphs window. A bad input gives a
        /// message and no run (returns 0).
        /// </summary>
        unsafe public int Run_FC_Sub()
        {
            String s_Bad = Run_BadInput();
            // Returning before FuelCalc_Delete keeps the previous FC and the results already
            // shown.
            if (s_Bad != "")
            {
                MessageBox.Show("Input '" + s_Bad + "' is empty or not a number - no run.", "FuelCalc");
                return 0;
            }
            // FC is replaced on every run, so pointers into the old record, such as a_Tree or the
            // profiles, are no longer valid after this line.
            if (FC != null) Module1.FuelCalc_Delete(FC, 1u);
            FC = Module1.FuelCalc_New();

            TextBox[] tr_Pre = Plt_PreBoxes();
            // Loads are copied by position, so the order of Plt_PreBoxes must match the load
            // component order, and it must hold at least N_LOAD boxes.
            for (int c = 0; c < Module1.N_LOAD; c++) FC->fr_Pre[c] = Run_Num(tr_Pre[c].Text);
            FC->f_PrePile = Run_Num(Pre_Pile.Text);
            FC->iS_IncludeDead = _cbIncludeDead.Checked ? 1 : 0;

            // Treatment values are copied even when the treatment is unchecked; the iS_ flags tell
            // the engine which treatments apply.
            FC->iS_Thin = _ckThin.Checked ? 1 : 0;
            // An unknown combo text gives -1, and the next line falls back to index 2
            // ("BasalArea").
            FC->i_ThinMethod = Array.IndexOf(new String[] { "CanopyBulkDensity", "Density", "BasalArea", "Cover" }, _cbThinning.Text);
            if (FC->i_ThinMethod < 0) FC->i_ThinMethod = 2;
            FC->f_ThinCriVal = Run_Num(_txThinCriVal.Text);
            FC->f_ThinCutEff = Run_Num(_txThinCutEff.Text);
            FC->f_ThinMinDia = Run_Num(_txThinMinCutDia.Text);
            FC->f_ThinMaxDia = Run_Num(_txThinMaxCutDia.Text);
            FC->f_ThinSubMerch = Run_Num(_txThinSubMerch.Text);
            FC->f_ThinLogTop = Run_Num(_txThinLogTopDiam.Text);
            FC->f_ThinYardLoss = Run_Num(_txThinYardLoss.Text);
            FC->iS_Prune = _ckPrune.Checked ? 1 : 0;
            FC->f_PruneHgt = Run_Num(_txPruneHgt.Text);
            FC->f_PruneMRCR = Run_Num(_txPruneMRCR.Text);
            FC->iS_Pile = _ckPile.Checked ? 1 : 0;
            FC->f_PileGround = Run_Num(_txPileGround.Text);
            FC->f_PileSlash = Run_Num(_txPileSlash.Text);
            FC->f_PileBurn = Run_Num(_txPileBurn.Text);
            FC->iS_Burn = _ckBroadBurn.Checked ? 1 : 0;
            FC->f_Moi10Hr = Run_Num(_txBroBurMoi10hr.Text);
            FC->f_Moi1kHr = Run_Num(_txBroBurMoi1kHr.Text);
            FC->f_MoiDuff = Run_Num(_txBroBurDufMoi.Text);
            FC->f_DuffDepth = Run_Num(_txBroBurDufDep.Text);
            FC->f_MosLicPct = Run_Num(_txBroBurMosLicPer.Text);
            FC->f_ScorchHgt = Run_Num(_txBroBurScoHgt.Text);
            FC->f_FuelBedDepth = Run_Num(_txFMSFuelBedDepth.Text);
            // Unknown region text gives -1, which Math.Max turns into 0 ("InteriorWest"). Unknown
            // season text falls back to 1 ("Summer") below.
            FC->i_Region = Math.Max(0, Array.IndexOf(new String[] { "InteriorWest", "PacificWest", "NorthEast", "SouthEast" }, _cbRegion.Text));
            FC->i_Season = Array.IndexOf(new String[] { "Spring", "Summer", "Fall", "Winter" }, _cbSeason.Text);
            if (FC->i_Season < 0) FC->i_Season = 1;

            // Trees are counted first because the native block is sized iN * sizeof(FcTree). For
            // example, 3 trees plus the entry row give iN = 3.
            int iN = 0;
            foreach (DataGridViewRow r in dataGridView1.Rows) if (!r.IsNewRow) iN++;
            FC->a_Tree = (FcTree*)Module1.@new((uint)(iN * sizeof(FcTree)));
            FC->iN_Tree = iN;
            foreach (DataGridViewRow r in dataGridView1.Rows)
            {
                if (r.IsNewRow) continue;
                // The grid's entry row is always last, so the real rows are numbered 0 to iN-1 and
                // r.Index stays inside the block.
                FcTree* t = FC->a_Tree + r.Index;
                String s_Sp = Convert.ToString(r.Cells[1].Value).Trim();
                // The species is trimmed and cut to 11 characters before being copied into
                // cr_Species. A 12-character name keeps only its first 11.
                Module1._StrToChar(s_Sp.Length > 11 ? s_Sp.Substring(0, 11) : s_Sp, t->cr_Species);
                t->f_DBH = Run_Num(r.Cells[2].Value);
                t->f_Height = Run_Num(r.Cells[3].Value);
                t->f_CrownBase = Run_Num(r.Cells[4].Value);
                // Appending a default letter covers an empty cell. Empty gives 'N', and "d" gives
                // 'D'. Status defaults to 'H' in the same way. Snag is neither trimmed nor
                // uppercased, and defaults to a space.
                t->c_CrownClass = (sbyte)(Convert.ToString(r.Cells[5].Value).Trim().ToUpper() + "N")[0];
                t->c_Status = (sbyte)(Convert.ToString(r.Cells[6].Value).Trim().ToUpper() + "H")[0];
                t->c_Snag = (sbyte)(Convert.ToString(r.Cells[7].Value) + " ")[0];
                t->f_TPA = Run_Num(r.Cells[8].Value);
                // Retention is not validated here; RetPri_ApplyToTreeGrid does that check.
                t->f_Retention = Run_Num(r.Cells[9].Value);
            }

            Module1.FC_Run(FC, s_UserFolder);
            // Both Run_Show and the graph window read FC_Run's results, so they must follow it.
            Run_Show();
            graphForm.Update(FC, Plt_GetPath());

            // Fuel models, crown fire indexes and emissions.
            Run_FC_After(FC);
            return 1;
        }

        /// <summary>
        /// The load result boxes by component (Module1.iL_* order, shorter where the window has
        /// fewer): [0] thinning slash, [1] pruning slash, [2] to pile, [3] consumed, [4] post.
        /// </summary>
        public TextBox[][] Run_LoadBoxes()
        {
            // Run_Show relies on this outer order (tr[0] to tr[4]). Within each inner array, index
            // c is load component c. Run_Show writes the last two arrays for every c below N_LOAD
            // without a length check, so those two must hold at least N_LOAD boxes.
            return new TextBox[][] {
                new TextBox[] { _txThinSlashLitter, _txThinSlash1Hr, _txThinSlash10Hr, _txThinSlash100Hr, _txThinSlashSC1, _txThinSlashSC2, _txThinSlashSC3, _txThinSlashSC4, _txThinSlashSC5 },
                new TextBox[] { _txPrunSlashLitter, _txPrunSlash1Hr, _txPrunSlash10Hr, _txPrunSlash100Hr },
                new TextBox[] { _txPileLitter, _txPile1Hr, _txPile10Hr, _txPile100Hr, _txPileSnd_1, _txPileSnd_2, _txPileSnd_3, _txPileSnd_4, _txPileSnd_5,
                    _txPileRot_1, _txPileRot_2, _txPileRot_3, _txPileRot_4, _txPileRot_5 },
                new TextBox[] { _txBBCLitter, _txBBC1Hr, _txBBC10Hr, _txBBC100Hr, _txBBCSC1snd, _txBBCSC2snd, _txBBCSC3snd, _txBBCSC4snd, _txBBCSC5snd,
                    _txBBCSC1rot, _txBBCSC2rot, _txBBCSC3rot, _txBBCSC4rot, _txBBCSC5rot, _txBBCDuff, _txBBCGrass, _txBBCShrub, _txBBCLichen, _txBBCMoss },
                new TextBox[] { _txAGFLitter, _txAGF1Hr, _txAGF10Hr, _txAGF100Hr, _txAGFSC1snd, _txAGFSC2snd, _txAGFSC3snd, _txAGFSC4snd, _txAGFSC5snd,
                    _txAGFSC1rot, _txAGFSC2rot, _txAGFSC3rot, _txAGFSC4rot, _txAGFSC5rot, _txAGFDuff, _txAGFGrass, _txAGFShrub, _txAGFLichen, _txAGFMoss } };
        }

        /// <summary>
        /// Writes FC's results into the main window's boxes, the tree grid and the CBD profile.
        /// </summary>
        unsafe public void Run_Show()
        {
            // The precision spinner sets the decimals. For example, a value of 2 gives "F2", which
            // shows 1.234 as "1.23".
            String s_F = "F" + (int)_nupSlashPercision.Value;
            TextBox[][] tr = Run_LoadBoxes();
            TextBox[] tr_Thin = tr[0], tr_Prun = tr[1], tr_Pile = tr[2], tr_BBC = tr[3], tr_AGF = tr[4];
            float f_Pre = 0f, f_Slash = 0f, f_Con = 0f, f_Post = 0f, f_Piled = 0f;
            // Rows with fewer boxes are skipped by their length check, but the totals are still
            // summed over every component.
            for (int c = 0; c < Module1.N_LOAD; c++)
            {
                if (c < tr_Thin.Length) tr_Thin[c].Text = FC->fr_ThinSlash[c].ToString(s_F);
                if (c < tr_Prun.Length) tr_Prun[c].Text = FC->fr_PrunSlash[c].ToString(s_F);
                if (c < tr_Pile.Length) tr_Pile[c].Text = FC->fr_ToPile[c].ToString(s_F);
                tr_BBC[c].Text = FC->fr_Consumed[c].ToString(s_F);
                tr_AGF[c].Text = FC->fr_Post[c].ToString(s_F);
                f_Pre += FC->fr_Pre[c];
                f_Slash += FC->fr_ThinSlash[c] + FC->fr_PrunSlash[c];
                f_Con += FC->fr_Consumed[c];
                f_Post += FC->fr_Post[c];
                // The piled amount is counted only when piling is on and only for components below
                // iL_Duff. PileGround is a percent: 40 with a pre-treatment load of 10 adds 4.0.
                if (FC->iS_Pile != 0 && c < Module1.iL_Duff) f_Piled += FC->f_PileGround / 100f * FC->fr_Pre[c];
            }
            Pre_TotalFuel.Text = f_Pre.ToString(s_F);
            _tx_ThinTotal.Text = f_Slash.ToString(s_F);
            _tx_ConTotal.Text = f_Con.ToString(s_F);
            _tx_PostLoadTotal.Text = f_Post.ToString(s_F);
            _txPile_Slash.Text = f_Piled.ToString(s_F);
            _txPileTotal.Text = FC->f_PileTotal.ToString(s_F);
            _txPileBurned.Text = FC->f_PileBurned.ToString(s_F);
            _txPilePostTotal.Text = FC->f_PilePostTotal.ToString(s_F);

            // Rows line up with the order of f_V below; column 0 is pre-treatment and column 1 is
            // post-treatment, matching k.
            TextBox[,] tr_Std = { { _txPreBasal, _txPostBasal }, { _txPreDensity, _txDensity }, { _txPreQMD, _txQMD }, { _txPreQ75, _txQ75 },
                { _txPreStaDenIdx, _txStaDenIdx }, { _txPre_AvailFuel, _txAvailFuel }, { _txPreCBD, _txCBD }, { _txPreCBH, _txCBH },
                { _txPreStdHgt, _txStdHgt }, { _txPreCanCov, _txCanCov } };
            for (int k = 0; k < 2; k++)
            {
                float[] f_V = { FC->fr_BA[k], FC->fr_Density[k], FC->fr_QMD[k], FC->fr_Q75[k], FC->fr_SDI[k], FC->fr_CanFuel[k],
                    FC->fr_CBD[k], FC->fr_CBH[k], FC->fr_StdHgt[k], FC->fr_Cover[k] };
                // Each stand value uses fixed decimals, whatever the precision spinner says.
                String[] s_Fmt = { "F1", "F0", "F1", "F1", "F0", "F2", "F3", "F0", "F0", "F0" };
                for (int i = 0; i < f_V.Length; i++) tr_Std[i, k].Text = f_V[i].ToString(s_Fmt[i]);
            }
            _tx_BulkDensity_Pre.Text = FC->fr_FuelBedBD[0].ToString("F3");
            _tx_BulkDensity_Post.Text = FC->fr_FuelBedBD[1].ToString("F3");

            // Index 0 of the volume arrays fills the stand boxes, and index 1 fills the harvest
            // boxes.
            _txStandCubicFeet.Text = FC->fr_CubicFt[0].ToString("F0");
            _txStandBoardFeet.Text = FC->fr_BoardFt[0].ToString("F0");
            _txStandMerch.Text = FC->fr_Merch[0].ToString("F0");
            _txHarvestCubicFeet.Text = FC->fr_CubicFt[1].ToString("F0");
            _txHarvestBoardFeet.Text = FC->fr_BoardFt[1].ToString("F0");
            _txHarvestMerch.Text = FC->fr_Merch[1].ToString("F0");

            foreach (DataGridViewRow r in dataGridView1.Rows)
            {
                // Rows added after the run have no entry in a_Tree, so they are left untouched.
                if (r.IsNewRow || r.Index >= FC->iN_Tree) continue;
                r.Cells[10].Value = FC->a_Tree[r.Index].f_NumThinned.ToString("F2");
                r.Cells[11].Value = FC->a_Tree[r.Index].f_Killed.ToString("F2");
            }

            // CBD profile: the running mean (x) at each layer height (y), pre and post.
            for (int k = 0; k < 2; k++)
            {
                // Each point uses the layer index i as y and the profile value as x.
                float* fr_P = k == 0 ? FC->fr_ProfPre : FC->fr_ProfPost;
                System.Windows.Forms.DataVisualization.Charting.Series se = _chCBD.Series[k == 0 ? "Pre" : "Post"];
                // Clearing the points first stops repeated runs from stacking their points on top
                // of each other.
                se.Points.Clear();
                for (int i = 0; i < FC->iN_Prof; i++) se.Points.AddXY(fr_P[i], i);
            }
        }

        /// <summary>
        /// Puts the chosen retention priority set's values in the grid's Retention column (a tree
        /// the set has no value for keeps its own); returns 0 with a message when a retention is
        /// outside 0-1 (99 also means keep), else 1.
        /// </summary>
        public int RetPri_ApplyToTreeGrid()
        {
            int i_Bad = RetPri_Apply();
            // A result of -1 means every retention is valid.
            if (i_Bad < 0) return 1;
            MessageBox.Show("Tree row " + (i_Bad + 1) + ": retention must be 0 to 1.", "FuelCalc");
            return 0;
        }

        /// <summary>
        /// The lookup and check below the message: the index of the first tree whose retention is
        /// outside 0-1 (and not 99), or -1.
        /// </summary>
        public int RetPri_Apply()
        {
            String s_Set = _cbRetPri.Text;
            int i_Bad = -1;
            foreach (DataGridViewRow r in dataGridView1.Rows)
            {
                if (r.IsNewRow) continue;
                // Looks up by set name, species (cell 1) and DBH (cell 2). A negative result means
                // the set has no value, so the cell keeps its own. A found value is written with
                // the invariant culture so that Run_Num and Run_IsNum read it back.
                float f = RetPri_Lookup(s_Set, Convert.ToString(r.Cells[1].Value).Trim(), Run_Num(r.Cells[2].Value));
                if (f >= 0f) r.Cells[9].Value = f.ToString(CultureInfo.InvariantCulture);
                float f_Ret = Run_Num(r.Cells[9].Value);
                // Only the first bad row is recorded, but the loop keeps going so every row still
                // gets its lookup. For example, 1.2, -0.1 and an empty cell are bad, while 99
                // passes.
                if (i_Bad < 0 && (!Run_IsNum(r.Cells[9].Value) || ((f_Ret < 0f || f_Ret > 1f) && f_Ret != 99f))) i_Bad = r.Index;
            }
            return i_Bad;
        }

        /// <summary>
        /// Shows the CBH threshold and the pre-treatment profile's value at CBH.
        /// </summary>
        unsafe public int ShowThreshold()
        {
            if (FC == null) return 0;
            // CBH is truncated to a whole number to use as the profile index; 12.7 gives index 12.
            // Any index outside 0 to 299 shows 0 instead of reading the profile.
            int i = (int)FC->fr_CBH[0];
            float f_At = i >= 0 && i < 300 ? FC->fr_ProfPre[i] : 0f;
            MessageBox.Show("CBH threshold: " + FC->f_CBHThreshold.ToString("F3") + " kg/m3\nProfile at CBH (" + i + " ft): "
                + f_At.ToString("F4") + " kg/m3", "FuelCalc");
            return 1;
        }

        /// <summary>
        /// The CBD chart's context menu: print, preview, page setup, save as PNG, clipboard.
        /// </summary>
        public void _cmenuGraph_ItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {
            // The clicked item's position in the menu picks the action, so reordering _cmenuGraph
            // changes which action each item runs.
            Module1.Chart_Print(_chCBD, _cmenuGraph.Items.IndexOf(e.ClickedItem), null);
        }
    }
}
