using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using FC_GUI;

/// <summary>
/// Species groups: loading, saving and deleting a group's rows (Group, Species, MinDia, MaxDia,
/// Priority) kept in Module1.l_SpeGrp and the user folder's SpeGroups.csv.
/// </summary>
public partial class RPS_Wnd
{
    /// <summary>
    /// The grid's rows become the group's rows in the table and the file; a new name joins the
    /// group list and OptTT's species group column.
    /// </summary>
    public int GrpGrid_Save(string s_Grp)
    {
        if (s_Grp == "")
            return 0;
        Module1.l_SpeGrp.RemoveAll(r => r[0] == s_Grp);
        int n = 0;
        for (int i = 0; i < _dgSpecies.Rows.Count; i++)
        {
            if (_dgSpecies.Rows[i].IsNewRow) continue;
            GrpGrid_PutGrpName(i, s_Grp);
            string[] s = new string[5];
            s[0] = s_Grp;
            for (int j = 0; j < 4; j++)
                s[j + 1] = Convert.ToString(_dgSpecies.Rows[i].Cells[j].Value).Replace(",", " ");
            Module1.l_SpeGrp.Add(s);
            n++;
        }
        Module1.GSt_Save();
        if (_cbGrpNam.FindStringExact(s_Grp) < 0)
            _cbGrpNam.Items.Add(s_Grp);
        if (!_cbSpeGrp.Items.Contains(s_Grp))
        {
            RetPri_CurCell();
            GrpLisBox_OptTTAdd(s_Grp);
        }
        return n;
    }

    /// <summary>
    /// Puts the group's rows from the table into the grid.
    /// </summary>
    public unsafe int GrpGrid_Load(string s_Grp)
    {
        _dgSpecies.Rows.Clear();
        int n = 0;
        sbyte*[] cr = new sbyte*[5];
        foreach (string[] s in Module1.l_SpeGrp)
        {
            if (s[0] != s_Grp) continue;
            for (int j = 0; j < 5; j++)
            {
                cr[j] = (sbyte*)Module1.CharBuf_New(0, Encoding.Default.GetByteCount(s[j]) + 1);
                Module1._StrToChar(s[j], cr[j]);
            }
            GrpGrid_PutRow(cr[0], cr[1], cr[2], cr[3], cr[4]);
            for (int j = 0; j < 5; j++)
                Module1.delete(cr[j]);
            n++;
        }
        return n;
    }

    /// <summary>
    /// Removes the current group; OptTT's sets that named it fall back to "_None".
    /// </summary>
    public int Delete()
    {
        string s_Grp = _cbGrpNam.Text;
        if (s_Grp == "")
            return 0;
        Module1.l_SpeGrp.RemoveAll(r => r[0] == s_Grp);
        Module1.GSt_Save();
        // The selection handler reads the selected item, which is briefly none here.
        _cbGrpNam.SelectedIndexChanged -= _cbGrpNam_SelectedIndexChanged;
        _cbGrpNam.Items.Remove(s_Grp);
        _dgSpecies.Rows.Clear();
        _cbGrpNam.SelectedIndexChanged += _cbGrpNam_SelectedIndexChanged;
        if (_cbGrpNam.Items.Count > 0)
            _cbGrpNam.SelectedIndex = 0;
        RetPri_CurCell();
        GrpLisBox_OptTTDelete(s_Grp);
        return 1;
    }

    public int Menu_SaveAs()
    {
        SpeSavAs_Wnd w = new SpeSavAs_Wnd();
        foreach (object o in _cbGrpNam.Items)
            w._lbGrpNam.Items.Add(o);
        w.ShowDialog();
        if (w.b_Canceled || w._txGrpNam.Text.Trim() == "")
            return 0;
        return Grp_SaveAs(w._txGrpNam.Text.Trim());
    }

    /// <summary>
    /// Keeps the grid's rows under the name and makes it the current group (save as, duplicate).
    /// </summary>
    public int Grp_SaveAs(string s_Grp)
    {
        int n = GrpGrid_Save(s_Grp);
        _cbGrpNam.SelectedIndex = _cbGrpNam.FindStringExact(s_Grp);
        return n;
    }

    /// <summary>
    /// Makes the name the current group, its grid empty while the group has no rows.
    /// </summary>
    public int Grp_New(string s_Grp)
    {
        if (_cbGrpNam.FindStringExact(s_Grp) < 0)
            _cbGrpNam.Items.Add(s_Grp);
        _cbGrpNam.SelectedIndex = _cbGrpNam.FindStringExact(s_Grp);
        return 1;
    }

    // A group name from Txt_Wnd; "" when cancelled.
    public string Grp_AskName(string s_Title)
    {
        Txt_Wnd tw = new Txt_Wnd();
        tw.Text = s_Title;
        tw.label1.Text = "Group Name";
        tw.ShowDialog();
        return tw.b_OK ? tw.s_Text.Trim() : "";
    }

    public void newGroupToolStripMenuItem_Click(object sender, System.EventArgs e)
    {
        string s = Grp_AskName("New Group");
        if (s != "")
            Grp_New(s);
    }

    public void duplicateGroupToolStripMenuItem_Click(object sender, System.EventArgs e)
    {
        string s = Grp_AskName("Duplicate Group");
        if (s != "")
            Grp_SaveAs(s);
    }

    // GrpLisBox_OptTTAdd/Delete start from OptTT's current cell; a grid never shown has none yet.
    public void RetPri_CurCell()
    {
        if (_dgvRetPri.CurrentCell == null)
            _dgvRetPri.CurrentCell = _dgvRetPri[0, 0];
    }
}

public static unsafe partial class Module1
{
    public static RPS_Wnd rps_Wnd;              // the species group window Init fills
    public static string s_UserFolder;          // set by Show_Form before that window is made
    public static List<string[]> l_SpeGrp = new List<string[]>();   // Group, Species, MinDia, MaxDia, Priority

    /// <summary>
    /// The equation table's species into the Species column, priorities 0-99 into Spe_Pri.
    /// </summary>
    public static int SMSt_Init()
    {
        string s_FN = Path.Combine(s_UserFolder, EqTbl.s_EqTable);
        rps_Wnd.Species.Items.Clear();
        if (File.Exists(s_FN))
        {
            string[] s_Lines = File.ReadAllLines(s_FN);
            int k = Array.IndexOf(s_Lines[0].Split(','), "Species");
            for (int i = 1; i < s_Lines.Length && k >= 0; i++)
            {
                string[] s = s_Lines[i].Split(',');
                if (s.Length > k && s[k] != "" && !rps_Wnd.Species.Items.Contains(s[k]))
                    rps_Wnd.Species.Items.Add(s[k]);
            }
        }
        rps_Wnd.Spe_Pri.Items.Clear();
        for (int i = 0; i <= 99; i++)
            rps_Wnd.Spe_Pri.Items.Add(i.ToString());
        return rps_Wnd.Species.Items.Count;
    }

    /// <summary>
    /// The groups file into l_SpeGrp and the group names into _cbGrpNam; the first group is shown.
    /// A species a group names but the equation table lacks is offered too.
    /// </summary>
    public static int GSt_Init()
    {
        string s_FN = Path.Combine(s_UserFolder, "SpeGroups.csv");
        l_SpeGrp.Clear();
        rps_Wnd._cbGrpNam.Items.Clear();
        if (!File.Exists(s_FN))
            return 0;
        string[] s_Lines = File.ReadAllLines(s_FN);
        for (int i = 1; i < s_Lines.Length; i++)
        {
            string[] s = s_Lines[i].Split(',');
            if (s.Length < 5) continue;
            l_SpeGrp.Add(s);
            if (!rps_Wnd._cbGrpNam.Items.Contains(s[0]))
                rps_Wnd._cbGrpNam.Items.Add(s[0]);
            if (!rps_Wnd.Species.Items.Contains(s[1]))
                rps_Wnd.Species.Items.Add(s[1]);
        }
        if (rps_Wnd._cbGrpNam.Items.Count > 0)
            rps_Wnd._cbGrpNam.SelectedIndex = 0;
        return rps_Wnd._cbGrpNam.Items.Count;
    }

    public static int GSt_Save()
    {
        List<string> l = new List<string>();
        l.Add("Group,Species,MinDia,MaxDia,Priority");
        foreach (string[] s in l_SpeGrp)
            l.Add(string.Join(",", s, 0, 5));
        File.WriteAllLines(Path.Combine(s_UserFolder, "SpeGroups.csv"), l.ToArray());
        return l_SpeGrp.Count;
    }
}
