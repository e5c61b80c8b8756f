/*
 * Exercises the after-run stage of Form1 on a FuelCalc block held in unmanaged memory. Each test
 * builds the block with Stand, hands it to Run_FC_After, and reads results back from the block's
 * arrays and from boxes on Form1 and its child windows nex_frm and grap_emis. The block's loads
 * and canopy arrays feed the crown fire indexes, the fuel model match and the emission totals and
 * series. Run_FC_After is called again on the same block after a field or an input box changes.
 */
using System.Reflection;
using System.Windows.Forms;
using System.Windows.Forms.DataVisualization.Charting;
using FC_GUI;
using Xunit;

// Fuel models, crown fire indexes and emissions at the end of a run.
public unsafe class FireAndEmissionsTests
{
    // A stand before and after a thinning with a broadcast burn: loads tons/acre.
    static FuelCalc* Stand()
    {
        // Sized with sizeof so the unmanaged layout matches the struct; only the fields set below
        // get values here.
        FuelCalc* FC = (FuelCalc*)Module1.@new((uint)sizeof(FuelCalc));
        FC->fr_Pre[Module1.iL_Litter] = 1; FC->fr_Pre[Module1.iL_1Hr] = 0.5f; FC->fr_Pre[Module1.iL_10Hr] = 2;
        FC->fr_Pre[Module1.iL_100Hr] = 3; FC->fr_Pre[Module1.iL_Shrub] = 1; FC->fr_Pre[Module1.iL_Snd1] = 5;
        // Every post load is 40 % of its pre load, e.g. 5 tons/acre of sound 1 becomes 2, so every
        // post load is lower than its pre load.
        for (int i = 0; i < Module1.N_LOAD; i++)
            FC->fr_Post[i] = FC->fr_Pre[i] * 0.4f;
        // Index 0 is pre and 1 is post: crown base rises from 8 to 20 ft and bulk density falls
        // from 0.15 to 0.06, which the first test relies on.
        FC->fr_CBH[0] = 8; FC->fr_CBH[1] = 20; FC->fr_CBD[0] = 0.15f; FC->fr_CBD[1] = 0.06f;
        FC->fr_CanFuel[0] = 8; FC->fr_CanFuel[1] = 4; FC->fr_StdHgt[0] = 70; FC->fr_StdHgt[1] = 75;
        return FC;
    }

    /// <summary>
    /// Parses with the current culture and throws on any non-number, so it is used only on boxes
    /// holding a plain number.
    /// </summary>
    static float F(System.Windows.Forms.TextBox tx) { return float.Parse(tx.Text); }

    [Fact]
    public void Run_IndexesFollowCanopyAndScenario_DifferPrePost_NexusWindowShowsThem()
    {
        Form1 f = new Form1();
        FuelCalc* FC = Stand();
        f.Run_FC_After(FC);
        float f_TI = F(f._txNx_PreTI), f_CI = F(f._txNx_PreCI);
        // A higher crown base and thinner canopy need more wind to torch and to crown, so both
        // post indexes must exceed the pre ones.
        Assert.True(F(f._txNx_PosTI) > f_TI && F(f._txNx_PosCI) > f_CI);
        Assert.Equal(f._txNx_PreTI.Text, f.nex_frm._txPreTI.Text);
        Assert.Equal(f._txNx_PosCI.Text, f.nex_frm._txPosCI.Text);

        // Only the pre crown base rises, from 8 to 14 ft, and the pre torching index must rise
        // with it.
        FC->fr_CBH[0] = 14;
        f.Run_FC_After(FC);
        Assert.True(F(f._txNx_PreTI) > f_TI);
        f_TI = F(f._txNx_PreTI);
        f.nex_frm._txMoi1Hr.Text = "12";                      // wetter fuels need more wind
        f.Run_FC_After(FC);
        Assert.True(F(f._txNx_PreTI) > f_TI);

        // A 300 % slope is refused: the pre torching box then starts with the code 2003, and the
        // post error box holds that code alone.
        f.nex_frm._txSlope.Text = "300";
        f.Run_FC_After(FC);
        Assert.StartsWith("2003 ", f._txNx_PreTI.Text);
        Assert.Equal("2003", f.nex_frm._txPosErr.Text);
        f.Dispose();
    }

    [Fact]
    public void FuelModelSet_PicksNearestModelOfTheSet()
    {
        Form1 f = new Form1();
        FuelCalc* FC = Stand();
        // The loads of FM10 (Anderson 1982), a little more 1-hr
        FC->fr_Pre[Module1.iL_Litter] = 0; FC->fr_Pre[Module1.iL_1Hr] = 3.1f; FC->fr_Pre[Module1.iL_10Hr] = 2;
        FC->fr_Pre[Module1.iL_100Hr] = 5.01f; FC->fr_Pre[Module1.iL_Shrub] = 2;
        // The same loads match FM10 in the Original13 set and TL5 in the Standard40 set, so the
        // chosen set decides the name.
        f._cbFMSModels.Text = "Original13";
        f.Run_FC_After(FC);
        Assert.Equal("FM10", f._txFMSPreModel.Text);
        f._cbFMSModels.Text = "Standard40";
        f.Run_FC_After(FC);
        Assert.Equal("TL5", f._txFMSPreModel.Text);
        f.Dispose();
    }

    [Fact]
    public void Emissions_ConsumptionTimesFactors_SplitFlamingSmoldering_ExpandedDiffers_SeriesEnds()
    {
        Form1 f = new Form1();
        FuelCalc* FC = Stand();
        FC->fr_Consumed[Module1.iL_Litter] = 2;               // flames
        FC->fr_Consumed[Module1.iL_Duff] = 10;                // smolders
        f._rbEmisDef.Checked = true;
        // With default factors all litter counts as flaming and all duff as smoldering.
        f.Run_FC_After(FC);
        // Default PM2.5 factors of EmisFac.csv: 5.21 flaming, 45.29 smoldering lb/ton
        Assert.Equal(2 * 5.21f, FC->fr_EmiFla[Module1.iE_PM25], 3);
        Assert.Equal(10 * 45.29f, FC->fr_EmiSmo[Module1.iE_PM25], 2);
        // NOX has no smoldering factor here, so its smoldering total is 0.
        Assert.Equal(0f, FC->fr_EmiSmo[Module1.iE_NOX]);
        // 2 × 5.21 + 10 × 45.29 = 10.42 + 452.9 = 463.32, shown to one decimal.
        Assert.Equal("463.3", f.grap_emis._txGEtotPM25.Text);

        // The series: samples add up to the totals, a -1 PM2.5 ends them, as DrawGraph reads.
        int n = FC->iN_Emis;
        float f_Sum = 0;
        for (int i = 0; i < n - 1; i++) f_Sum += FC->fr_EmiSer[i];
        Assert.Equal(463.3f, f_Sum, 0);
        Assert.True(n <= Module1.N_EMISER && FC->fr_EmiSer[n - 1] == -1);
        // Emissions fall over time: sample 0 exceeds sample 20, which exceeds the last sample.
        Assert.True(FC->fr_EmiSer[0] > FC->fr_EmiSer[20] && FC->fr_EmiSer[20] > FC->fr_EmiSer[n - 2]);
        Assert.Equal(n, f.grap_emis.i_Cnt);
        Series s = f.grap_emis._chGrap_Emis.Series["PM25"];
        Assert.Equal(n, s.Points.Count);                        // (0, 0), then n - 1 samples
        // Samples start at X = 1 and lie 0.25 apart, so with n = 42 the last point sits at 1 +
        // 0.25 × 40 = 11.
        Assert.Equal(1 + 0.25 * (n - 2), s.Points[n - 1].XValue, 3);

        // Expanded factors keep flaming PM2.5 at 5.21, while duff smoldering takes the chosen duff
        // group's 33.26, so 10 tons give 332.6.
        f._rbEmisDef.Checked = false;
        f._cbEmDuff.SelectedIndex = 2;                          // Duff CE .76
        f.Run_FC_After(FC);
        Assert.Equal(2 * 5.21f, FC->fr_EmiFla[Module1.iE_PM25], 3);
        Assert.Equal(10 * 33.26f, FC->fr_EmiSmo[Module1.iE_PM25], 2);
        f.Dispose();
    }

    [Fact]
    public void AxisLimits_TypedApply_ElseAutomatic()
    {
        Form1 f = new Form1();
        FuelCalc* FC = Stand();
        FC->fr_Consumed[Module1.iL_Duff] = 10;
        f.Run_FC_After(FC);
        Grap_Emis g = f.grap_emis;
        ChartArea ca = g._chGrap_Emis.ChartAreas["ChartArea1"];
        // Without typed limits, X ends at the run's i_Minutes and Y is rounded up from Max_Emis to
        // below twice it.
        Assert.Equal(g.i_Minutes, ca.AxisX.Maximum);
        Assert.True(ca.AxisY.Maximum >= g.Max_Emis() && ca.AxisY.Maximum < 2 * g.Max_Emis());
        g._txXAxis.Text = "30";
        g._txYAxis.Text = "500";
        // Axis_Mngr applies the typed limits; for 30 and 500 the intervals come out at 5 and 50.
        g.Axis_Mngr();
        Assert.Equal(30, ca.AxisX.Maximum);
        Assert.Equal(5, ca.AxisX.Interval);
        Assert.Equal(500, ca.AxisY.Maximum);
        Assert.Equal(50, ca.AxisY.Interval);
        // A typed rotation or inclination past the chart's 180 and 90 degrees is kept within them.
        g._udRotation.Text = "190"; g._upInclination.Text = "150";
        foreach (NumericUpDown ud in new[] { g._udRotation, g._upInclination })    // as when the box is left
            typeof(NumericUpDown).GetMethod("ValidateEditText", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(ud, null);
        // Both Values must be non-zero, so the typed text was taken, yet the chart's 3D style
        // stays within ±180 and ±90.
        Assert.NotEqual(0, g._udRotation.Value * g._upInclination.Value);
        Assert.InRange(ca.Area3DStyle.Rotation, -180, 180);
        Assert.InRange(ca.Area3DStyle.Inclination, -90, 90);
        f.Dispose();
    }
}
