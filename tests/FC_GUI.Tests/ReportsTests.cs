/*
 * Checks Form1's report outputs after a full run. Run opens the first sample plot, sets a thinning
 * and a broadcast burn and runs them. The project file sits in a new temp folder, so the report
 * files are written next to it. The plot summary, emissions CSV and emissions text report come
 * from calling the menu click handlers directly and are read back from disk. Also covered are the
 * equation table's reference lookup and sample species export, and that the help files, user guide
 * and about window load.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using FC_GUI;
using Xunit;

// Reports, equation table, help and about.
public class ReportsTests
{
    /// <summary>
    /// Invariant culture, so dot decimals in the reports parse under any locale.
    /// </summary>
    static double V(String s) { return double.Parse(s, CultureInfo.InvariantCulture); }

    // The first sample plot with thinning and a broadcast burn, run; the project in a new folder.
    static Form1 Run()
    {
        Form1 f = new Form1();
        String s_Dir = Path.Combine(Path.GetTempPath(), "Reports-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(s_Dir);
        // Report names derive from this project name, e.g. Prj1-Report.txt in the same folder.
        f._txPrjFilNam.Text = Path.Combine(s_Dir, "Prj1.fcp");
        Assert.Equal(1, f.Plot_Open(Path.Combine(f.s_UserFolder, "SamplePlots.csv"), "STD"));
        f._cmPlots.SelectedIndex = 0;
        f._ckThin.Checked = true; f._cbThinning.Text = "Density"; f._txThinCriVal.Text = "40";
        f._ckBroadBurn.Checked = true; f._txBroBurMoi10hr.Text = "10"; f._txBroBurMoi1kHr.Text = "15";
        f._txBroBurDufMoi.Text = "40"; f._txBroBurDufDep.Text = "1"; f._txBroBurMosLicPer.Text = "50";
        f._txBroBurScoHgt.Text = "25";
        // A thinning to 40 trees/acre and a burn at the given moistures; the test expects 1 back.
        Assert.Equal(1, f.Run_FC_Sub());
        return f;
    }

    [Fact]
    public void PlotSummary_HoldsTheRunsValues_OnlyCheckedSections()
    {
        Form1 f = Run();
        f.clb_wnd._clbSections.SetItemChecked(3, false);          // Slash
        f._cbThinning.SelectedItem = "CanopyBulkDensity";      // a value of 14 or more characters
        f.plotSummaryToolStripMenuItem_Click(null, EventArgs.Empty);
        String[] sr = File.ReadAllLines(Path.Combine(Path.GetDirectoryName(f._txPrjFilNam.Text), "Prj1-Report.txt"));

        Assert.DoesNotContain("== Slash ==", sr);
        // Every other section in CLB_Wnd.sr_Sections keeps its heading.
        foreach (String s in CLB_Wnd.sr_Sections.Where(s => s != "Slash"))
            Assert.Contains("== " + s + " ==", sr);
        Assert.Contains(sr, s => s.StartsWith("Plot ") && s.EndsWith(" PP-01"));
        // The label starts the line and the values end it, space-separated; a long value must
        // still be printed whole.
        Assert.Contains(sr, s => s.StartsWith("Thinning ") && s.EndsWith(" yes CanopyBulkDensity"));
        // Pre and post values are the exact texts of the main window's boxes, with post last.
        Assert.Contains(sr, s => s.StartsWith("Total ") && s.Contains(" " + f.Pre_TotalFuel.Text + " ")
            && s.EndsWith(" " + f._tx_PostLoadTotal.Text));
        Assert.Contains(sr, s => s.StartsWith("Density trees/acre") && s.Contains(" " + f._txPreDensity.Text + " ")
            && s.EndsWith(" " + f._txDensity.Text));
        Assert.Contains(sr, s => s.StartsWith("Torching index") && s.EndsWith(" " + f._txNx_PosTI.Text));
        // Thinning lowers the density from the pre value.
        Assert.True(V(f._txPreDensity.Text) > V(f._txDensity.Text));
    }

    [Fact]
    public void EmissionsCsv_RowsAddUpToTotals_DefaultAndExpanded()
    {
        Form1 f = Run();
        String s_FN = Path.Combine(Path.GetDirectoryName(f._txPrjFilNam.Text), "Prj1-Emissions.csv");
        f.emissionSummarycsvToolStripMenuItem_Click(null, EventArgs.Empty);
        String[] sr = File.ReadAllLines(s_FN);
        Assert.Equal("PlotId,Factors,Pollutant,Flaming,Smoldering,Total", sr[0]);
        // A header plus seven rows, one per pollutant of the single plot.
        Assert.Equal(8, sr.Length);
        for (int i = 1; i < sr.Length; i++)
        {
            String[] a = sr[i].Split(',');
            Assert.Equal("PP-01", a[0]);
            Assert.Equal(V(a[5]), V(a[3]) + V(a[4]), 0.11);        // boxes are rounded to 0.1
        }
        // Row 5 is CO, and its total is the graph window's CO text unchanged.
        Assert.Equal(f.grap_emis._txGEtotCO.Text, sr[5].Split(',')[5]);
        Assert.True(V(sr[4].Split(',')[5]) > 0);                  // CO2

        // expanded groups: their names in the rows; the text report shows the factors used
        f._rbEmisExp.Checked = true;
        // The last duff group is chosen so the Duff column shows a non-default name.
        f._cbEmDuff.SelectedIndex = f._cbEmDuff.Items.Count - 1;
        f.Run_FC_Sub();
        f.emissionSummarycsvToolStripMenuItem_Click(null, EventArgs.Empty);
        sr = File.ReadAllLines(s_FN);
        Assert.StartsWith("PlotId,FlamingSmoldering,Duff,CoarseWoody,Pollutant", sr[0]);
        Assert.Equal(f._cbEmDuff.Text, sr[1].Split(',')[2]);
        // The expanded layout shifts flaming, smoldering and total to columns 5, 6 and 7.
        Assert.Equal(V(sr[7].Split(',')[7]), V(sr[7].Split(',')[5]) + V(sr[7].Split(',')[6]), 0.11);
        f.emissionReportToolStripMenuItem_Click(null, EventArgs.Empty);
        // The text report has the CSV's name with .txt.
        String s_Rep = File.ReadAllText(Path.ChangeExtension(s_FN, ".txt"));
        Assert.Contains(f._cbEmDuff.Text, s_Rep);
        Assert.Contains("Duff Smoldering", s_Rep);
        // Only expanded group names label the factors, so the default label is absent.
        Assert.DoesNotContain("Default Flaming", s_Rep);
    }

    [Fact]
    public void EquationTable_LoadsAndClickedCellShowsReference_SampleSpeciesReadBack()
    {
        Form1 f = new Form1();
        EqTbl eq = f.eqtbl;
        f.equationTableToolStripMenuItem_Click(null, EventArgs.Empty);
        Assert.Equal("PSME", eq._dgEqTbl.Rows[0].Cells["Species"].Value);
        // A click on row 0's foliage cell fills the reference and names the species in the source
        // label.
        eq._dgEqTbl_CellClick(null, new DataGridViewCellEventArgs(eq.Eq_Fol.Index, 0));
        Assert.StartsWith("Douglas-fir foliage", eq.Controls["_txReference"].Text);
        Assert.Contains("PSME", eq._lbSource.Text);
        // a header, the ordering number and a code hold no equation
        foreach (int[] rc in new[] { new[] { -1, 5 }, new[] { 0, 0 }, new[] { 0, eq.VertDist.Index } })
        {
            // Each probe starts from a cell that fills the reference, so the empty result after it
            // shows that Reference cleared both boxes.
            eq.Reference(0, eq.MortEq.Index);
            Assert.NotEqual("", eq.Controls["_txReference"].Text);
            eq.Reference(rc[0], rc[1]);
            Assert.Equal("", eq.Controls["_txReference"].Text);
            Assert.Equal("", eq._lbSource.Text);
        }

        String s_FN = Path.Combine(f.s_UserFolder, EqTbl.s_SamSpe);
        // SamSpe_Write writes one tree per table row and returns the count; the file then opens as
        // a plot with that many tree rows.
        int iN = eq.SamSpe_Write(s_FN);
        Assert.Equal(eq._dgEqTbl.Rows.Cast<DataGridViewRow>().Count(r => !r.IsNewRow), iN);
        Assert.Equal(1, f.Plot_Open(s_FN, "STD"));
        f._cmPlots.SelectedIndex = 0;
        Assert.Equal(iN, f.dataGridView1.Rows.Cast<DataGridViewRow>().Count(r => !r.IsNewRow));
        Assert.Equal("PIPO", f.dataGridView1.Rows[1].Cells[1].Value);
    }

    [Fact]
    public void HelpFilesLoad_AboutShowsRevision()
    {
        // Each RTF help file must load into plain text with no raw \par control words left.
        foreach (String s in new[] { "FuelCalcHelp.rtf", "FuelQuickRef.rtf", "FireMon-Help.rtf" })
        {
            Help_Form h = new Help_Form();
            h.richTextBox1.LoadFile(Path.Combine(Application.StartupPath, s));
            Assert.Contains("tons/acre", h.richTextBox1.Text);
            Assert.DoesNotContain("\\par", h.richTextBox1.Text);
            h.Dispose();
        }
        // A PDF file starts with %PDF.
        Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(Application.StartupPath, "FuelCalc_User_Guide.pdf")));
        // The about box shows Form1's revision string.
        Assert.Equal(Form1.Form_Main_Rev, new About_Frm()._lbRev.Text);
    }
}
