using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;

// The equation table's files in the user folder: EqTable.csv (a header of the grid's column
// names, one species a row) and EqCoef.csv (equation number, form, a, b, reference text).
public partial class EqTbl
{
    public const String s_EqTable = "EqTable.csv";
    public const String s_EqCoef = "EqCoef.csv";
    public const String s_SamSpe = "SampleSpecies.csv";

    // one CSV line into fields; a field in double quotes may hold commas
    public static String[] CSV_Split(String s_Line)
    {
        List<String> l = new List<String>();
        String s = "";
        bool b_Quote = false;
        foreach (char c in s_Line)
        {
            if (c == '"') b_Quote = !b_Quote;
            else if (c == ',' && !b_Quote) { l.Add(s.Trim()); s = ""; }
            else s += c;
        }
        l.Add(s.Trim());
        return l.ToArray();
    }

    /// <summary>
    /// Fills the grid from EqTable.csv of the user folder; the header names the grid columns.
    /// </summary>
    public int LoadGrid()
    {
        String s_FN = Path.Combine(s_UserFolder, s_EqTable);
        _dgEqTbl.Rows.Clear();
        if (!File.Exists(s_FN))
            return 0;
        Module1.Grid_FromCsv(_dgEqTbl, s_FN);
        return _dgEqTbl.Rows.Count;
    }

    /// <summary>
    /// Shows the reference of the equation whose number the clicked cell holds (foliage through
    /// mortality columns); a header or a cell without an equation clears the boxes.
    /// </summary>
    public int Reference(int i_Row, int i_Col)
    {
        _txReference.Text = "";
        _lbSource.Text = "";
        if (i_Row < 0 || i_Row >= _dgEqTbl.Rows.Count || i_Col < Eq_Fol.Index)
            return 0;
        String s_Eq = Convert.ToString(_dgEqTbl.Rows[i_Row].Cells[i_Col].Value).Trim();
        String s_FN = Path.Combine(s_UserFolder, s_EqCoef);
        if (s_Eq == "" || !File.Exists(s_FN))
            return 0;
        String[] sr_Line = File.ReadAllLines(s_FN);
        for (int i = 1; i < sr_Line.Length; i++)
        {
            String[] sr = CSV_Split(sr_Line[i]);
            if (sr.Length < 5 || sr[0] != s_Eq)
                continue;
            _txReference.Text = sr[4];
            _lbSource.Text = "Source: " + _dgEqTbl.Columns[i_Col].HeaderText.Trim() + " of "
                + Convert.ToString(_dgEqTbl.Rows[i_Row].Cells[Species.Index].Value) + ", equation " + s_Eq
                + " (form " + sr[1] + ", a = " + sr[2] + ", b = " + sr[3] + ")";
            return 1;
        }
        return 0;
    }

    /// <summary>
    /// Writes the sample tree file (one tree of each species of the table) into the user folder
    /// and says where.
    /// </summary>
    public int Create_SamSpe_ESD()
    {
        String s_FN = Path.Combine(s_UserFolder, s_SamSpe);
        int iN = SamSpe_Write(s_FN);
        MessageBox.Show(iN.ToString() + " sample trees written to\n" + s_FN + "-Trees.csv\n(plot file " + s_FN + ")", "Sample Species File");
        return iN;
    }

    /// <summary>
    /// The sample trees in the tree file layout, plot "Sample", at s_FN + "-Trees.csv", with the
    /// plot file s_FN (no loads) that the plot input menus open; returns the number of trees.
    /// </summary>
    public int SamSpe_Write(String s_FN)
    {
        File.WriteAllLines(s_FN, new String[] { FC_GUI.Form1.s_PltFileHea,
            "Sample" + new String(',', FC_GUI.Form1.s_PltHea.Length).Replace(",", ",0") });
        if (_dgEqTbl.Rows.Count <= 1)
            LoadGrid();
        List<String> l = new List<String>();
        l.Add(FC_GUI.Form1.s_TreFileHea);
        foreach (DataGridViewRow r in _dgEqTbl.Rows)
        {
            String s_Spe = Convert.ToString(r.Cells[Species.Index].Value);
            if (r.IsNewRow || s_Spe == "") continue;
            l.Add("Sample," + l.Count + "," + s_Spe + ",10,60,25,C,H,,20,0.5");
        }
        File.WriteAllLines(s_FN + "-Trees.csv", l.ToArray());
        return l.Count - 1;
    }
}

public static unsafe partial class Module1
{
    /// <summary>
    /// Adds a grid row for each line of a CSV file after its header, whose names pick the
    /// columns (unknown names are passed over). Returns the count of rows added.
    /// </summary>
    public static int Grid_FromCsv(DataGridView dg, String s_FN)
    {
        String[] sr_Line = File.ReadAllLines(s_FN);
        String[] sr_Head = EqTbl.CSV_Split(sr_Line[0]);
        int iN = 0;
        for (int i = 1; i < sr_Line.Length; i++)
        {
            if (sr_Line[i].Trim() == "") continue;
            String[] sr = EqTbl.CSV_Split(sr_Line[i]);
            DataGridViewRow r = dg.Rows[dg.Rows.Add()];
            for (int j = 0; j < sr.Length && j < sr_Head.Length; j++)
                if (dg.Columns.Contains(sr_Head[j]))
                    r.Cells[sr_Head[j]].Value = sr[j];
            iN++;
        }
        return iN;
    }
}
