using System;
using System.Collections.Generic;
using System.Data.Odbc;
using System.Globalization;
using System.IO;

/// <summary>
/// The work below FM_Form's dialogs: open and close the FireMon database, export its plots.
/// </summary>
public partial class FM_Form
{
    public String s_FmErr = "";     // why the last open failed

    // Forest floor bulk densities, lb/ft3: litter 2.75, duff 5.5 (Brown 1981, Forest Science
    // 27:667-683, as FIREMON's fuel load method uses them). One inch over an acre:
    // lb/ft3 / 12 * 43560 ft2 / 2000 lb = tons/acre.
    public const double d_LitterBD = 2.75, d_DuffBD = 5.5, d_InchToTons = 43560.0 / 12.0 / 2000.0;
    // Seedling height (ft) by height class SizeCl 1-6: the class midpoints.
    public static readonly double[] d_SeedHgt = { 0.25, 0.75, 1.5, 2.5, 3.5, 4.25 };

    /// <summary>
    /// Connects to the database and lists its registration ids in _cbRegId. Returns their
    /// number, or -1 with s_FmErr set.
    /// </summary>
    public int DB_Open(String s_File)
    {
        DB_Close();
        try
        {
            fm_Conn = new OdbcConnection("Driver={Microsoft Access Driver (*.mdb)};Dbq=" + s_File + ";Database=" + s_File);
            fm_Conn.Open();
            foreach (Object[] r in FM_Rows("SELECT RegID FROM RegInfo ORDER BY RegID"))
                _cbRegId.Items.Add(Convert.ToString(r[0]));
        }
        catch (OdbcException ex)
        {
            s_FmErr = ex.Message;
            DB_Close();
            return -1;
        }
        _txDB_Name.Text = s_File;
        return _cbRegId.Items.Count;
    }

    public void DB_Close()
    {
        if (fm_Conn != null)
            fm_Conn.Close();
        fm_Conn = null;
        _txDB_Name.Text = "";
        _cbRegId.Items.Clear();
        _cbRegId.Text = "";
        _cbProjectId.Items.Clear();
        _cbProjectId.Text = "";
    }

    /// <summary>
    /// The rows of a query whose ? marks take s_Val in order.
    /// </summary>
    public List<Object[]> FM_Rows(String s_SQL, params String[] s_Val)
    {
        List<Object[]> l = new List<Object[]>();
        OdbcCommand cmd = new OdbcCommand(s_SQL, fm_Conn);
        foreach (String s in s_Val)
            cmd.Parameters.Add(new OdbcParameter("?", s));
        using (OdbcDataReader rd = cmd.ExecuteReader())
            while (rd.Read())
            {
                Object[] r = new Object[rd.FieldCount];
                rd.GetValues(r);
                l.Add(r);
            }
        return l;
    }

    static double FM_Num(Object o)
    {
        return o == null || o is DBNull ? 0 : Convert.ToDouble(o, CultureInfo.InvariantCulture);
    }

    static String FM_Fmt(double d)
    {
        return d.ToString("0.####", CultureInfo.InvariantCulture);
    }

    /// <summary>
    /// Writes the plots of the chosen registration and project as a plot file and, beside it,
    /// its tree file (s_PlotFile + "-Trees.csv"). Returns the number of plots.
    /// </summary>
    public int Export_Plots(String s_PlotFile)
    {
        List<Object[]> l_Plt = FM_Rows("SELECT m.PlotID, m.MacroPlotSize, m.MicroPlotSize, f.LitterDep, f.OneHr, f.TenHr, f.HunHr, " +
            "f.Snd3_6, f.Snd6_9, f.Snd9_12, f.Snd12_20, f.Snd20, f.Rot3_6, f.Rot6_9, f.Rot9_12, f.Rot12_20, f.Rot20, f.DuffDep " +
            "FROM MacroPlot m LEFT JOIN Fuels f ON f.PlotID = m.PlotID WHERE m.RegID = ? AND m.ProjectID = ? ORDER BY m.PlotID",
            _cbRegId.Text, _cbProjectId.Text);
        StreamWriter sw_Plt = new StreamWriter(s_PlotFile);
        StreamWriter sw_Tre = new StreamWriter(s_PlotFile + "-Trees.csv");
        sw_Plt.WriteLine(FC_GUI.Form1.s_PltFileHea);
        sw_Tre.WriteLine(FC_GUI.Form1.s_TreFileHea);
        foreach (Object[] p in l_Plt)
        {
            String s_Id = Convert.ToString(p[0]);
            // Litter and duff from their depths; the woody classes are already the program's.
            String s = s_Id + "," + FM_Fmt(FM_Num(p[3]) * d_LitterBD * d_InchToTons);
            for (int i = 4; i <= 16; i++)
                s += "," + FM_Fmt(FM_Num(p[i]));
            sw_Plt.WriteLine(s + "," + FM_Fmt(FM_Num(p[17]) * d_DuffBD * d_InchToTons) + ",0,0,0,0,0");

            // Trees: TPA is the tree count over the macro plot's acres; a dead tree stands as a snag.
            int i_Num = 0;
            foreach (Object[] t in FM_Rows("SELECT TagNo, Species, Status, DBH, Height, LiCrBHt, CrwnCl, TreeCount FROM Trees WHERE PlotID = ? ORDER BY TagNo", s_Id))
            {
                i_Num = Math.Max(i_Num, (int)FM_Num(t[0]));
                String s_Sta = Convert.ToString(t[2]) == "D" ? "D" : "H";
                if (s_Sta == "D" && !_chDead.Checked)
                    continue;
                String s_Crn = Convert.ToString(t[6]);
                sw_Tre.WriteLine(s_Id + "," + FM_Fmt(FM_Num(t[0])) + "," + t[1] + "," + FM_Fmt(FM_Num(t[3])) + "," + FM_Fmt(FM_Num(t[4])) + "," +
                    FM_Fmt(FM_Num(t[5])) + "," + (s_Crn == "" ? "N" : s_Crn) + "," + s_Sta + "," + (s_Sta == "D" ? "Y" : "N") + "," + FM_Fmt(FM_Num(t[7]) / FM_Num(p[1])) + ",0.5");
            }
            if (!_chSeedling.Checked)
                continue;
            // Seedlings, counted on the micro plot, numbered after the plot's trees.
            foreach (Object[] t in FM_Rows("SELECT Species, SizeCl, [Count] FROM Seedlings WHERE PlotID = ? ORDER BY Species, SizeCl", s_Id))
                sw_Tre.WriteLine(s_Id + "," + (++i_Num) + "," + t[0] + ",0," + FM_Fmt(d_SeedHgt[(int)FM_Num(t[1]) - 1]) + ",0,N,H,N," +
                    FM_Fmt(FM_Num(t[2]) / FM_Num(p[2])) + ",0.5");
        }
        sw_Plt.Close();
        sw_Tre.Close();
        return l_Plt.Count;
    }
}
