/*
 * Runs the batch end to end on a copy of the sample plots in which the first tree of plot MC-02
 * gets a retention of 5, so that one of the three plots fails. The first test runs one plot by
 * hand and then runs the batch from the summary report window. It checks the output, error and
 * emissions files, the strata averages, and that the main window is put back as it was. The second
 * test checks that Escape starts nothing and that Abort stops the batch after the first plot.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using FC_GUI;
using Xunit;

// Batch runs over a plot file and the strata averages.
public class BatchTests
{
    // The sample plot file in a new folder, plot MC-02's first tree given a retention of 5, and
    // a main window with a thinning and a burn, the project in that folder.
    static Form1 Setup(out string s_Dir)
    {
        // A random folder for each call keeps one test's plot, project and output files apart from
        // another's.
        s_Dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        Directory.CreateDirectory(s_Dir);
        string s_Data = Path.Combine(Application.StartupPath, "Data", "SamplePlots.csv");
        string s_FN = Path.Combine(s_Dir, "Plots.csv");
        File.Copy(s_Data, s_FN);
        // The trees are in a file named after the plot file plus -Trees.csv, so the edited copy is
        // written under the new plot file's name with that suffix.
        string[] tr = File.ReadAllLines(s_Data + "-Trees.csv");
        int i = Array.FindIndex(tr, l => l.StartsWith("MC-02,"));
        // Replaces the last field of MC-02's first tree row with 5; FindIndex stops at the first
        // match, so the plot's other trees keep their values.
        tr[i] = tr[i].Substring(0, tr[i].LastIndexOf(',')) + ",5";
        File.WriteAllLines(s_FN + "-Trees.csv", tr);

        Form1 f = new Form1();
        // The batch writes next to the project: Stand.fcp leads to Stand-Out.csv, Stand-Emi.csv
        // and Stand-Report.txt, as the asserts below check.
        f._txPrjFilNam.Text = Path.Combine(s_Dir, "Stand.fcp");
        f._ckThin.Checked = true; f._cbThinning.Text = "BasalArea"; f._txThinCriVal.Text = "60"; f._txThinCutEff.Text = "90";
        f._txThinMinCutDia.Text = "0"; f._txThinMaxCutDia.Text = "16"; f._txThinSubMerch.Text = "8"; f._txThinLogTopDiam.Text = "4";
        f._txThinYardLoss.Text = "20";
        f._ckBroadBurn.Checked = true; f._txBroBurMoi10hr.Text = "10"; f._txBroBurMoi1kHr.Text = "15"; f._txBroBurDufMoi.Text = "40";
        f._txBroBurDufDep.Text = "1"; f._txBroBurMosLicPer.Text = "50"; f._txBroBurScoHgt.Text = "25";
        f._rbEmisExp.Checked = true;
        Assert.Equal(1, f.Plot_Open(s_FN, "STD"));
        return f;
    }

    /// <summary>
    /// Invariant culture, so a '.' decimal in the written files parses on any machine.
    /// </summary>
    static float V(string s) { return float.Parse(s, CultureInfo.InvariantCulture); }

    [Fact]
    public void Batch_TwoGoodPlotsOneBad_WritesOutputErrorEmissionsAndAverages()
    {
        string s_Dir;
        Form1 f = Setup(out s_Dir);
        f._cmPlots.SelectedIndex = 0;                          // PP-01, a box changed by hand, run
        f.Pre_Litter.Text = "9.9";
        Assert.Equal(1, f.Run_FC_Sub());
        // The first tree's species cell and two results from the hand run, kept so the test can
        // check them again after the batch.
        string s_Tree = (string)f.dataGridView1.Rows[0].Cells[1].Value, s_Post = f._tx_PostLoadTotal.Text, s_BA = f._txPostBasal.Text;
        f.batchToolStripMenuItem_Click(null, null);
        SumRep_Form srf = f.srf;
        Assert.Equal(Path.Combine(s_Dir, "Stand-Out.csv"), srf._txOutFN.Text);
        Assert.Equal(Path.Combine(s_Dir, "Plots.csv-Trees.csv"), srf._txInTreFN.Text);
        Assert.Equal("3", srf._tx_TotalPlots.Text);
        File.WriteAllText(srf._txOutFN.Text, "old");            // overwritten without asking (flag 0)
        // Batch_Run returns the number of plots that ran: three are listed and MC-02 is skipped
        // with an error, so 2.
        Assert.Equal(2, srf.Batch_Run(0));
        Assert.Equal("2", srf._tx_GoodPltCnt.Text);
        Assert.Equal("1", srf._txSkipPlotCnt.Text);
        Assert.Equal("1", srf._txErrorCount.Text);
        Assert.Equal("WL-03", srf._txPlot.Text);
        Assert.True(srf._bt_Run.Enabled && !srf._bt_Abort.Enabled);
        // the main window shows again the plot, inputs, trees and results it had before the batch
        Assert.Equal("PP-01", f._cmPlots.Text);
        Assert.Equal("9.9", f.Pre_Litter.Text);
        Assert.Equal(s_Tree, f.dataGridView1.Rows[0].Cells[1].Value);
        Assert.Equal(new[] { s_Post, s_BA }, new[] { f._tx_PostLoadTotal.Text, f._txPostBasal.Text });
        f.plotSummaryToolStripMenuItem_Click(null, EventArgs.Empty);
        // The report written after the batch ends its Total line with the post-treatment load from
        // the hand run.
        Assert.Contains(File.ReadAllLines(Path.Combine(s_Dir, "Stand-Report.txt")), l => l.StartsWith("Total ") && l.EndsWith(" " + s_Post));

        string[] o = File.ReadAllLines(srf._txOutFN.Text);
        Assert.Equal(3, o.Length);
        Assert.StartsWith("PlotId,PreBasal,PostBasal", o[0]);
        Assert.StartsWith("PP-01,", o[1]);
        Assert.StartsWith("WL-03,", o[2]);
        string[] e = File.ReadAllLines(srf._txErrFN.Text);
        Assert.Single(e);
        Assert.StartsWith("MC-02,Tree row 1: retention", e[0]);

        string[] m = File.ReadAllLines(Path.Combine(s_Dir, "Stand-Emi.csv"));
        Assert.Equal(3, m.Length);
        Assert.StartsWith("PlotId,FlSmGroup,DuffGroup,CoWoGroup,PM25_Flaming,PM25_Smoldering,PM25_Total", m[0]);
        string[] a = m[2].Split(',');
        Assert.Equal(new[] { "WL-03", f._cbEmFlSm.Text, f._cbEmDuff.Text, f._cbEmCoWo.Text }, a.Take(4));
        // Flaming plus smoldering must equal the total to one decimal place.
        Assert.Equal(V(a[4]) + V(a[5]), V(a[6]), 1);
        Assert.True(V(a[6]) > 0);

        // Averages of the two plots run, pre and post: basal area and the torching index
        string[] p1 = o[1].Split(','), p2 = o[2].Split(',');
        DataGridViewRowCollection r = f.strata._dgStrata.Rows;
        Assert.Equal(15, r.Count);
        // Row 0 holds basal area, pre in cell 1 and post in cell 2, averaged over the two plots
        // that ran; for example, PreBasal values of 120 and 80 must show 100.
        Assert.Equal((V(p1[1]) + V(p2[1])) / 2, (float)r[0].Cells[1].Value, 2);
        Assert.Equal((V(p1[2]) + V(p2[2])) / 2, (float)r[0].Cells[2].Value, 2);
        Assert.True(V(p1[1]) > V(p1[2]));                     // the thinning took basal area
        // The torching index column is found by its header name in the output file and compared
        // with strata row 13.
        int k = Array.IndexOf(o[0].Split(','), "PreTI");
        Assert.Equal((V(p1[k]) + V(p2[k])) / 2, (float)r[13].Cells[1].Value, 1);
        f.Dispose();
    }

    [Fact]
    public void Batch_AbortStopsBeforeTheEnd_NoBurnNoEmissionFile()
    {
        string s_Dir;
        Form1 f = Setup(out s_Dir);
        f._ckBroadBurn.Checked = false;
        Assert.Equal(1, f.SumRep_Init());
        SumRep_Form srf = f.srf;
        srf.Show();                                             // Escape before a run starts none
        // ProcessDialogKey is protected on Form, so it is called through reflection.
        typeof(Form).GetMethod("ProcessDialogKey", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(srf, new object[] { Keys.Escape });
        Assert.False(File.Exists(srf._txOutFN.Text));
        // Abort pressed while the first plot runs
        srf._txPlot.TextChanged += (s, ev) => srf._bt_Abort_Click(null, null);
        Assert.Equal(1, srf.Batch_Run(0));
        Assert.Equal("PP-01", srf._txPlot.Text);
        Assert.Equal("2", srf._txSkipPlotCnt.Text);
        Assert.Equal(2, File.ReadAllLines(srf._txOutFN.Text).Length);
        // With the burn unchecked, no emissions file is written.
        Assert.False(File.Exists(Path.Combine(s_Dir, "Stand-Emi.csv")));
        Assert.True(srf._bt_Run.Enabled);
        f.Dispose();
    }
}
