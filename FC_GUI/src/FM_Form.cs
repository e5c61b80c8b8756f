/*
 * The FireMon export window works through a series of button handlers. Open Database asks for a
 * file and hands it to DB_Open, which fills the Reg Id list. Picking a Reg Id queries that
 * registration's projects and selects the first. Export Plots asks for an output name and calls
 * Export_Plots with the chosen ids and check boxes. Every step shares fm_Conn, where null means no
 * database; Close Database or a failed open empties it along with both lists.
 */
using System;
using System.Text;
using System.Windows.Forms;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Data.Odbc;

/// <summary>
/// Form that picks a FireMon database, registration and project and exports its plots. Closing it
/// only hides it.
/// </summary>
public partial class FM_Form : Form
{
    // fields
  
    public String s_PrjPath ;
    public String s_OS;     // operating system
    /// <summary>
    /// DB_Open closes any earlier connection before replacing it, and the Reg Id handler and
    /// _btRun_Click test this for null before they query.
    /// </summary>
    public OdbcConnection fm_Conn;  // the open FireMon database, null when none
    /// <summary>
    /// The Setup overload chains to this constructor and then overwrites both check boxes, so these
    /// defaults hold only for a form built directly.
    /// </summary>
    public FM_Form()
    {
       
        InitializeComponent();
        // Set after InitializeComponent, since the check boxes exist only from then on. Seedlings
        // start included and dead trees excluded.
        _chSeedling.Checked = true;
        _chDead.Checked = false;
        s_OS = "" ;

    }
    #region Windows Form Designer generated code

    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    public void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FM_Form));
        this._btOpen = new System.Windows.Forms.Button();
        this._cbRegId = new System.Windows.Forms.ComboBox();
        this.label1 = new System.Windows.Forms.Label();
        this._cbProjectId = new System.Windows.Forms.ComboBox();
        this.label2 = new System.Windows.Forms.Label();
        this._txDB_Name = new System.Windows.Forms.TextBox();
        this._chSeedling = new System.Windows.Forms.CheckBox();
        this._btRun = new System.Windows.Forms.Button();
        this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
        this._chDead = new System.Windows.Forms.CheckBox();
        this._btCloseDB = new System.Windows.Forms.Button();
        this._btHelp = new System.Windows.Forms.Button();
        this.SuspendLayout();
        // 
        // _btOpen
        // 
        this._btOpen.Location = new System.Drawing.Point(5, 23);
        this._btOpen.Name = "_btOpen";
        this._btOpen.Size = new System.Drawing.Size(90, 25);
        this._btOpen.TabIndex = 0;
        this._btOpen.Text = "Open Database";
        this.toolTip1.SetToolTip(this._btOpen, "Open/Connect to a FireMon database\r\n");
        this._btOpen.UseVisualStyleBackColor = true;
        this._btOpen.Click += new System.EventHandler(this._btOpen_Click);
        // 
        // _cbRegId
        // 
        this._cbRegId.FormattingEnabled = true;
        this._cbRegId.Location = new System.Drawing.Point(30, 84);
        this._cbRegId.Name = "_cbRegId";
        this._cbRegId.Size = new System.Drawing.Size(97, 21);
        this._cbRegId.TabIndex = 1;
        this.toolTip1.SetToolTip(this._cbRegId, "Select the Firemon Registration Id \r\nfor the plots you wish to export \r\n");
        this._cbRegId.SelectedIndexChanged += new System.EventHandler(this._cbRegId_SelectedIndexChanged);
        // 
        // label1
        // 
        this.label1.AutoSize = true;
        this.label1.Location = new System.Drawing.Point(48, 68);
        this.label1.Name = "label1";
        this.label1.Size = new System.Drawing.Size(39, 13);
        this.label1.TabIndex = 2;
        this.label1.Text = "Reg Id";
        // 
        // _cbProjectId
        // 
        this._cbProjectId.FormattingEnabled = true;
        this._cbProjectId.Location = new System.Drawing.Point(155, 86);
        this._cbProjectId.Name = "_cbProjectId";
        this._cbProjectId.Size = new System.Drawing.Size(96, 21);
        this._cbProjectId.TabIndex = 3;
        this.toolTip1.SetToolTip(this._cbProjectId, "Select the Project Id for the Firemon\r\nplots you wish to export");
        // 
        // label2
        // 
        this.label2.AutoSize = true;
        this.label2.Location = new System.Drawing.Point(174, 70);
        this.label2.Name = "label2";
        this.label2.Size = new System.Drawing.Size(52, 13);
        this.label2.TabIndex = 4;
        this.label2.Text = "Project Id";
        // 
        // _txDB_Name
        // 
        this._txDB_Name.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                    | System.Windows.Forms.AnchorStyles.Right)));
        this._txDB_Name.Location = new System.Drawing.Point(116, 26);
        this._txDB_Name.Name = "_txDB_Name";
        this._txDB_Name.ReadOnly = true;
        this._txDB_Name.Size = new System.Drawing.Size(327, 20);
        this._txDB_Name.TabIndex = 5;
        // 
        // _chSeedling
        // 
        this._chSeedling.AutoSize = true;
        this._chSeedling.Location = new System.Drawing.Point(296, 88);
        this._chSeedling.Name = "_chSeedling";
        this._chSeedling.Size = new System.Drawing.Size(110, 17);
        this._chSeedling.TabIndex = 6;
        this._chSeedling.Text = "Include Seedlings";
        this.toolTip1.SetToolTip(this._chSeedling, "Check this box to inlcude seedling in output");
        this._chSeedling.UseVisualStyleBackColor = true;
        // 
        // _btRun
        // 
        this._btRun.Location = new System.Drawing.Point(177, 139);
        this._btRun.Name = "_btRun";
        this._btRun.Size = new System.Drawing.Size(80, 25);
        this._btRun.TabIndex = 7;
        this._btRun.Text = "Export Plots";
        this.toolTip1.SetToolTip(this._btRun, "Export the plots. This will also allow you\r\nto select the output file names you \r\n" +
                "wish to use. ");
        this._btRun.UseVisualStyleBackColor = true;
        this._btRun.Click += new System.EventHandler(this._btRun_Click);
        // 
        // _chDead
        // 
        this._chDead.AutoSize = true;
        this._chDead.Location = new System.Drawing.Point(422, 88);
        this._chDead.Name = "_chDead";
        this._chDead.Size = new System.Drawing.Size(120, 17);
        this._chDead.TabIndex = 8;
        this._chDead.Text = "Include Dead Trees";
        this.toolTip1.SetToolTip(this._chDead, resources.GetString("_chDead.ToolTip"));
        this._chDead.UseVisualStyleBackColor = true;
        // 
        // _btCloseDB
        // 
        this._btCloseDB.Location = new System.Drawing.Point(460, 23);
        this._btCloseDB.Name = "_btCloseDB";
        this._btCloseDB.Size = new System.Drawing.Size(92, 25);
        this._btCloseDB.TabIndex = 9;
        this._btCloseDB.Text = "Close Database";
        this.toolTip1.SetToolTip(this._btCloseDB, resources.GetString("_btCloseDB.ToolTip"));
        this._btCloseDB.UseVisualStyleBackColor = true;
        this._btCloseDB.Click += new System.EventHandler(this._btCloseDB_Click);
        // 
        // _btHelp
        // 
        this._btHelp.Location = new System.Drawing.Point(326, 139);
        this._btHelp.Name = "_btHelp";
        this._btHelp.Size = new System.Drawing.Size(60, 25);
        this._btHelp.TabIndex = 10;
        this._btHelp.Text = "Help";
        this.toolTip1.SetToolTip(this._btHelp, "Do not hit this button under penatly of law. \r\n");
        this._btHelp.UseVisualStyleBackColor = true;
        this._btHelp.Click += new System.EventHandler(this._btHelp_Click);
        // 
        // FM_Form
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(563, 191);
        this.Controls.Add(this._btHelp);
        this.Controls.Add(this._btCloseDB);
        this.Controls.Add(this._chDead);
        this.Controls.Add(this._btRun);
        this.Controls.Add(this._chSeedling);
        this.Controls.Add(this._txDB_Name);
        this.Controls.Add(this.label2);
        this.Controls.Add(this._cbProjectId);
        this.Controls.Add(this.label1);
        this.Controls.Add(this._cbRegId);
        this.Controls.Add(this._btOpen);
        this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
        this.Name = "FM_Form";
        this.Text = "FuelCalc -FIREMON Export ";
        this.Load += new System.EventHandler(this.FM_Form_Load);
        this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.FM_Form_FormClosing);
        this.ResumeLayout(false);
        this.PerformLayout();
    }
    #endregion

    #region
    // decalre properties

    public  Button _btOpen;
    public ComboBox _cbRegId;
    public Label label1;
    public ComboBox _cbProjectId;
    public Label label2;
    public TextBox _txDB_Name;
    public CheckBox _chSeedling;
    public Button _btRun;
    public ToolTip toolTip1;
    public  CheckBox _chDead;
    public  Button _btCloseDB;
    public Button _btHelp;
    public System.ComponentModel.IContainer components;
     #endregion
    // function
    #region
    public void _btOpen_Click(Object sender, EventArgs e)
    {
        OpenFileDialog ofd = new OpenFileDialog();
        ofd.Filter = "FireMon databases (*.mdb)|*.mdb|All files (*.*)|*.*";
        // Cancelling leaves any open database as it was; DB_Close runs only once a file has been
        // chosen.
        if (ofd.ShowDialog() != DialogResult.OK)
            return;
        // Only a failed open gives a message: a database with no registrations returns 0 and just
        // leaves the Reg Id list empty.
        if (DB_Open(ofd.FileName) < 0)
            MessageBox.Show("Can't open the database " + ofd.FileName + "\r\n" + s_FmErr, "FIREMON Export");
    }

    //**********************************************************************

    public void _cbRegId_SelectedIndexChanged(Object sender, EventArgs e)
    {
        // The projects of the chosen registration.
        _cbProjectId.Items.Clear();
        _cbProjectId.Text = "";
        // The project list is cleared before this check, so it never keeps the previous
        // registration's ids, even with no database open.
        if (fm_Conn == null)
            return;
        foreach (Object[] r in FM_Rows("SELECT ProjectID FROM Project WHERE RegID = ? ORDER BY ProjectID", _cbRegId.Text))
            _cbProjectId.Items.Add(Convert.ToString(r[0]));
        // Selecting the first project fills _cbProjectId.Text, the value _btRun_Click requires and
        // Export_Plots queries with.
        if (_cbProjectId.Items.Count > 0)
            _cbProjectId.SelectedIndex = 0;
    }

    //**********************************************************************

    public void _btCloseDB_Click(Object sender, EventArgs e)
    {
        DB_Close();
    }
    //**********************************************************************

    public void FM_Form_FormClosing(Object sender, FormClosingEventArgs e)
    {
        // Hide and cancel so the same instance, with its selections, can be shown again. The
        // user's close never disposes it.
        this.Hide();
        // Other close reasons, such as the application shutting down, are not cancelled, so the
        // form still closes then after being hidden.
        e.Cancel = e.CloseReason == CloseReason.UserClosing;
    }

    //**********************************************************************

    public void _btRun_Click(Object sender, EventArgs e)
    {
        // Only the text is checked, so a project id typed into the editable combo box passes as
        // long as a connection exists.
        if (fm_Conn == null || _cbProjectId.Text == "")
        {
            MessageBox.Show("Open a database and choose a Reg Id and a Project Id first", "FIREMON Export");
            return;
        }
        // The tree file is written beside the plot file, as <plot file>-Trees.csv.
        SaveFileDialog sfd = new SaveFileDialog();
        sfd.InitialDirectory = s_PrjPath;
        sfd.FileName = _cbProjectId.Text + ".csv";
        sfd.Filter = "Plot files (*.csv)|*.csv|All files (*.*)|*.*";
        if (sfd.ShowDialog() != DialogResult.OK)
            return;
        // The count is the number of plot rows written, whether or not any of them had trees or
        // seedlings.
        int i_N = Export_Plots(sfd.FileName);
        MessageBox.Show(i_N + " plots written to " + sfd.FileName + "\r\nTrees: " + sfd.FileName + "-Trees.csv", "FIREMON Export");
    }


      //**********************************************************************

    public void _btHelp_Click(Object sender , EventArgs e )
    {
        String s_FilePath;
        Help_Form form_help;    // instance of help form

        form_help= new Help_Form();

        // The help file must sit beside the executable and be RTF, or LoadFile throws. Each click
        // opens another help window.
        s_FilePath = Application.StartupPath;
        s_FilePath = s_FilePath + @"\" +  "FireMon-Help.rtf";   

        form_help.richTextBox1.LoadFile(s_FilePath);
        form_help.Show();

    }
   
 // **********************************************************************
    public void FM_Form_Load(object sender, EventArgs e)
    {

    }
    // **********************************************************************

    protected override void Dispose(bool disposing)
    {
        // components owns toolTip1, so disposing it takes the tool tips down with the form.
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    #endregion

}
