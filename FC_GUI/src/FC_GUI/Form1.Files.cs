// Plot, tree and project files.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Windows.Forms;

namespace FC_GUI
{
    public partial class Form1
    {
        // Plot file: a header row, then PlotId and the pre-treatment loads (tons/acre) in the
        // order of s_PltHea; columns after them are passed over. Its tree file lies beside it,
        // named by adding "-Trees.csv" to the whole plot file name (plots.csv -> plots.csv-Trees.csv):
        // a header row, then PlotId and the tree grid's columns 0-9 (s_TreHea).
        public static readonly String[] s_PltHea = { "Litter", "1Hr", "10Hr", "100Hr",
            "Snd1", "Snd2", "Snd3", "Snd4", "Snd5", "Rot1", "Rot2", "Rot3", "Rot4", "Rot5",
            "Duff", "Grass", "Shrub", "Lichen", "Moss", "Pile" };
        public static readonly String[] s_TreHea = { "TreeNum", "Species", "DBH", "Height",
            "CrownHeight", "CrownClass", "Status", "Snag", "TPA", "Retention", "NumThined", "Killed" };
        // the header rows of a plot file and of its tree file
        public static readonly String s_PltFileHea = "PlotId," + String.Join(",", s_PltHea);
        public static readonly String s_TreFileHea = "PlotId," + String.Join(",", s_TreHea, 0, 10);
        public static readonly String[] s_TreDes = { "Tree record number", "Species code",
            "Diameter breast height (in)", "Height (ft)", "Crown base height (ft)",
            "Crown class D C I S O E N", "Status H healthy else other", "Snag code", "Trees per acre",
            "Retention priority 0-1", "Trees per acre thinned", "Trees per acre killed by burn" };
        // Results after the loads in the plot CSV export: heading and description, box by box
        // as Plt_ResBoxes gives them.
        public static readonly String[] s_ResHea = { "PreTotal", "ThinTotal", "ConTotal", "PostTotal",
            "PileTotal", "PreFM", "PostFM", "PreTI", "PreCI", "PostTI", "PostCI", "PreBasal", "PostBasal",
            "PreDensity", "PostDensity", "PreCover", "PostCover", "PreStdHgt", "PostStdHgt", "PreCBH",
            "PostCBH", "PreCBD", "PostCBD", "PreQMD", "PostQMD", "PreSDI", "PostSDI", "StandCuFt",
            "StandBdFt", "HarvestCuFt", "HarvestBdFt" };
        public static readonly String[] s_ResDes = { "Pre-treatment load (t/ac)", "Thinning slash (t/ac)",
            "Consumed (t/ac)", "Post-treatment load (t/ac)", "Piled (t/ac)", "Pre fuel model",
            "Post fuel model", "Pre torching index (mi/h)", "Pre crowning index (mi/h)",
            "Post torching index (mi/h)", "Post crowning index (mi/h)", "Pre basal area (ft2/ac)",
            "Post basal area (ft2/ac)", "Pre density (TPA)", "Post density (TPA)", "Pre canopy cover (%)",
            "Post canopy cover (%)", "Pre stand height (ft)", "Post stand height (ft)",
            "Pre canopy base height (ft)", "Post canopy base height (ft)", "Pre canopy bulk density (kg/m3)",
            "Post canopy bulk density (kg/m3)", "Pre QMD (in)", "Post QMD (in)", "Pre stand density index",
            "Post stand density index", "Standing volume (ft3/ac)", "Standing volume (bd ft/ac)",
            "Harvested volume (ft3/ac)", "Harvested volume (bd ft/ac)" };

        public DataTable dt_Plots = new DataTable();         // the loaded plot file, all text
        public List<String[]> l_PltTrees = new List<String[]>(); // its tree rows, PlotId first
        public String s_PltErr = "";                          // why the last file job failed
        public int iS_PltHold;                                // 1: a plot choice loads nothing

        public TextBox[] Plt_PreBoxes()
        {
            return new TextBox[] { Pre_Litter, Pre_1Hr, Pre_10Hr, Pre_100Hr, Pre_Snd1, Pre_Snd2, Pre_Snd3,
                Pre_Snd4, Pre_Snd5, Pre_Rot1, Pre_Rot2, Pre_Rot3, Pre_Rot4, Pre_Rot5, Pre_Duff, Pre_Grass,
                Pre_Shrub, Pre_Lichen, Pre_Moss, Pre_Pile };
        }

        public TextBox[] Plt_ResBoxes()
        {
            return new TextBox[] { Pre_TotalFuel, _tx_ThinTotal, _tx_ConTotal, _tx_PostLoadTotal,
                _txPileTotal, _txFMSPreModel, _txFMSPostFuelModel, _txNx_PreTI, _txNx_PreCI, _txNx_PosTI,
                _txNx_PosCI, _txPreBasal, _txPostBasal, _txPreDensity, _txDensity, _txPreCanCov, _txCanCov,
                _txPreStdHgt, _txStdHgt, _txPreCBH, _txCBH, _txPreCBD, _txCBD, _txPreQMD, _txQMD,
                _txPreStaDenIdx, _txStaDenIdx, _txStandCubicFeet, _txStandBoardFeet, _txHarvestCubicFeet,
                _txHarvestBoardFeet };
        }

        //////////////////////////////////////////////// Plot files

        public void inputFFIToolStripMenuItem_Click(object sender, System.EventArgs e) { Plot_Input("FFI"); }
        public void inputStandardToolStripMenuItem_Click(object sender, System.EventArgs e) { Plot_Input("STD"); }
        public void inputFCDToolStripMenuItem_Click(object sender, System.EventArgs e) { Plot_Input("FCD"); }

        /// <summary>
        /// Asks for a plot file and loads it as type s_Type; a fault is shown, naming file and line.
        /// </summary>
        public int Plot_Input(String s_Type)
        {
            openFileDialog1.InitialDirectory = Plt_GetPath();
            openFileDialog1.Filter = "Plot files (*.csv)|*.csv|All files (*.*)|*.*";
            openFileDialog1.FileName = "";
            if (openFileDialog1.ShowDialog() != DialogResult.OK)
                return 0;
            if (Plot_Open(openFileDialog1.FileName, s_Type) == 1)
                return 1;
            MessageBox.Show(s_PltErr, "FuelCalc");
            return 0;
        }

        /// <summary>
        /// Reads a plot file and its tree file, keeps them, lists the plot ids in _cmPlots and
        /// refills the plot data window. Returns 0 with s_PltErr set, keeping what was loaded.
        /// </summary>
        unsafe public int Plot_Open(String s_FN, String s_Type)
        {
            String s_TFN = s_FN + "-Trees.csv";
            DataTable dt = new DataTable("Plots");
            List<String[]> l = new List<String[]>();
            dt.Columns.Add("PlotId");
            foreach (String s in s_PltHea)
                dt.Columns.Add(s);
            s_PltErr = Plot_ReadFile(s_FN, 1 + s_PltHea.Length, new int[] { 1, 20 }, l);
            if (s_PltErr != "")
                return 0;
            foreach (String[] a in l)
                dt.Rows.Add(a);
            l = new List<String[]>();
            // DBH, Height, CrownHeight and TPA must be numbers.
            s_PltErr = Plot_ReadFile(s_TFN, 11, new int[] { 3, 5, 9, 9 }, l);
            if (s_PltErr != "")
                return 0;

            dt_Plots = dt;
            l_PltTrees = l;
            Plot_Buffer_Setup();
            Module1._StrToChar(s_Type, cr_PltFilTyp);
            _txPltFilNam.Text = s_FN;
            _cmPlots.Items.Clear();
            foreach (DataRow dr in dt.Rows)
                _cmPlots.Items.Add(dr[0]);
            pltdata.Put_Plots(dt, s_FN);
            return 1;
        }

        /// <summary>
        /// Reads the rows after the header row, iN_Col fields each (more are dropped); the fields in
        /// the column ranges i_Num (pairs from, to) must be numbers. Returns "" or the fault with file
        /// name and line number.
        /// </summary>
        public String Plot_ReadFile(String s_FN, int iN_Col, int[] i_Num, List<String[]> l)
        {
            if (!File.Exists(s_FN))
                return "File not found: " + s_FN;
            String[] s_Lines = File.ReadAllLines(s_FN);
            double d;
            for (int i = 1; i < s_Lines.Length; i++)
            {
                if (s_Lines[i].Trim() == "")
                    continue;
                String[] a = s_Lines[i].Split(',');
                if (a.Length < iN_Col)
                    return s_FN + ", line " + (i + 1) + ": " + a.Length + " fields, " + iN_Col + " expected";
                String[] r = new String[iN_Col];
                for (int j = 0; j < iN_Col; j++)
                    r[j] = a[j].Trim();
                for (int k = 0; k < i_Num.Length; k += 2)
                    for (int j = i_Num[k]; j <= i_Num[k + 1]; j++)
                        if (!double.TryParse(r[j], NumberStyles.Float, CultureInfo.InvariantCulture, out d))
                            return s_FN + ", line " + (i + 1) + ": '" + r[j] + "' is not a number";
                l.Add(r);
            }
            return "";
        }

        public int Plot_Count()
        {
            return dt_Plots.Rows.Count;
        }

        /// <summary>
        /// Fills the Pre_ boxes and the tree grid with plot i (0 based) of the loaded file.
        /// Returns "" or why not.
        /// </summary>
        public String Plot_Load(int i)
        {
            if (i < 0 || i >= dt_Plots.Rows.Count)
                return "No plot " + (i + 1) + " in the plot file " + _txPltFilNam.Text;
            DataRow dr = dt_Plots.Rows[i];
            TextBox[] tb = Plt_PreBoxes();
            for (int j = 0; j < tb.Length; j++)
                tb[j].Text = (String)dr[j + 1];
            dataGridView1.Rows.Clear();
            foreach (String[] a in l_PltTrees)
                if (a[0] == (String)dr[0])
                    dataGridView1.Rows.Add(a[1], a[2], a[3], a[4], a[5], a[6], a[7], a[8], a[9], a[10]);
            return "";
        }

        public void _cmPlots_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (iS_PltHold == 1 || _cmPlots.SelectedIndex < 0)
                return;
            String s = Plot_Load(_cmPlots.SelectedIndex);
            if (s != "")
                MessageBox.Show(s, "FuelCalc");
        }

        //////////////////////////////////////////////// CSV export

        public void Plot_CSV_DataOnly_Click(object sender, System.EventArgs e) { CSV_Export(0, 0); }
        public void Plot_CSV_DataHeading_Click(object sender, System.EventArgs e) { CSV_Export(0, 1); }
        public void Plot_CSV_DataHeadDesc_Click(object sender, System.EventArgs e) { CSV_Export(0, 2); }
        public void Tree_CSV_DataOnly_Click(object sender, System.EventArgs e) { CSV_Export(1, 0); }
        public void Tree_CSV_DataHead_Click(object sender, System.EventArgs e) { CSV_Export(1, 1); }
        public void Tree_CSV_DataHeadDesc_Click(object sender, System.EventArgs e) { CSV_Export(1, 2); }

        /// <summary>
        /// Asks for a CSV file and writes the current plot (i_Tree 0) or its trees (1) there.
        /// </summary>
        public int CSV_Export(int i_Tree, int i_Head)
        {
            _DiaBoxSav.InitialDirectory = Plt_GetPath();
            _DiaBoxSav.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*";
            _DiaBoxSav.FileName = "";
            if (_DiaBoxSav.ShowDialog() != DialogResult.OK)
                return 0;
            int i = i_Tree == 1 ? Tree_CSV_Write(_DiaBoxSav.FileName, i_Head) : Plot_CSV_Write(_DiaBoxSav.FileName, i_Head);
            if (i == 0)
                MessageBox.Show(s_PltErr, "FuelCalc");
            return i;
        }

        /// <summary>
        /// The plot id the exports write: the chosen plot, else the project's name.
        /// </summary>
        public String Plot_CurId()
        {
            if (_cmPlots.Text != "")
                return _cmPlots.Text;
            return Path.GetFileNameWithoutExtension(Prj_GetFileName());
        }

        /// <summary>
        /// The current plot's loads then its results, one row; i_Head 0 data only, 1 with the
        /// heading row, 2 with heading and description rows.
        /// </summary>
        public int Plot_CSV_Write(String s_FN, int i_Head)
        {
            List<String> l_Hea = new List<String>(), l_Des = new List<String>(), l_Val = new List<String>();
            l_Hea.Add("PlotId"); l_Des.Add("Plot id"); l_Val.Add(Plot_CurId());
            TextBox[] tb = Plt_PreBoxes();
            for (int i = 0; i < tb.Length; i++)
            {
                l_Hea.Add(s_PltHea[i]); l_Des.Add(s_PltHea[i] + " load (t/ac)"); l_Val.Add(tb[i].Text);
            }
            l_Hea.AddRange(s_ResHea);
            l_Des.AddRange(s_ResDes);
            foreach (TextBox t in Plt_ResBoxes())
                l_Val.Add(t.Text);
            List<String[]> l = new List<String[]>();
            l.Add(l_Val.ToArray());
            return CSV_Write(s_FN, i_Head, l_Hea.ToArray(), l_Des.ToArray(), l);
        }

        /// <summary>
        /// The tree grid with the current plot id in front, NumThined and Killed after the inputs.
        /// </summary>
        public int Tree_CSV_Write(String s_FN, int i_Head)
        {
            List<String> l_Hea = new List<String>(s_TreHea), l_Des = new List<String>(s_TreDes);
            l_Hea.Insert(0, "PlotId"); l_Des.Insert(0, "Plot id");
            List<String[]> l = new List<String[]>();
            String s_Id = Plot_CurId();
            foreach (DataGridViewRow r in dataGridView1.Rows)
            {
                if (r.IsNewRow) continue;
                String[] a = new String[13];
                a[0] = s_Id;
                for (int i = 0; i < 12; i++)
                    a[i + 1] = Convert.ToString(r.Cells[i].Value);
                l.Add(a);
            }
            return CSV_Write(s_FN, i_Head, l_Hea.ToArray(), l_Des.ToArray(), l);
        }

        /// <summary>
        /// Writes the rows through fh_PWF, after the heading (i_Head 1, 2) and description (2) rows.
        /// iN holds the count of data rows. Returns 0 with s_PltErr set when the file won't open.
        /// </summary>
        unsafe public int CSV_Write(String s_FN, int i_Head, String[] s_Hea, String[] s_Des, List<String[]> l)
        {
            fh_PWF = Module1.fopen(s_FN, "w");
            if (fh_PWF == null)
            {
                s_PltErr = "Can't write the file " + s_FN;
                return 0;
            }
            if (i_Head >= 1)
                Module1.fputs(String.Join(",", s_Hea) + "\n", fh_PWF);
            if (i_Head == 2)
                Module1.fputs(String.Join(",", s_Des) + "\n", fh_PWF);
            foreach (String[] a in l)
                Module1.fputs(String.Join(",", a) + "\n", fh_PWF);
            iN = l.Count;
            PWF_Close();
            Module1.delete(fh_PWF);
            fh_PWF = null;
            return 1;
        }

        //////////////////////////////////////////////// Project files

        /// <summary>
        /// Clears the window's text boxes (inputs and results) and the tree grid, and forgets the
        /// project's name. A loaded plot file stays, its plot unchosen.
        /// </summary>
        public void newProjectToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            foreach (Control c in All_Controls())
                if (c is TextBox && !(c.Parent is UpDownBase) && c != _txHelpWnd && c != _txPltFilNam)
                    c.Text = "";
            dataGridView1.Rows.Clear();
            _cmPlots.SelectedIndex = -1;
        }

        public void openToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            openFileDialog1.InitialDirectory = Prj_GetPath();
            openFileDialog1.Filter = "FuelCalc projects (*.fcp)|*.fcp|All files (*.*)|*.*";
            openFileDialog1.FileName = "";
            if (openFileDialog1.ShowDialog() != DialogResult.OK)
                return;
            if (Prj_Open(openFileDialog1.FileName) == 0 || s_PltErr != "")
                MessageBox.Show(s_PltErr, "FuelCalc");
        }

        /// <summary>
        /// Restores a project's inputs and trees; its plot file, when there, is loaded again with
        /// the project's plot chosen but not loaded over the inputs. s_PltErr tells of a plot file
        /// that fails.
        /// </summary>
        unsafe public int Prj_Open(String s_FN)
        {
            s_PltErr = "";
            if (!File.Exists(s_FN))
            {
                s_PltErr = "File not found: " + s_FN;
                return 0;
            }
            Prj_Restore(s_FN);
            _txPrjFilNam.Text = s_FN;
            return 1;
        }

        /// <summary>
        /// Restores the inputs and trees of a project file or FuelCalc.ini, and lists its plot file's
        /// plots with its plot chosen. Returns the file's names and values.
        /// </summary>
        unsafe public Dictionary<String, String> Prj_Restore(String s_FN)
        {
            // The plot list goes first, so restoring _cmPlots loads no plot over the inputs.
            _cmPlots.Items.Clear();
            dt_Plots = new DataTable();
            l_PltTrees = new List<String[]>();
            pltdata.Put_Plots(dt_Plots, "");
            Dictionary<String, String> d = Prj_Read(s_FN);
            String s_Plt, s_Typ, s_Id;
            if (!d.TryGetValue("PlotFile", out s_Plt) || s_Plt == "")
                return d;
            _txPltFilNam.Text = s_Plt;
            if (!File.Exists(s_Plt))
                return d;
            d.TryGetValue("PlotType", out s_Typ);
            d.TryGetValue(_cmPlots.Name, out s_Id);
            if (Plot_Open(s_Plt, s_Typ ?? "") == 1)
            {
                iS_PltHold = 1;
                _cmPlots.SelectedIndex = _cmPlots.Items.IndexOf(s_Id ?? "");
                iS_PltHold = 0;
            }
            return d;
        }

        public void saveToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            if (_txPrjFilNam.Text == "")
                saveAsProjectToolStripMenuItem_Click(sender, e);
            else
                Prj_Save(_txPrjFilNam.Text);
        }

        public void saveAsProjectToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            _fdb_SaveProject.InitialDirectory = Prj_GetPath();
            _fdb_SaveProject.FileName = Prj_GetFileName();
            _fdb_SaveProject.Filter = "FuelCalc projects (*.fcp)|*.fcp|All files (*.*)|*.*";
            if (_fdb_SaveProject.ShowDialog() != DialogResult.OK)
                return;
            Prj_Save(_fdb_SaveProject.FileName);
        }

        /// <summary>
        /// Writes the inputs as FuelCalc.ini keeps them, with the plot file and its type.
        /// </summary>
        unsafe public int Prj_Save(String s_FN)
        {
            Dictionary<String, String> d = new Dictionary<String, String>();
            d["PlotFile"] = _txPltFilNam.Text;
            d["PlotType"] = Module1._CharToStr(cr_PltFilTyp);
            _txPrjFilNam.Text = s_FN;
            return Prj_Write(s_FN, d);
        }

        public void exitToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            // FormClosing keeps the inputs in FuelCalc.ini.
            this.Close();
        }
    }
}
