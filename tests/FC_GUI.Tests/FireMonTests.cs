/*
 * Drives FM_Form's database export end to end. Sample runs a shell script that writes a sample
 * .mdb into a fresh folder. Export opens it, picks a region and then a project, sets the seedling
 * and dead-tree boxes, and writes a plot file plus a tree file named after it with -Trees.csv
 * appended. DB_Open must precede the region and project choices, and DB_Close empties both lists.
 * The tests compare exact CSV lines and check that a file that is not a database is refused.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using Xunit;

// FireMon export on the stand-in database: stubs/firemon/make_sample.sh builds it here;
// the driver is registered by stubs/firemon/register.sh (.ci/run).
public class FireMonTests
{
    static String Sample(String s_Dir)
    {
        String d = AppDomain.CurrentDomain.BaseDirectory;
        // Walks up from the test binary's folder to the one holding stubs/firemon; TrimEnd('/')
        // keeps GetDirectoryName from returning the same folder for a trailing slash.
        while (!Directory.Exists(Path.Combine(d, "stubs", "firemon")))
            d = Path.GetDirectoryName(d.TrimEnd('/'));
        String s_DB = Path.Combine(s_Dir, "fm.mdb");
        // Waits for the script to exit, so the database is fully written before DB_Open reads it.
        Process.Start("sh", Path.Combine(d, "stubs", "firemon", "make_sample.sh") + " " + s_DB).WaitForExit();
        return s_DB;
    }

    // Opens the sample, chooses WMT / THIN07 and exports; returns the plot and tree file lines.
    static String[][] Export(bool b_Seedling, bool b_Dead)
    {
        // A GUID-named temp folder keeps runs from sharing output files.
        String s_Dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName;
        FM_Form fm = new FM_Form();
        Assert.Equal(2, fm.DB_Open(Sample(s_Dir)));
        fm._cbRegId.SelectedItem = "WMT";
        // Choosing the region fills the project list with its two projects, in this order.
        Assert.Equal(new Object[] { "BURN08", "THIN07" }, fm._cbProjectId.Items.Cast<Object>().ToArray());
        fm._cbProjectId.SelectedItem = "THIN07";
        fm._chSeedling.Checked = b_Seedling;
        fm._chDead.Checked = b_Dead;
        String s_Plt = Path.Combine(s_Dir, "plots.csv");
        Assert.Equal(2, fm.Export_Plots(s_Plt));
        fm.DB_Close();
        // After DB_Close both lists are empty, so their counts add to 0.
        Assert.Equal(0, fm._cbRegId.Items.Count + fm._cbProjectId.Items.Count);
        return new String[][] { File.ReadAllLines(s_Plt), File.ReadAllLines(s_Plt + "-Trees.csv") };
    }

    [Fact]
    public void Export_WritesPlotFileAndTreeFile_SeedlingsNotDead()
    {
        String[][] f = Export(true, false);
        Assert.Equal("PlotId,Litter,1Hr,10Hr,100Hr,Snd1,Snd2,Snd3,Snd4,Snd5,Rot1,Rot2,Rot3,Rot4,Rot5,Duff,Grass,Shrub,Lichen,Moss,Pile", f[0][0]);
        // Litter 0.8 in and duff 1.5 in at 2.75 and 5.5 lb/ft3.
        Assert.Equal(new[] { "T01,3.993,0.4,1.8,2.5,1.2,0.8,0,0,0,0.5,0.3,0,0,0,14.9738,0,0,0,0,0",
            "T02,4.9913,0.3,1.2,3.1,2,0,1.4,0,0,0,0.6,0,0,0,19.965,0,0,0,0,0" }, f[0].Skip(1));
        Assert.Equal("PlotId,TreeNum,Species,DBH,Height,CrownHeight,CrownClass,Status,Snag,TPA,Retention", f[1][0]);
        // Tree TPA over the 0.1 and 0.2 acre macro plots, seedlings over the 0.01 acre micro plot.
        Assert.Equal(new[] {
            "T01,1,PSME,14.2,78,24,D,H,N,10,0.5", "T01,2,PIPO,9.5,52,18,C,H,N,10,0.5", "T01,4,ABGR,4.1,22,6,S,H,N,30,0.5",
            "T01,5,ABGR,0,3.5,0,N,H,N,100,0.5", "T01,6,PSME,0,0.75,0,N,H,N,400,0.5",
            "T02,1,PIPO,18.7,85,35,D,H,N,5,0.5", "T02,3,PIPO,0,1.5,0,N,H,N,200,0.5" }, f[1].Skip(1));
    }

    [Fact]
    public void Export_DeadTreesWhenChecked_NoSeedlingsWhenUnchecked()
    {
        // With seedlings off, the zero-DBH rows (T01 5, 6 and T02 3) drop out; with dead trees on,
        // T01 3 and T02 2 appear.
        String[] t = Export(false, true)[1];
        // Substring(0, 5) keeps the plot id and tree number, e.g. "T01,3".
        Assert.Equal(new[] { "T01,1", "T01,2", "T01,3", "T01,4", "T02,1", "T02,2" }, t.Skip(1).Select(s => s.Substring(0, 5)));
        // Dead trees carry status D and snag Y.
        Assert.Contains("T01,3,PSME,11,40,0,N,D,Y,10,0.5", t);
        Assert.Contains("T02,2,PIPO,7.2,30,0,N,D,Y,10,0.5", t);
    }

    [Fact]
    public void Open_NotADatabase_FailsAndListsNothing()
    {
        String s = Path.GetTempFileName();
        File.WriteAllText(s, "not a database");
        FM_Form fm = new FM_Form();
        // A failed open returns -1, sets s_FmErr, keeps no connection and shows no database name.
        Assert.Equal(-1, fm.DB_Open(s));
        Assert.NotEqual("", fm.s_FmErr);
        Assert.Null(fm.fm_Conn);
        Assert.Equal("", fm._txDB_Name.Text);
    }
}
