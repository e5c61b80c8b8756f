/*
 * Checks reading plot files of the FFI, STD and FCD kinds together with their -Trees.csv files. It
 * also covers writing plots and trees back to CSV with and without a heading, saving and opening
 * projects, and what the next start keeps. Other tests cover the errors for a plot file that is
 * bad or has no trees file. Each test uses the sample in the Data folder beside the test binary,
 * or a copy in a random temp folder, and builds its own Form1 windows.
 */
using System.IO;
using System.Windows.Forms;
using FC_GUI;
using Xunit;

// Plot, tree and project files, CSV export, the plot data window.
public class FilesTests
{
    static string Sample = Path.Combine(Application.StartupPath, "Data", "SamplePlots.csv");

    static string TmpDir()
    {
        string s = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        Directory.CreateDirectory(s);
        return s;
    }

    [Fact]
    public unsafe void InputFile_ChoosePlot_FillsLoadsTreesAndPlotWindow()
    {
        Form1 f = new Form1();
        Assert.Equal(1, f.Plot_Open(Sample, "FFI"));
        // The chosen file kind is kept in cr_PltFilTyp and read back with _CharToStr.
        Assert.Equal("FFI", Module1._CharToStr(f.cr_PltFilTyp));
        Assert.Equal(Sample, f._txPltFilNam.Text);
        Assert.Equal(3, f.Plot_Count());
        Assert.Equal(3, f._cmPlots.Items.Count);
        Assert.Equal(3, f.pltdata._dgPlots.Rows.Count);
        Assert.Equal("PlotId", f.pltdata._dgPlots.Columns[0].HeaderText);

        f._cmPlots.SelectedIndex = 1;
        Assert.Equal("2.4", f.Pre_Litter.Text);
        Assert.Equal("18.0", f.Pre_Duff.Text);
        Assert.Equal("0.05", f.Pre_Moss.Text);
        // The grid's blank new-row line is left out of the count when the user may add rows.
        Assert.Equal(5, f.dataGridView1.Rows.Count - (f.dataGridView1.AllowUserToAddRows ? 1 : 0));
        Assert.Equal("PSME", f.dataGridView1.Rows[0].Cells[1].Value);
        Assert.Equal("0.7", f.dataGridView1.Rows[0].Cells[9].Value);
        // Index 3 is one past the three plots; Plot_Load must return a non-empty string for it.
        Assert.NotEqual("", f.Plot_Load(3));
        f.Dispose();
    }

    [Fact]
    public void Export_PlotAndTrees_WithHeadingReadBack_DescriptionAddsARow()
    {
        string d = TmpDir(), s_FN = Path.Combine(d, "out.csv");
        Form1 f = new Form1();
        f.Plot_Open(Sample, "STD");
        f._cmPlots.SelectedIndex = 2;
        f._txPreBasal.Text = "123.4";
        // Flag 1 writes a heading and the current plot, giving two lines, and the hand-typed
        // PreBasal of 123.4 appears in the row.
        Assert.Equal(1, f.Plot_CSV_Write(s_FN, 1));
        Assert.Equal(1, f.Tree_CSV_Write(s_FN + "-Trees.csv", 1));
        string[] s_Plt = File.ReadAllLines(s_FN);
        Assert.Equal(2, s_Plt.Length);
        Assert.StartsWith("PlotId,Litter,1Hr,", s_Plt[0]);
        Assert.Contains("PreBasal", s_Plt[0]);
        Assert.Contains("123.4", s_Plt[1]);

        Form1 g = new Form1();
        // Read back as FCD, the export holds one plot, WL-03, whose trees come from the -Trees.csv
        // written beside it.
        Assert.Equal(1, g.Plot_Open(s_FN, "FCD"));
        Assert.Equal("WL-03", g._cmPlots.Items[0]);
        g._cmPlots.SelectedIndex = 0;
        Assert.Equal("2.1", g.Pre_Litter.Text);
        Assert.Equal("14.0", g.Pre_Duff.Text);
        Assert.Equal("LAOC", g.dataGridView1.Rows[0].Cells[1].Value);
        Assert.Equal("ABLA", g.dataGridView1.Rows[2].Cells[1].Value);

        // Flag 2 on the same file gives one more line than flag 1.
        f.Plot_CSV_Write(s_FN, 2);
        Assert.Equal(3, File.ReadAllLines(s_FN).Length);
        // Flag 0 writes the trees with no heading in place of the plot rows: three tree lines, the
        // first being WL-03's LAOC.
        f.Tree_CSV_Write(s_FN, 0);
        Assert.Equal(3, File.ReadAllLines(s_FN).Length);
        Assert.StartsWith("WL-03,1,LAOC,20.3", File.ReadAllLines(s_FN)[0]);
        f.Dispose(); g.Dispose();
    }

    [Fact]
    public void SaveProject_OpenInNewWindow_KeepsInputsAndPlot_NewClears()
    {
        string s_FN = Path.Combine(TmpDir(), "p.fcp");
        Form1 f = new Form1();
        f.Plot_Open(Sample, "FFI");
        f._cmPlots.SelectedIndex = 2;
        f.Pre_Litter.Text = "5.5";
        Assert.Equal(1, f.Prj_Save(s_FN));
        Assert.Equal(s_FN, f._txPrjFilNam.Text);

        Form1 g = new Form1();
        Assert.Equal(1, g.Prj_Open(s_FN));
        Assert.Equal("5.5", g.Pre_Litter.Text);
        Assert.Equal(Sample, g._txPltFilNam.Text);
        Assert.Equal(2, g._cmPlots.SelectedIndex);
        Assert.Equal("LAOC", g.dataGridView1.Rows[0].Cells[1].Value);
        Assert.Equal(s_FN, g._txPrjFilNam.Text);

        // New empties the inputs, the project name and the tree grid, but the three plots stay
        // loaded.
        g.newProjectToolStripMenuItem_Click(null, null);
        Assert.Equal("", g.Pre_Litter.Text);
        Assert.Equal("", g._txPrjFilNam.Text);
        Assert.Equal(3, g.Plot_Count());
        Assert.Equal(0, g.dataGridView1.Rows.Count - (g.dataGridView1.AllowUserToAddRows ? 1 : 0));

        // New keeps a number in the slash decimals: save as, open and the next start read it back.
        string s_FN2 = Path.Combine(Path.GetDirectoryName(s_FN), "p2.fcp");
        Assert.Equal(1, g.Prj_Save(s_FN2));
        Assert.Contains("_nupSlashPercision=2", File.ReadAllLines(s_FN2));
        Assert.Equal(1, g.Prj_Open(s_FN2));
        g.Show(); g.exitToolStripMenuItem_Click(null, null);
        Form1 h = new Form1();
        // h is created after g exits, so it reads the slash decimals of 2 that g left, and its
        // iS_Init must be 1.
        Assert.Equal(1, h.iS_Init);
        Assert.Equal(2, h._nupSlashPercision.Value);

        // Exit with a plot chosen: the next start lists the plots with it chosen, inputs unchanged.
        f.Show(); f.exitToolStripMenuItem_Click(null, null);
        // k is created after f's exit, which comes later than g's, so it shows f's plot file, its
        // selection and the litter of 5.5.
        Form1 k = new Form1();
        Assert.Equal(3, k._cmPlots.Items.Count);
        Assert.Equal(2, k._cmPlots.SelectedIndex);
        Assert.Equal("5.5", k.Pre_Litter.Text);
        Assert.Equal("LAOC", k.dataGridView1.Rows[0].Cells[1].Value);
        f.Dispose(); g.Dispose(); h.Dispose(); k.Dispose();
    }

    [Fact]
    public void BadLineOrMissingTreeFile_NamesFileAndLine_KeepsLoadedPlots()
    {
        string s_FN = Path.Combine(TmpDir(), "bad.csv");
        string[] s_Lines = File.ReadAllLines(Sample);
        File.WriteAllLines(s_FN, s_Lines);
        Form1 f = new Form1();
        f.Plot_Open(Sample, "FFI");
        // The copied plot file has no trees file beside it, so the open fails and the error names
        // that file.
        Assert.Equal(0, f.Plot_Open(s_FN, "FFI"));
        Assert.Contains("bad.csv-Trees.csv", f.s_PltErr);

        s_Lines[2] = s_Lines[2].Replace("2.4", "x");
        File.WriteAllLines(s_FN, s_Lines);
        File.Copy(Sample + "-Trees.csv", s_FN + "-Trees.csv");
        Assert.Equal(0, f.Plot_Open(s_FN, "FFI"));
        Assert.Contains("bad.csv, line 3", f.s_PltErr);

        s_Lines[2] = "MC-02,1,2";
        File.WriteAllLines(s_FN, s_Lines);
        Assert.Equal(0, f.Plot_Open(s_FN, "FFI"));
        Assert.Contains("line 3: 3 fields", f.s_PltErr);
        // After three failed opens, the plots and the plot file name from the first successful
        // open are still loaded.
        Assert.Equal(3, f.Plot_Count());
        Assert.Equal(Sample, f._txPltFilNam.Text);
        f.Dispose();
    }
}
