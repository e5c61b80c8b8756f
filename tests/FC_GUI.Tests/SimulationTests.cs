/*
 * Tests the treatment simulation at two levels. Through Form1, text boxes and the tree grid feed
 * Run_FC_Sub, and the results land in boxes, the grid and the fuel graphs window. Directly, a
 * FuelCalc block built by MakeFC is run by Module1.FC_Run, and FC_BurnShare, FC_Mortality and
 * FC_Profile are called on their own. Blocks from FuelCalc_New are released with FuelCalc_Delete.
 * Results are checked against hand-traced arithmetic for thinning, pruning, piling, consumption
 * and the canopy profile.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using FC_GUI;
using Xunit;

// Treatment simulation and the fuel graphs window.
class Clicker : Control
{
    /// <summary>
    /// InvokeOnClick is protected on Control, so a throwaway subclass calls it to raise the
    /// target's Click.
    /// </summary>
    public static void Click(Control c) { new Clicker().InvokeOnClick(c, EventArgs.Empty); }
}


public unsafe class SimulationTests
{
    /// <summary>
    /// Data folder beside the test binary, handed to FC_Run.
    /// </summary>
    static string s_Data = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data");

    // A block with trees (species, DBH, height, crown base, TPA, retention), all live.
    static FuelCalc* MakeFC(params object[][] tr)
    {
        FuelCalc* FC = Module1.FuelCalc_New();
        // The tree array is a separate allocation of tr.Length records.
        FC->a_Tree = (FcTree*)Module1.@new((uint)(tr.Length * sizeof(FcTree)));
        FC->iN_Tree = tr.Length;
        for (int i = 0; i < tr.Length; i++)
        {
            FcTree* t = FC->a_Tree + i;
            // _StrToChar copies the species code into the fixed char field.
            Module1._StrToChar((string)tr[i][0], t->cr_Species);
            t->f_DBH = Convert.ToSingle(tr[i][1]); t->f_Height = Convert.ToSingle(tr[i][2]);
            t->f_CrownBase = Convert.ToSingle(tr[i][3]); t->f_TPA = Convert.ToSingle(tr[i][4]);
            t->f_Retention = Convert.ToSingle(tr[i][5]);
            // Every tree gets status H and crown class D.
            t->c_Status = (sbyte)'H'; t->c_CrownClass = (sbyte)'D';
        }
        // Thinning is on with method 1 (density; 2 is basal area), at most 80 % of a record cut
        // and a 30 in maximum diameter.
        FC->iS_Thin = 1; FC->i_ThinMethod = 1; FC->f_ThinCutEff = 80f; FC->f_ThinMaxDia = 30f; FC->f_ThinSubMerch = 100f;
        return FC;
    }

    [Fact]
    public void Run_FillsMainWindowTreeGridAndFuelGraphs()
    {
        Form1 f = new Form1();
        f.Pre_Litter.Text = "1"; f.Pre_1Hr.Text = "0.5"; f.Pre_10Hr.Text = "1"; f.Pre_100Hr.Text = "2";
        foreach (var tx in new[] { f.Pre_Snd1, f.Pre_Snd2, f.Pre_Snd3, f.Pre_Snd4, f.Pre_Snd5, f.Pre_Rot1, f.Pre_Rot2, f.Pre_Rot3,
            f.Pre_Rot4, f.Pre_Rot5, f.Pre_Grass, f.Pre_Shrub, f.Pre_Lichen, f.Pre_Moss, f.Pre_Pile }) tx.Text = "0";
        // Pre loads are 1 litter, 0.5 1-hr, 1 10-hr, 2 100-hr, 3 sound 1 and 10 duff, and 0 for
        // the rest.
        f.Pre_Snd1.Text = "3"; f.Pre_Duff.Text = "10";
        f.dataGridView1.Rows.Clear();
        f.dataGridView1.Rows.Add("1", "PSME", "6", "40", "10", "I", "H", "", "200", "0.5");
        f.dataGridView1.Rows.Add("2", "PICO", "9", "55", "20", "C", "H", "", "100", "0.5");
        f.dataGridView1.Rows.Add("3", "PIPO", "20", "90", "35", "D", "H", "", "30", "1");
        f._ckThin.Checked = true; f._cbThinning.Text = "Density"; f._txThinCriVal.Text = "150"; f._txThinCutEff.Text = "90";
        f._txThinMinCutDia.Text = "0"; f._txThinMaxCutDia.Text = "12"; f._txThinSubMerch.Text = "8"; f._txThinLogTopDiam.Text = "4";
        f._txThinYardLoss.Text = "20";
        f._ckPrune.Checked = true; f._txPruneHgt.Text = "30"; f._txPruneMRCR.Text = "40";
        f._ckPile.Checked = true; f._txPileGround.Text = "10"; f._txPileSlash.Text = "50"; f._txPileBurn.Text = "80";
        f._ckBroadBurn.Checked = true; f._txBroBurMoi10hr.Text = "10"; f._txBroBurMoi1kHr.Text = "15"; f._txBroBurDufMoi.Text = "40";
        f._txBroBurDufDep.Text = "1"; f._txBroBurMosLicPer.Text = "50"; f._txBroBurScoHgt.Text = "25";
        f._nupSlashPercision.Value = 3;
        Assert.Equal("", f.Run_BadInput());
        Assert.Equal(1, f.Run_FC_Sub());

        Func<System.Windows.Forms.TextBox, double> V = tx => double.Parse(tx.Text, System.Globalization.CultureInfo.InvariantCulture);
        Assert.True(V(f._txThinSlashLitter) > 0 && V(f._txPrunSlashLitter) > 0);
        // post = pre + slash - piled - consumed; litter burns fully, duff by Brown et al. (1985)
        double f_Left = 2 + V(f._txThinSlash100Hr) + V(f._txPrunSlash100Hr) - V(f._txPile100Hr);
        // Post 100-hr = pre 2 + thinning and pruning slash − piled − burned.
        Assert.Equal(f_Left - V(f._txBBC100Hr), V(f._txAGF100Hr), 0.01);
        Assert.Equal(0.0, V(f._txAGFLitter), 3);
        // Duff share at 40 % moisture: (83.7 − 17.04) / 100 = 0.6666, so about 6.67 of the 10
        // tons.
        Assert.Equal(10 * (83.7 - 0.426 * 40) / 100, V(f._txBBCDuff), 0.01);
        // Pre density is the sum of TPA: 200 + 100 + 30 = 330.
        Assert.Equal(330.0, V(f._txPreDensity));
        Assert.True(V(f._txDensity) <= 150);
        Assert.True(V(f._txPreCBH) < V(f._txCBH));
        // The PIPO row with retention 1 shows 0.00 in cell 10, and its cell 11 is below the PSME
        // row's.
        Assert.Equal("0.00", f.dataGridView1.Rows[2].Cells[10].Value);
        Assert.True(double.Parse((string)f.dataGridView1.Rows[0].Cells[11].Value) > double.Parse((string)f.dataGridView1.Rows[2].Cells[11].Value));
        var s = f.graphForm._chFuels.Series;
        // Series1 point 0 is pre litter (1); Series2 adds the litter slash; Series4 point 3 is the
        // post 100-hr.
        Assert.Equal(1.0, s["Series1"].Points[0].YValues[0], 3);
        Assert.Equal(1 + V(f._txThinSlashLitter) + V(f._txPrunSlashLitter), s["Series2"].Points[0].YValues[0], 0.01);
        Assert.Equal(V(f._txAGF100Hr), s["Series4"].Points[3].YValues[0], 0.01);
        // Each run adds one stand watch entry: 1, then 2.
        Assert.Equal(1, f.graphForm.iN_StandWatch);
        f._txThinCriVal.Text = "100";
        f.Run_FC_Sub();
        Assert.True(V(f._txDensity) <= 100);
        Assert.Equal(2, f.graphForm.iN_StandWatch);

        // a typed number does not run; an arrow click (Mono raises it on the arrows' own control) runs once
        f._nupSlashPercision.Value = 1;
        // Setting Value in code does not run, so the count stays 2.
        Assert.Equal(2, f.graphForm.iN_StandWatch);
        // The arrow buttons are the child that is not the TextBox; one click gives one run, and
        // the results then show one decimal.
        Clicker.Click(f._nupSlashPercision.Controls.Cast<Control>().First(c => !(c is TextBox)));
        Assert.Equal(3, f.graphForm.iN_StandWatch);
        Assert.Equal(1, f._txAGF100Hr.Text.Split('.')[1].Length);

        // a bad box or tree cell is named and gives no run
        f.Pre_Litter.Text = "x";
        Assert.Equal("Pre_Litter", f.Run_BadInput());
        f.Pre_Litter.Text = "1";
        f.dataGridView1.Rows[1].Cells[2].Value = "";
        // A blank height in the second grid row is reported as row 2.
        Assert.StartsWith("Tree row 2", f.Run_BadInput());
        f.dataGridView1.Rows[1].Cells[9].Value = "1.5";
        Assert.Equal(1, f.RetPri_Apply());
        f.Dispose();
    }

    [Fact]
    public void Thinning_RetentionEfficiencyAndCriterion()
    {
        // 270 TPA to 150: retention 0 goes first, then the smaller, each at most 80 %
        FuelCalc* FC = MakeFC(new object[] { "PSME", 6, 40, 10, 100, 0.5 }, new object[] { "PSME", 10, 50, 15, 100, 0.5 },
            new object[] { "PSME", 14, 60, 20, 50, 1 }, new object[] { "PSME", 8, 45, 12, 20, 0 });
        FC->f_ThinCriVal = 150f;
        Module1.FC_Run(FC, s_Data);
        // Trace: 270 − 150 = 120 to cut. The retention-0 record loses 16 of 20, and the 6 in
        // record 80 of 100 (the cap). The 10 in record gives the remaining 24, and the retention-1
        // record keeps all.
        Assert.Equal(80f, FC->a_Tree[0].f_NumThinned, 3);
        Assert.Equal(24f, FC->a_Tree[1].f_NumThinned, 2);
        Assert.Equal(0f, FC->a_Tree[2].f_NumThinned);
        Assert.Equal(16f, FC->a_Tree[3].f_NumThinned, 3);
        Assert.Equal(150f, FC->fr_Density[1], 1);
        // target already met: only retention 0 is cut
        FC->f_ThinCriVal = 1000f;
        // Density is already below 1000, yet the retention-0 record still loses 16.
        Module1.FC_Run(FC, s_Data);
        Assert.Equal(0f, FC->a_Tree[0].f_NumThinned);
        Assert.Equal(16f, FC->a_Tree[3].f_NumThinned, 3);
        // basal area criterion
        FC->i_ThinMethod = 2; FC->f_ThinCriVal = 80f;
        Module1.FC_Run(FC, s_Data);
        // With method 2 the target is post basal area, 80.
        Assert.Equal(80f, FC->fr_BA[1], 1);
        Module1.FuelCalc_Delete(FC, 1u);
    }

    [Fact]
    public void Pruning_KeepsResidualCrownRatio_AndPileArithmetic()
    {
        FuelCalc* FC = MakeFC(new object[] { "PSME", 10, 40, 5, 100, 1 });
        FC->iS_Thin = 0; FC->iS_Prune = 1; FC->f_PruneHgt = 30f; FC->f_PruneMRCR = 40f;
        FC->iS_Pile = 1; FC->f_PileGround = 50f; FC->f_PileSlash = 40f; FC->f_PileBurn = 60f; FC->f_PrePile = 3f;
        FC->fr_Pre[Module1.iL_Litter] = 2f;
        Module1.FC_Run(FC, s_Data);
        // Pruning to 30 ft would leave a crown ratio of 10/40 = 25 %, below 40 %, so the crown
        // base stops at 24 ft.
        Assert.Equal(24f, FC->a_Tree[0].f_CrownBasePost);     // 40 * (1 - 0.4), not 30
        // The pruned foliage share is 19 of the 35 ft crown, from 5 to 24 ft.
        double f_Slash = 19.0 / 35.0 * 0.5 * Math.Pow(10, 1.9) * 100 / 2000;   // PSME foliage, EqCoef 1
        Assert.Equal(f_Slash, FC->fr_PrunSlash[Module1.iL_Litter], 3);
        // Half the 2 tons of ground litter plus 40 % of the pruning slash goes to piles.
        float f_ToPile = 0.5f * 2f + 0.4f * FC->fr_PrunSlash[Module1.iL_Litter];
        Assert.Equal(f_ToPile, FC->fr_ToPile[Module1.iL_Litter], 4);
        Assert.Equal(2f + FC->fr_PrunSlash[Module1.iL_Litter] - f_ToPile, FC->fr_Post[Module1.iL_Litter], 4);
        // The pile total starts from the 3 tons of f_PrePile plus every class moved to piles; 60 %
        // of it burns.
        float f_Tot = 3f;
        for (int c = 0; c < Module1.N_LOAD; c++) f_Tot += FC->fr_ToPile[c];
        Assert.Equal(f_Tot, FC->f_PileTotal, 4);
        Assert.Equal(0.6f * f_Tot, FC->f_PileBurned, 4);
        // below the ratio limit the prune height holds
        FC->f_PruneHgt = 20f;
        // At 20 ft the crown ratio is 20/40 = 50 %, not below 40 %, so the height holds.
        Module1.FC_Run(FC, s_Data);
        Assert.Equal(20f, FC->a_Tree[0].f_CrownBasePost);
        Module1.FuelCalc_Delete(FC, 1u);
    }

    [Fact]
    public void Burn_ConsumptionFallsWithMoisture_MortalityRisesWithScorch()
    {
        FuelCalc* FC = Module1.FuelCalc_New();
        FC->f_DuffDepth = 2f;
        double[] dry = new double[Module1.N_LOAD], wet = new double[Module1.N_LOAD];
        FC->f_Moi10Hr = 6f; FC->f_Moi1kHr = 10f; FC->f_MoiDuff = 20f;
        // FC_BurnShare writes each load class's consumed fraction into the array.
        Module1.FC_BurnShare(FC, dry);
        FC->f_Moi10Hr = 22f; FC->f_Moi1kHr = 40f; FC->f_MoiDuff = 130f;
        Module1.FC_BurnShare(FC, wet);
        // Litter burns fully even at the wet moistures.
        Assert.Equal(1.0, wet[Module1.iL_Litter]);
        foreach (int c in new[] { Module1.iL_10Hr, Module1.iL_100Hr, Module1.iL_Snd1, Module1.iL_Snd1 + 4, Module1.iL_Rot1, Module1.iL_Duff })
            Assert.True(dry[c] > wet[c]);
        // Duff at 130 %: (83.7 − 55.38) / 100 = 0.2832.
        Assert.Equal((83.7 - 0.426 * 130) / 100, wet[Module1.iL_Duff], 6);
        Module1.FuelCalc_Delete(FC, 1u);

        double f_Prev = 0;
        foreach (double f_Sc in new[] { 10.0, 30.0, 45.0, 60.0 })
        {
            // Each higher fourth argument (scorch height) must give higher mortality.
            double p = Module1.FC_Mortality(0.3, 60, 20, f_Sc);
            Assert.True(p > f_Prev);
            f_Prev = p;
        }
        // A larger first argument lowers mortality at the same scorch.
        Assert.True(Module1.FC_Mortality(1.0, 60, 20, 45) < Module1.FC_Mortality(0.3, 60, 20, 45));
        // The result must match this closed form to 9 digits.
        Assert.Equal(1 / (1 + Math.Exp(-1.941 + 6.316 * (1 - Math.Exp(-0.762)) - 0.000535 * 75 * 75)), Module1.FC_Mortality(0.3, 60, 20, 40), 9);
    }

    [Fact]
    public void Profile_CBDAndCBH()
    {
        // 0.02 kg/m3 from 20 to 39 ft: the 13-ft mean first reaches 0.012 at 21 ft, peaks at 0.02
        double[] dr = new double[60];
        // 60 one-foot layers, with 0.02 in 20 through 39.
        for (int i = 20; i < 40; i++) dr[i] = 0.02;
        float* fr = stackalloc float[60];
        float f_CBD, f_CBH;
        Module1.FC_Profile(dr, 60, fr, 0.012f, &f_CBD, &f_CBH);
        Assert.Equal(0.02f, f_CBD, 5);
        Assert.Equal(21f, f_CBH);
        // The 13 ft mean at 20 holds 7 loaded layers: 7 × 0.02 / 13 ≈ 0.0108, below 0.012. At 21
        // it holds 8: ≈ 0.0123, the first at or above the threshold, hence CBH 21.
        Assert.Equal((float)(7 * 0.02 / 13), fr[20], 5);
        Module1.FC_Profile(dr, 60, fr, 0.03f, &f_CBD, &f_CBH);
        // A 0.03 threshold above the 0.02 peak is never reached, and CBH comes back as 60, the
        // profile length.
        Assert.Equal(60f, f_CBH);
    }
}
