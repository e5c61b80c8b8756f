/*
 * Tests of starting and closing the main window, run against real files. Building a Form1 must
 * create the user folder file, title and shared child windows. Each window must cancel a user
 * close but not an exit call. Inputs and colour scheme set before closing must come back in the
 * next Form1.
 */
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using FC_GUI;
using Xunit;

// Start and close of the program.
public class StartTests
{
    [Fact]
    public void Start_MakesUserFolder_Title_AndJoinsEveryWindow()
    {
        Form1 f = new Form1();
        Assert.True(File.Exists(Path.Combine(f.s_UserFolder, "fuelmdl.txt")));
        Assert.Contains(Form1.Form_Main_Rev, f.Text);
        Assert.Equal(1, f.iS_Init);
        Assert.Equal(1, f.iS_NexReg);
        Assert.NotNull(f.graphForm); Assert.NotNull(f.grap_emis); Assert.NotNull(f.pltdata);
        Assert.NotNull(f.clb_wnd); Assert.NotNull(f.nex_frm);
        // Assert.Same checks reference identity, so each pair must be one shared instance, not a
        // copy.
        Assert.Same(f, f.cf.form1);
        Assert.Same(f.opttt, f.cf.opttt); Assert.Same(f.strata, f.cf.strata);
        Assert.Same(f.eqtbl, f.cf.eqtbl); Assert.Same(f.rps, f.cf.rps); Assert.Same(f.fm, f.cf.fm);
        Assert.Same(f._chCBD, f.cf._chCBD);
        Assert.Same(f.opttt._dgvRetPri, f.rps._dgvRetPri);
        Assert.Same(f.strata._dgStrata, f.srf._dgStrata);
        Assert.Same(f._bt_SumRepUpdate, f.srf._btRefresh);
        Assert.Equal(1025, ((Form)f).Height);
        f.Dispose();
        // An empty FC-UD.txt starts in the default user folder.
        string s_UD = Path.Combine(Application.StartupPath, "FC-UD.txt"), s_Keep = File.ReadAllText(s_UD);
        File.WriteAllText(s_UD, "");
        try { f = new Form1(); Assert.Equal("FuelCalc", Path.GetFileName(f.s_UserFolder)); f.Dispose(); }
        finally { File.WriteAllText(s_UD, s_Keep); }
    }

    [Fact]
    public void UserCloseHidesEachWindow_ExitClosesIt()
    {
        Form1 f = new Form1();
        // FireClosingEvents is non-public and reached by reflection; its bool result is the cancel
        // flag.
        MethodInfo fire = typeof(Form).GetMethod("FireClosingEvents", BindingFlags.NonPublic | BindingFlags.Instance);
        foreach (Form w in new Form[] { f.cf, f.eqtbl, f.graphForm, f.grap_emis, f.pltdata, f.clb_wnd, f.nex_frm, f.opttt, f.strata, f.rps, f.fm, f.srf })
        {
            // w.Name labels the window whose check failed.
            Assert.True((bool)fire.Invoke(w, new object[] { CloseReason.UserClosing, false }), w.Name);
            Assert.False((bool)fire.Invoke(w, new object[] { CloseReason.ApplicationExitCall, false }), w.Name);
        }
        f.Dispose();
    }

    [Fact]
    public void CloseAndRestart_KeepsInputsAndColourScheme()
    {
        Form1 f = new Form1();
        f.Pre_Litter.Text = "3.25";
        f._ckThin.Checked = !f._ckThin.Checked;
        bool b_Thin = f._ckThin.Checked;
        f.cf.rb_Second.PerformClick();
        // Show then Close runs the closing path that the next Form1 reads back from.
        f.Show();
        f.Close();

        Form1 g = new Form1();
        Assert.Equal("3.25", g.Pre_Litter.Text);
        Assert.Equal(b_Thin, g._ckThin.Checked);
        Assert.Equal(2, g.cf.i_Scheme);
        // ToArgb compares only the colour value, since Color equality also weighs names.
        Assert.Equal(System.Drawing.Color.FromArgb(210, 220, 190).ToArgb(), g.BackColor.ToArgb());
        g.Dispose();
    }
}
