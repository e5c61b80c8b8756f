/*
 * Edits the named treatments and retention priority sets in two grids and keeps each one mirrored
 * in a CSV file in the main window's user folder. form1 must be assigned before Init runs: Init
 * builds one treatment column per main window treatment control, loads both grids, then has form1
 * rebuild its lists. Any cell edit or user row deletion saves that grid straight away, except
 * while b_Loading is set during a load. The Verify buttons report the first bad row, and Load
 * Defaults copies the files from Data beside the program into the user folder. A user close only
 * hides the window, so the grids and their columns stay alive.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

/// <summary>
/// The options window: the named treatments (one row per treatment, one column per thinning,
/// pruning, piling and burn input of the main window) and the retention priority sets.
/// </summary>
public partial class OptTT : Form
{
    public Button _btRetPri_Verify, _btTreatVerify, _btTreat_LoadDef,
        _btRetPri_LoadDefaults, _btHelp, _btRPS, _btReport;
    public DataGridView _dgvRetPri;
    public DataGridViewComboBoxColumn _cbSpeGrp;
    public DataGridView _dgvTreat;
    public DataGridViewTextBoxColumn TreatName;
    public DataGridViewTextBoxColumn RetPriName;
    public GroupBox _gbTreat;
    public GroupBox _gbRetPri;
    public Label label1;
    public System.ComponentModel.Container components = null;

    public FC_GUI.Form1 form1;        // main window: its treatment controls and user folder
    public RPS_Wnd rps;               // species group window
    /// <summary>
    /// Grid_Load sets this around the fill, so that cell changes made while reading a file do not
    /// save a half-filled grid over that file.
    /// </summary>
    public bool b_Loading;            // set while the grids are filled from a file

    public OptTT()
    {
        InitializeComponent();
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
            components.Dispose();
        base.Dispose(disposing);
    }

    public void InitializeComponent()
    {
        this._gbTreat = new GroupBox();
        this._gbRetPri = new GroupBox();
        this._dgvTreat = new DataGridView();
        this._dgvRetPri = new DataGridView();
        this.TreatName = new DataGridViewTextBoxColumn();
        this.RetPriName = new DataGridViewTextBoxColumn();
        this._cbSpeGrp = new DataGridViewComboBoxColumn();
        this._btTreatVerify = new Button();
        this._btTreat_LoadDef = new Button();
        this._btRetPri_Verify = new Button();
        this._btRetPri_LoadDefaults = new Button();
        this._btRPS = new Button();
        this._btHelp = new Button();
        this._btReport = new Button();
        this.label1 = new Label();
        ((ISupportInitialize)this._dgvTreat).BeginInit();
        ((ISupportInitialize)this._dgvRetPri).BeginInit();
        this._gbTreat.SuspendLayout();
        this._gbRetPri.SuspendLayout();
        this.SuspendLayout();
        // 
        // _gbTreat
        // 
        this._gbTreat.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
        this._gbTreat.Controls.Add(this._dgvTreat);
        this._gbTreat.Controls.Add(this._btTreatVerify);
        this._gbTreat.Controls.Add(this._btTreat_LoadDef);
        this._gbTreat.Location = new Point(8, 8);
        this._gbTreat.Name = "_gbTreat";
        this._gbTreat.Size = new Size(1064, 260);
        this._gbTreat.TabIndex = 0;
        this._gbTreat.TabStop = false;
        this._gbTreat.Text = "Treatments";
        // 
        // _dgvTreat
        // 
        this._dgvTreat.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
        this._dgvTreat.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this._dgvTreat.Columns.Add(this.TreatName);
        this._dgvTreat.Location = new Point(8, 20);
        this._dgvTreat.Name = "_dgvTreat";
        this._dgvTreat.RowHeadersWidth = 26;
        this._dgvTreat.Size = new Size(920, 230);
        this._dgvTreat.TabIndex = 0;
        this._dgvTreat.CellValueChanged += new DataGridViewCellEventHandler(this._dgv_CellValueChanged);
        this._dgvTreat.UserDeletedRow += new DataGridViewRowEventHandler(this._dgv_UserDeletedRow);
        // 
        // TreatName
        // 
        this.TreatName.Frozen = true;
        this.TreatName.HeaderText = "Treatment";
        this.TreatName.Name = "TreatName";
        this.TreatName.Width = 200;
        // 
        // _btTreatVerify
        // 
        this._btTreatVerify.Anchor = AnchorStyles.Top | AnchorStyles.Right;
        this._btTreatVerify.Location = new Point(940, 20);
        this._btTreatVerify.Name = "_btTreatVerify";
        this._btTreatVerify.Size = new Size(112, 28);
        this._btTreatVerify.TabIndex = 1;
        this._btTreatVerify.Text = "Verify";
        this._btTreatVerify.UseVisualStyleBackColor = false;
        this._btTreatVerify.Click += new EventHandler(this._btTreatVerify_Click);
        // 
        // _btTreat_LoadDef
        // 
        this._btTreat_LoadDef.Anchor = AnchorStyles.Top | AnchorStyles.Right;
        this._btTreat_LoadDef.Location = new Point(940, 56);
        this._btTreat_LoadDef.Name = "_btTreat_LoadDef";
        this._btTreat_LoadDef.Size = new Size(112, 28);
        this._btTreat_LoadDef.TabIndex = 2;
        this._btTreat_LoadDef.Text = "Load Defaults";
        this._btTreat_LoadDef.UseVisualStyleBackColor = false;
        this._btTreat_LoadDef.Click += new EventHandler(this._btTreat_LoadDef_Click);
        // 
        // _gbRetPri
        // 
        this._gbRetPri.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
        this._gbRetPri.Controls.Add(this._dgvRetPri);
        this._gbRetPri.Controls.Add(this._btRetPri_Verify);
        this._gbRetPri.Controls.Add(this._btRetPri_LoadDefaults);
        this._gbRetPri.Controls.Add(this._btRPS);
        this._gbRetPri.Controls.Add(this.label1);
        this._gbRetPri.Location = new Point(8, 276);
        this._gbRetPri.Name = "_gbRetPri";
        this._gbRetPri.Size = new Size(1064, 260);
        this._gbRetPri.TabIndex = 1;
        this._gbRetPri.TabStop = false;
        this._gbRetPri.Text = "Retention Priorities by Diameter Class (inch)";
        // 
        // _dgvRetPri
        // 
        this._dgvRetPri.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
        this._dgvRetPri.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this._dgvRetPri.Columns.Add(this.RetPriName);
        for (int i = 0; i < 16; i++)
        {
            DataGridViewTextBoxColumn c = new DataGridViewTextBoxColumn();
            c.Name = "RP_" + (i * 2).ToString();
            c.HeaderText = i < 15 ? (i * 2).ToString() + "-" + (i * 2 + 2).ToString() : "30+";
            c.Width = 40;
            c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            this._dgvRetPri.Columns.Add(c);
        }
        this._dgvRetPri.Columns.Add(this._cbSpeGrp);
        this._dgvRetPri.Location = new Point(8, 20);
        this._dgvRetPri.Name = "_dgvRetPri";
        this._dgvRetPri.RowHeadersWidth = 26;
        this._dgvRetPri.Size = new Size(920, 230);
        this._dgvRetPri.TabIndex = 0;
        this._dgvRetPri.CellValueChanged += new DataGridViewCellEventHandler(this._dgv_CellValueChanged);
        this._dgvRetPri.UserDeletedRow += new DataGridViewRowEventHandler(this._dgv_UserDeletedRow);
        this._dgvRetPri.DefaultValuesNeeded += new DataGridViewRowEventHandler(this._dgvRetPri_DefaultValuesNeeded);
        // 
        // RetPriName
        // 
        this.RetPriName.Frozen = true;
        this.RetPriName.HeaderText = "Name";
        this.RetPriName.Name = "RetPriName";
        this.RetPriName.Width = 160;
        // 
        // _cbSpeGrp
        // 
        this._cbSpeGrp.HeaderText = "Species Group";
        this._cbSpeGrp.Items.Add("_None");
        this._cbSpeGrp.Name = "_cbSpeGrp";
        this._cbSpeGrp.Width = 110;
        // 
        // _btRetPri_Verify
        // 
        this._btRetPri_Verify.Anchor = AnchorStyles.Top | AnchorStyles.Right;
        this._btRetPri_Verify.Location = new Point(940, 20);
        this._btRetPri_Verify.Name = "_btRetPri_Verify";
        this._btRetPri_Verify.Size = new Size(112, 28);
        this._btRetPri_Verify.TabIndex = 1;
        this._btRetPri_Verify.Text = "Verify";
        this._btRetPri_Verify.UseVisualStyleBackColor = false;
        this._btRetPri_Verify.Click += new EventHandler(this._btRetPri_Verify_Click);
        // 
        // _btRetPri_LoadDefaults
        // 
        this._btRetPri_LoadDefaults.Anchor = AnchorStyles.Top | AnchorStyles.Right;
        this._btRetPri_LoadDefaults.Location = new Point(940, 56);
        this._btRetPri_LoadDefaults.Name = "_btRetPri_LoadDefaults";
        this._btRetPri_LoadDefaults.Size = new Size(112, 28);
        this._btRetPri_LoadDefaults.TabIndex = 2;
        this._btRetPri_LoadDefaults.Text = "Load Defaults";
        this._btRetPri_LoadDefaults.UseVisualStyleBackColor = false;
        this._btRetPri_LoadDefaults.Click += new EventHandler(this._btRetPri_LoadDefaults_Click);
        // 
        // _btRPS
        // 
        this._btRPS.Anchor = AnchorStyles.Top | AnchorStyles.Right;
        this._btRPS.Location = new Point(940, 92);
        this._btRPS.Name = "_btRPS";
        this._btRPS.Size = new Size(112, 28);
        this._btRPS.TabIndex = 3;
        this._btRPS.Text = "Species Groups";
        this._btRPS.UseVisualStyleBackColor = false;
        this._btRPS.Click += new EventHandler(this._btRPS_Click);
        // 
        // label1
        // 
        this.label1.Anchor = AnchorStyles.Top | AnchorStyles.Right;
        this.label1.Location = new Point(940, 132);
        this.label1.Name = "label1";
        this.label1.Size = new Size(118, 110);
        this.label1.TabIndex = 4;
        this.label1.Text = "         Priority \r\n   0 = Always Remove\r\n 99 = Always Retain \r\n\r\nA species group's rows override the classes.";
        // 
        // _btHelp
        // 
        this._btHelp.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
        this._btHelp.Location = new Point(840, 546);
        this._btHelp.Name = "_btHelp";
        this._btHelp.Size = new Size(112, 28);
        this._btHelp.TabIndex = 2;
        this._btHelp.Text = "Help";
        this._btHelp.UseVisualStyleBackColor = false;
        this._btHelp.Click += new EventHandler(this._btHelp_Click);
        // 
        // _btReport
        // 
        this._btReport.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
        this._btReport.Location = new Point(960, 546);
        this._btReport.Name = "_btReport";
        this._btReport.Size = new Size(112, 28);
        this._btReport.TabIndex = 3;
        this._btReport.Text = "Report";
        this._btReport.UseVisualStyleBackColor = false;
        this._btReport.Click += new EventHandler(this._btReport_Click);
        // 
        // OptTT
        // 
        this.AutoScaleDimensions = new SizeF(6f, 13f);
        this.AutoScaleMode = AutoScaleMode.Font;
        this.ClientSize = new Size(1080, 584);
        this.Controls.Add(this._gbTreat);
        this.Controls.Add(this._gbRetPri);
        this.Controls.Add(this._btHelp);
        this.Controls.Add(this._btReport);
        this.Name = "OptTT";
        this.Text = "FuelCalc - Treatments and Retention Priorities";
        this.FormClosing += new FormClosingEventHandler(this.OptTT_FormClosing);
        ((ISupportInitialize)this._dgvTreat).EndInit();
        ((ISupportInitialize)this._dgvRetPri).EndInit();
        this._gbTreat.ResumeLayout(false);
        this._gbRetPri.ResumeLayout(false);
        this.ResumeLayout(false);
    }

    /// <summary>
    /// Called once the main window and the species groups are joined: one treatment column per
    /// treatment control, then both tables from the user folder and the main window's lists.
    /// </summary>
    public int Init()
    {
        // The column names are the control names, so the CSV header is matched by name.
        // Treat_Check relies on the _ck/_tx prefixes and on the two ThinCutDia columns. These
        // columns must exist before Grid_Load, or the file's values would have no column to go to.
        foreach (Control c in form1.Treat_Controls())
        {
            DataGridViewTextBoxColumn col = new DataGridViewTextBoxColumn();
            col.Name = c.Name;
            col.HeaderText = c.Name;
            col.Width = 70;
            _dgvTreat.Columns.Add(col);
        }
        Grid_Load(_dgvTreat, Path.Combine(form1.s_UserFolder, "Treatments.csv"));
        Grid_Load(_dgvRetPri, Path.Combine(form1.s_UserFolder, "RetPri.csv"));
        form1.Treat_List();
        form1.RetPri_List();
        return 1;
    }

    /// <summary>
    /// Fills a grid from a CSV file: the header names the columns, unknown names are passed over.
    /// </summary>
    public int Grid_Load(DataGridView dg, string s_FN)
    {
        // If the file is missing, the grid is left as it is and 0 is returned. Otherwise the
        // result is the number of data rows: RowCount minus the blank new row, so a file with 3
        // rows gives 4 - 1 = 3.
        if (!File.Exists(s_FN))
            return 0;
        // Filling the cells raises CellValueChanged, which would otherwise call the save handlers.
        b_Loading = true;
        dg.Rows.Clear();
        Module1.Grid_FromCsv(dg, s_FN);
        b_Loading = false;
        return dg.RowCount - 1;
    }

    /// <summary>
    /// Writes a grid as CSV: a header of column names, then one line per row.
    /// </summary>
    public int Grid_Save(DataGridView dg, string s_FN)
    {
        List<string> l = new List<string>();
        List<string> s_Row = new List<string>();
        foreach (DataGridViewColumn c in dg.Columns)
            s_Row.Add(c.Name);
        l.Add(string.Join(",", s_Row.ToArray()));
        foreach (DataGridViewRow r in dg.Rows)
        {
            if (r.IsNewRow) continue;
            s_Row.Clear();
            foreach (DataGridViewCell c in r.Cells)
                s_Row.Add(Convert.ToString(c.Value).Replace(",", " "));
            l.Add(string.Join(",", s_Row.ToArray()));
        }
        File.WriteAllLines(s_FN, l.ToArray());
        // Counts the data lines only; the header line is not counted.
        return l.Count - 1;
    }

    public int Treat_Save()
    {
        return Grid_Save(_dgvTreat, Path.Combine(form1.s_UserFolder, "Treatments.csv"));
    }

    public int RetPri_Save()
    {
        return Grid_Save(_dgvRetPri, Path.Combine(form1.s_UserFolder, "RetPri.csv"));
    }

    /// <summary>
    /// Checks the treatment rows; returns "" or a message naming the first wrong row.
    /// </summary>
    public string Treat_Check()
    {
        foreach (DataGridViewRow r in _dgvTreat.Rows)
        {
            if (r.IsNewRow) continue;
            string s_Row = "Treatment row " + (r.Index + 1).ToString() + " (" + Convert.ToString(r.Cells[0].Value) + "): ";
            if (Convert.ToString(r.Cells[0].Value).Trim() == "")
                return s_Row + "no name";
            for (int j = 1; j < _dgvTreat.ColumnCount; j++)
            {
                string s_Col = _dgvTreat.Columns[j].Name;
                string s = Convert.ToString(r.Cells[j].Value);
                double d;
                // A _ck column must hold exactly "0" or "1". Columns that start with neither _ck
                // nor _tx, such as the name, are skipped by the next check.
                if (s_Col.StartsWith("_ck") && s != "0" && s != "1")
                    return s_Row + s_Col + " must be 0 or 1";
                if (!s_Col.StartsWith("_tx"))
                    continue;
                // Every _tx value must parse as a number that is 0 or more. Percent columns are
                // also capped at 100: 120 fails in _txThinCutEff but passes in a column not listed
                // in s_Percent.
                if (!double.TryParse(s, out d) || d < 0)
                    return s_Row + s_Col + " must be a number, 0 or more";
                if (Array.IndexOf(s_Percent, s_Col) >= 0 && d > 100)
                    return s_Row + s_Col + " is a percent, 0 to 100";
            }
            double d_Min, d_Max;
            // The two values are compared only when both parse. Equal values also fail, so min 8
            // with max 8 is rejected.
            if (double.TryParse(Convert.ToString(r.Cells["_txThinMinCutDia"].Value), out d_Min)
                && double.TryParse(Convert.ToString(r.Cells["_txThinMaxCutDia"].Value), out d_Max)
                && d_Min >= d_Max)
                return s_Row + "the minimum cut diameter must be below the maximum";
        }
        return "";
    }

    // The treatment boxes that hold percents.
    public static string[] s_Percent = { "_txThinCutEff", "_txThinYardLoss", "_txPruneMRCR", "_txPileSlash",
        "_txPileGround", "_txPileBurn", "_txBroBurMosLicPer" };

    /// <summary>
    /// Checks the retention priority rows; returns "" or a message naming the first wrong row.
    /// </summary>
    public string RetPri_Check()
    {
        foreach (DataGridViewRow r in _dgvRetPri.Rows)
        {
            if (r.IsNewRow) continue;
            string s_Row = "Retention priority row " + (r.Index + 1).ToString() + " (" + Convert.ToString(r.Cells[0].Value) + "): ";
            if (Convert.ToString(r.Cells[0].Value).Trim() == "")
                return s_Row + "no name";
            // Columns 1 to 16 are the diameter classes from InitializeComponent (0-2 up to 30+).
            // Each must be a whole number from 0 to 99, so "5.5" fails.
            for (int j = 1; j <= 16; j++)
            {
                int i;
                if (!int.TryParse(Convert.ToString(r.Cells[j].Value), out i) || i < 0 || i > 99)
                    return s_Row + "class " + _dgvRetPri.Columns[j].HeaderText + " must be a priority 0 to 99";
            }
            // Column 17 is the species group. New rows get "_None" from DefaultValuesNeeded, so
            // this catches rows loaded from a file with the value blank.
            if (Convert.ToString(r.Cells[17].Value) == "")
                return s_Row + "no species group (use _None)";
        }
        return "";
    }

    public void _btTreatVerify_Click(object sender, EventArgs e)
    {
        string s = Treat_Check();
        MessageBox.Show(s == "" ? "The treatments are valid." : s, "FuelCalc");
    }

    public void _btRetPri_Verify_Click(object sender, EventArgs e)
    {
        string s = RetPri_Check();
        MessageBox.Show(s == "" ? "The retention priorities are valid." : s, "FuelCalc");
    }

    /// <summary>
    /// The program's own files (Data beside the exe) replace the user's, which are saved.
    /// </summary>
    public void _btTreat_LoadDef_Click(object sender, EventArgs e)
    {
        // If the default file is missing, Grid_Load changes nothing, and the save then rewrites
        // the user file from the current grid.
        Grid_Load(_dgvTreat, Path.Combine(Path.Combine(Application.StartupPath, "Data"), "Treatments.csv"));
        Treat_Save();
        form1.Treat_List();
    }

    public void _btRetPri_LoadDefaults_Click(object sender, EventArgs e)
    {
        Grid_Load(_dgvRetPri, Path.Combine(Path.Combine(Application.StartupPath, "Data"), "RetPri.csv"));
        RetPri_Save();
        form1.RetPri_List();
    }

    public void _btRPS_Click(object sender, EventArgs e)
    {
        rps.Show();
        rps.BringToFront();
    }

    public void _btHelp_Click(object sender, EventArgs e)
    {
        Help_Form Hx = new Help_Form();
        Hx.richTextBox1.LoadFile(Application.StartupPath + "\\" + "FuelCalcHelp.rtf");
        // Opens at the options part of the help.
        if (Hx.richTextBox1.Find("Options") >= 0)
            Hx.richTextBox1.ScrollToCaret();
        Hx.Show();
    }

    /// <summary>
    /// Writes both tables to OptTT-Report.txt in the user folder and returns its name.
    /// </summary>
    public string Report_Write()
    {
        string s_FN = Path.Combine(form1.s_UserFolder, "OptTT-Report.txt");
        List<string> l = new List<string>();
        l.Add("FuelCalc - Treatments and Retention Priorities  " + DateTime.Now.ToString());
        foreach (DataGridView dg in new DataGridView[] { _dgvTreat, _dgvRetPri })
        {
            l.Add("");
            l.Add(dg == _dgvTreat ? "Treatments" : "Retention Priorities (0 = always remove, 99 = always retain)");
            foreach (DataGridViewRow r in dg.Rows)
            {
                if (r.IsNewRow) continue;
                l.Add("  " + Convert.ToString(r.Cells[0].Value));
                // Each cell goes on its own line: the column header padded to 20 characters, then
                // the value. For priority sets the header is the class range, such as "0-2".
                for (int j = 1; j < dg.ColumnCount; j++)
                    l.Add("      " + dg.Columns[j].HeaderText.PadRight(20) + Convert.ToString(r.Cells[j].Value));
            }
        }
        File.WriteAllLines(s_FN, l.ToArray());
        return s_FN;
    }

    public void _btReport_Click(object sender, EventArgs e)
    {
        form1.Rep_Show(Report_Write());
    }

    /// <summary>
    /// A changed table is saved at once (not while it is filled from a file).
    /// </summary>
    public void _dgv_CellValueChanged(object sender, DataGridViewCellEventArgs e)
    {
        // Saving needs form1 for the user folder, so changes made before form1 is assigned are not
        // written.
        if (b_Loading || form1 == null)
            return;
        // Any sender other than the treatment grid is treated as the retention priority grid.
        if (sender == _dgvTreat) Treat_Save();
        else RetPri_Save();
    }

    public void _dgv_UserDeletedRow(object sender, DataGridViewRowEventArgs e)
    {
        // The null event arguments are never read; the handler uses only sender.
        _dgv_CellValueChanged(sender, null);
    }

    // A new set starts with no species group.
    public void _dgvRetPri_DefaultValuesNeeded(object sender, DataGridViewRowEventArgs e)
    {
        // Index 17 is the Species Group combo column. "_None" is the one item InitializeComponent
        // adds to it, so the value is always a valid choice.
        e.Row.Cells[17].Value = "_None";
    }

    public void OptTT_FormClosing(object sender, FormClosingEventArgs e)
    {
        this.Hide();
        // Only a user close is cancelled, leaving the window hidden for reuse. Other close
        // reasons, such as the application exiting, are let through.
        e.Cancel = e.CloseReason == CloseReason.UserClosing;
    }
}
