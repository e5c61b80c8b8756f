/*
 * Covers Form1's option windows: saving a named treatment and restoring it from the treatment
 * list, the retention priority lookup with species groups overriding diameter classes, the row
 * checks of the OptTT tables, and the species group editor in RPS_Wnd. Settings are written to
 * files under s_UserFolder, so a new Form1 sees what an earlier one saved. Because of that shared
 * state, a later test reloads the defaults first. SaveAs_Answer answers a dialog from a timer,
 * because Menu_SaveAs only returns after the dialog closes.
 */
using System.IO;
using System.Linq;
using System.Windows.Forms;
using FC_GUI;
using Xunit;

// Treatments, retention priorities and species groups.
public class OptionsTests
{
    [Fact]
    public void SavedTreatment_RestoresEveryControl_AndIsKept()
    {
        Form1 f = new Form1();
        Assert.Contains("Prune and pile", f._cbTreatment.Items.Cast<object>());
        // Treat_Controls lists the inputs a treatment stores; read-only outputs such as
        // _txBBCLitter are left out.
        var l = f.Treat_Controls();
        Assert.Contains(f._txThinCutEff, l); Assert.Contains(f._ckBroadBurn, l);
        Assert.DoesNotContain(f._txBBCLitter, l);          // read-only output
        // Every control moves off its default (checkboxes flipped, combos set to their last item,
        // other boxes to 7), so a restore that missed any control would show.
        foreach (Control c in l)
        {
            if (c is CheckBox) ((CheckBox)c).Checked = !((CheckBox)c).Checked;
            else if (c is ComboBox) ((ComboBox)c).SelectedIndex = ((ComboBox)c).Items.Count - 1;
            else c.Text = "7";
        }
        // Snapshot as strings: Checked for checkboxes, Text for the rest.
        var s_Saved = l.ConvertAll(c => c is CheckBox ? ((CheckBox)c).Checked.ToString() : c.Text);
        f.TreatmentSave("My treatment");
        // A built-in treatment overwrites the controls, e.g. the moisture goes back to Moderate,
        // before the saved one is chosen again.
        f._cbTreatment.SelectedItem = "Broadcast burn only";
        Assert.Equal("Moderate", f._cmBroadBurnMoisture.Text);
        f._cbTreatment.SelectedItem = "My treatment";
        Assert.Equal(s_Saved, l.ConvertAll(c => c is CheckBox ? ((CheckBox)c).Checked.ToString() : c.Text));
        f.Dispose();
        // A fresh form reads the saved treatment back from disk.
        Form1 g = new Form1();
        Assert.Contains("My treatment", g._cbTreatment.Items.Cast<object>());
        g.Dispose();
    }

    [Fact]
    public void SpeciesGroup_OverridesDiameterClass()
    {
        Form1 f = new Form1();
        // An empty string means the default form has no bad input.
        Assert.Equal("", f.Run_BadInput());
        f.dataGridView1.Rows.Clear();
        f.dataGridView1.Rows.Add("1", "PIPO", "12", "60", "20", "D", "H", "", "100", "0.5");
        f.dataGridView1.Rows.Add("2", "ABGR", "12", "60", "20", "D", "H", "", "100", "0.5");
        f._ckThin.Checked = true; f._cbThinning.Text = "Density"; f._txThinCriVal.Text = "100"; f._txThinCutEff.Text = "100";
        f._txThinMinCutDia.Text = "0"; f._txThinMaxCutDia.Text = "30";
        f._cbRetPri.SelectedItem = "Keep fire resistant";          // applies the set and runs
        // Keep fire resistant gives PIPO priority 1 and ABGR 5/99 at 12 in. Both replace the 50/99
        // that the Keep large diameter class gives at that size. After the thinning, the PIPO row
        // holds 0 in cell 10 and the ABGR row 100.
        Assert.Equal("1", f.dataGridView1.Rows[0].Cells[9].Value);
        Assert.Equal(5f / 99f, float.Parse((string)f.dataGridView1.Rows[1].Cells[9].Value), 4);
        Assert.Equal(0.0, double.Parse((string)f.dataGridView1.Rows[0].Cells[10].Value));
        Assert.Equal(100.0, double.Parse((string)f.dataGridView1.Rows[1].Cells[10].Value));
        Assert.Equal(50f / 99f, f.RetPri_Lookup("Keep large", "PIPO", 12.5f), 4);
        Assert.Equal(1f, f.RetPri_Lookup("Keep fire resistant", "PIPO", 12.5f), 4);
        Assert.Equal(5f / 99f, f.RetPri_Lookup("Keep fire resistant", "ABGR", 12.5f), 4);
        Assert.Equal(50f / 99f, f.RetPri_Lookup("Keep fire resistant", "PICO", 12.5f), 4);  // not in the group
        Assert.Equal(1f, f.RetPri_Lookup("Keep large", "PICO", 40f), 4);                  // 30+
        // An unknown set name gives -1.
        Assert.Equal(-1f, f.RetPri_Lookup("No such set", "PIPO", 12f));
        f.Dispose();
    }

    [Fact]
    public void Verify_NamesTheWrongRow()
    {
        Form1 f = new Form1();
        OptTT o = f.opttt;
        o._btTreat_LoadDef_Click(null, null);       // drops a treatment saved by another test
        Assert.Equal("", o.RetPri_Check());
        Assert.Equal("", o.Treat_Check());
        // Errors use the one-based row number and the set name: index 1 is reported as row 2.
        o._dgvRetPri.Rows[1].Cells[3].Value = "120";
        Assert.Contains("row 2 (Keep fire resistant)", o.RetPri_Check());
        // A minimum cut diameter of 30 on the first treatment row is reported against its minimum.
        o._dgvTreat.Rows[0].Cells["_txThinMinCutDia"].Value = "30";
        Assert.Contains("row 1 (Thin from below to 0.10 CBD): the minimum", o.Treat_Check());
        // A value of 150 in a percent column is reported by column name.
        o._dgvTreat.Rows[0].Cells["_txPileSlash"].Value = "150";
        Assert.Contains("_txPileSlash is a percent", o.Treat_Check());
        o._btRetPri_LoadDefaults_Click(null, null);
        o._btTreat_LoadDef_Click(null, null);
        // After both defaults are reloaded, neither check returns a message.
        Assert.Equal("", o.RetPri_Check() + o.Treat_Check());
        f.Dispose();
    }

    // Answers the Save Group As dialog once it is shown, then checks that the three windows
    // take input (Mono's own record of an enabled window) after Menu_SaveAs.
    static int SaveAs_Answer(Form1 f, string s_Name, bool b_OK)
    {
        // A WinForms timer ticks on the UI thread, so Tick runs inside the dialog's modal loop. It
        // polls every 100 ms until the dialog is visible.
        Timer t = new Timer { Interval = 100 };
        t.Tick += (o, e) =>
        {
            SpeSavAs_Wnd w = Application.OpenForms.OfType<SpeSavAs_Wnd>().FirstOrDefault(x => x.Visible);
            if (w == null) return;
            // Stopping before clicking keeps a later tick from answering a second dialog.
            t.Stop();
            w._txGrpNam.Text = s_Name;
            (b_OK ? w._btOK : w._btCancel).PerformClick();
        };
        t.Start();
        // The result is what callers compare: 1 after OK, 0 after Cancel.
        int n = f.rps.Menu_SaveAs();
        // Lets the messages from closing the dialog run before the enabled state is read.
        Application.DoEvents();
        // XplatUI.IsEnabled is not public, so it is reached by reflection; each of the three
        // windows must accept input again.
        var m = typeof(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("IsEnabled",
            System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Public);
        foreach (Form w in new Form[] { f.rps, f.opttt, f })
            Assert.True((bool)m.Invoke(null, new object[] { w.Handle }), w.Name + " takes no input");
        return n;
    }

    [Fact]
    public void Group_SaveLoadDelete_FallsBackToNone()
    {
        Form1 f = new Form1();
        RPS_Wnd r = f.rps;
        Assert.Contains("PSME", r.Species.Items.Cast<object>());
        r.Grp_New("Big pine");
        // A new group has no rows; the count excludes the grid's new-row line.
        Assert.Equal(0, r._dgSpecies.Rows.Count - 1);
        r._dgSpecies.Rows.Add("PIPO", "20", "999", "99");
        Assert.Equal(1, r.GrpGrid_Save("Big pine"));
        Assert.Contains("Big pine", f.opttt._cbSpeGrp.Items.Cast<object>());
        // Cell 17 of a retention row names the species group it uses.
        f.opttt._dgvRetPri.Rows[0].Cells[17].Value = "Big pine";
        // PIPO at 24 in under the group gets 99/99 = 1, replacing the Keep large class value.
        Assert.Equal(1f, f.RetPri_Lookup("Keep large", "PIPO", 24f), 4);
        f.Dispose();

        f = new Form1();                                   // from the files
        r = f.rps;
        Assert.Equal("Big pine", f.opttt._dgvRetPri.Rows[0].Cells[17].Value);
        r._cbGrpNam.SelectedItem = "Big pine";
        Assert.Equal("PIPO", r._dgSpecies.Rows[0].Cells[0].Value);
        // GrpCmbBox_Selected reloads the chosen group's rows into the cleared grid.
        r._dgSpecies.Rows.Clear();
        r.GrpCmbBox_Selected();                                // the chosen group's rows again
        Assert.Equal("PIPO", r._dgSpecies.Rows[0].Cells[0].Value);
        // Save Group As, OK then Cancel: each window takes input again; OK lists the new group.
        f.Show(); f.opttt.Show(); r.Show();
        Assert.Equal(1, SaveAs_Answer(f, "Pine copy", true));
        Assert.Contains("Pine copy", r._cbGrpNam.Items.Cast<object>());
        Assert.Contains("Pine copy", f.opttt._cbSpeGrp.Items.Cast<object>());
        Assert.Equal(0, SaveAs_Answer(f, "Pine other", false));
        Assert.DoesNotContain("Pine other", r._cbGrpNam.Items.Cast<object>());
        r._cbGrpNam.SelectedItem = "Big pine";
        // Deleting the group removes it from both lists, resets the rows that used it to _None and
        // rewrites both CSV files.
        r.Delete();
        Assert.DoesNotContain("Big pine", r._cbGrpNam.Items.Cast<object>());
        Assert.DoesNotContain("Big pine", f.opttt._cbSpeGrp.Items.Cast<object>());
        Assert.Equal("_None", f.opttt._dgvRetPri.Rows[0].Cells[17].Value);
        Assert.DoesNotContain("Big pine", File.ReadAllText(Path.Combine(f.s_UserFolder, "SpeGroups.csv")));
        Assert.Contains("Keep large,0,5,10,20,30,40,50,60,70,80,90,95,99,99,99,99,_None",
            File.ReadAllText(Path.Combine(f.s_UserFolder, "RetPri.csv")));
        f.Dispose();
    }
}
