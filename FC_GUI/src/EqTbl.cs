/*
 * A fixed-size dialog that shows an equation table in a fourteen-column grid. The user can also
 * pick a sample species file to create. Clicking any grid cell passes its row and column indexes
 * straight to Reference, which fills the read-only rich text box below the grid. The hidden
 * Refresh button refills the grid through LoadGrid, and the Create button calls Create_SamSpe_ESD.
 * Closing by the user only hides the form, so one instance and its contents can be shown again.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.IO;
using System.Runtime.InteropServices;       // needed for dll commands
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Data.Odbc;


/// <summary>
/// this class deals with displaying the equation table 
/// </summary>
public partial class EqTbl : Form
{

	// this class deals with displaying the equation table 

    // constructor
    public EqTbl()
    {
        // Creates every control, adds the columns and wires all handlers, so the control fields
        // stay null until this runs.
        InitializeComponent();
    }

    //*************************************************
    // declare properties
    //*************************************************

    // declare objects and variables

    #region
 
    public String s_UserFolder;  // user's path; path of the csv files
  
    // Insert Controls  used by the menus and sub-forms
  
    public DataGridView _dgEqTbl;
    public  Button button1;
    public  Button _btClose;
     /// <summary>
     /// Read-only, so its text changes only through code, not through typing.
     /// </summary>
     internal RichTextBox _txReference;
    public  Label label1;
    public Label label2;
    public Label _lbSource;
    public Button _bt_CreSamSpe;
    public Label label3;
    /// <summary>
    /// Columns are added to the grid in this order, so Reference gets 0 for Num through 13 for
    /// MortEq. Reordering the grid's column list changes what each index means.
    /// </summary>
    public DataGridViewTextBoxColumn Num;
    public DataGridViewTextBoxColumn Species;
    public DataGridViewTextBoxColumn CommonName;
    public DataGridViewTextBoxColumn HardCon;
    /// <summary>
    /// Despite its name, this column is headed "CBD" and marks inclusion in canopy bulk density
    /// calculations.
    /// </summary>
    public DataGridViewTextBoxColumn IncludeHardWood;
    public DataGridViewTextBoxColumn Eq_Fol;
    public DataGridViewTextBoxColumn Twig;
    public DataGridViewTextBoxColumn Bra_1Inch;
    public DataGridViewTextBoxColumn Bra_3Inch;
    public DataGridViewTextBoxColumn Bra_3InchPlus;
    public DataGridViewTextBoxColumn VertDist;
    public DataGridViewTextBoxColumn CrnCls;
    public DataGridViewTextBoxColumn CrownArea;
    public DataGridViewTextBoxColumn MortEq;
    /// <summary>
    /// InitializeComponent never assigns this, so it stays null here and Dispose checks for that.
    /// </summary>
    public System.ComponentModel.Container components;

    #endregion

   
  

    //*************************************************
    // Methods
    //*************************************************

    // Methods
    #region
    public void InitializeComponent()
    {
        this._dgEqTbl = new System.Windows.Forms.DataGridView();
        this.button1 = new System.Windows.Forms.Button();
        this._btClose = new System.Windows.Forms.Button();
        this._txReference = new System.Windows.Forms.RichTextBox();
        this.label1 = new System.Windows.Forms.Label();
        this.label2 = new System.Windows.Forms.Label();
        this._lbSource = new System.Windows.Forms.Label();
        this._bt_CreSamSpe = new System.Windows.Forms.Button();
        this.label3 = new System.Windows.Forms.Label();
        this.Num = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.Species = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.CommonName = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.HardCon = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.IncludeHardWood = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.Eq_Fol = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.Twig = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.Bra_1Inch = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.Bra_3Inch = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.Bra_3InchPlus = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.VertDist = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.CrnCls = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.CrownArea = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.MortEq = new System.Windows.Forms.DataGridViewTextBoxColumn();
        ((System.ComponentModel.ISupportInitialize)(this._dgEqTbl)).BeginInit();
        this.SuspendLayout();
        // 
        // _dgEqTbl
        // 
        this._dgEqTbl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this._dgEqTbl.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Num,
            this.Species,
            this.CommonName,
            this.HardCon,
            this.IncludeHardWood,
            this.Eq_Fol,
            this.Twig,
            this.Bra_1Inch,
            this.Bra_3Inch,
            this.Bra_3InchPlus,
            this.VertDist,
            this.CrnCls,
            this.CrownArea,
            this.MortEq});
        this._dgEqTbl.Location = new System.Drawing.Point(11, 11);
        this._dgEqTbl.Margin = new System.Windows.Forms.Padding(2);
        this._dgEqTbl.Name = "_dgEqTbl";
        this._dgEqTbl.RowTemplate.Height = 24;
        this._dgEqTbl.Size = new System.Drawing.Size(916, 361);
        this._dgEqTbl.TabIndex = 0;
        this._dgEqTbl.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this._dgEqTbl_CellClick);
        // 
        // button1
        // 
        this.button1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
        this.button1.Location = new System.Drawing.Point(55, 488);
        this.button1.Margin = new System.Windows.Forms.Padding(2);
        this.button1.Name = "button1";
        this.button1.Size = new System.Drawing.Size(73, 32);
        this.button1.TabIndex = 1;
        this.button1.Text = "Refresh ";
        this.button1.UseVisualStyleBackColor = false;
        this.button1.Visible = false;
        this.button1.Click += new System.EventHandler(this.button1_Click);
        // 
        // _btClose
        // 
        this._btClose.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
        this._btClose.Location = new System.Drawing.Point(753, 482);
        this._btClose.Margin = new System.Windows.Forms.Padding(2);
        this._btClose.Name = "_btClose";
        this._btClose.Size = new System.Drawing.Size(70, 29);
        this._btClose.TabIndex = 2;
        this._btClose.Text = "Close ";
        this._btClose.UseVisualStyleBackColor = false;
        this._btClose.Visible = false;
        this._btClose.Click += new System.EventHandler(this._btClose_Click);
        // 
        // _txReference
        // 
        this._txReference.BackColor = System.Drawing.SystemColors.Info;
        this._txReference.Font = new System.Drawing.Font("Microsoft Sans Serif", 10.2F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this._txReference.Location = new System.Drawing.Point(204, 432);
        this._txReference.Margin = new System.Windows.Forms.Padding(2);
        this._txReference.Name = "_txReference";
        this._txReference.ReadOnly = true;
        this._txReference.Size = new System.Drawing.Size(528, 88);
        this._txReference.TabIndex = 4;
        this._txReference.Text = "";
        // 
        // label1
        // 
        this.label1.AutoSize = true;
        this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.label1.Location = new System.Drawing.Point(358, 375);
        this.label1.Name = "label1";
        this.label1.Size = new System.Drawing.Size(242, 16);
        this.label1.TabIndex = 5;
        this.label1.Text = "click a fuel component in the above grid";
        // 
        // label2
        // 
        this.label2.AutoSize = true;
        this.label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.label2.Location = new System.Drawing.Point(316, 407);
        this.label2.Name = "label2";
        this.label2.Size = new System.Drawing.Size(320, 18);
        this.label2.TabIndex = 6;
        this.label2.Text = "Fuel Component Biomass Scientific Reference ";
        this.label2.Click += new System.EventHandler(this.label2_Click);
        // 
        // _lbSource
        // 
        this._lbSource.AutoSize = true;
        this._lbSource.Font = new System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this._lbSource.Location = new System.Drawing.Point(12, 531);
        this._lbSource.Name = "_lbSource";
        this._lbSource.Size = new System.Drawing.Size(224, 18);
        this._lbSource.TabIndex = 7;
        this._lbSource.Text = "Source - to be filled in by progam";
        // 
        // _bt_CreSamSpe
        // 
        this._bt_CreSamSpe.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
        this._bt_CreSamSpe.Location = new System.Drawing.Point(44, 430);
        this._bt_CreSamSpe.Margin = new System.Windows.Forms.Padding(2);
        this._bt_CreSamSpe.Name = "_bt_CreSamSpe";
        this._bt_CreSamSpe.Size = new System.Drawing.Size(70, 29);
        this._bt_CreSamSpe.TabIndex = 8;
        this._bt_CreSamSpe.Text = "Create";
        this._bt_CreSamSpe.UseVisualStyleBackColor = false;
        this._bt_CreSamSpe.Click += new System.EventHandler(this._bt_CreSamSpe_Click);
        // 
        // label3
        // 
        this.label3.AutoSize = true;
        this.label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.label3.Location = new System.Drawing.Point(12, 407);
        this.label3.Name = "label3";
        this.label3.Size = new System.Drawing.Size(133, 16);
        this.label3.TabIndex = 9;
        this.label3.Text = "Sample Species File";
        // 
        // Num
        // 
        this.Num.HeaderText = "Num";
        this.Num.Name = "Num";
        this.Num.ReadOnly = true;
        this.Num.ToolTipText = "ordering number";
        this.Num.Width = 40;
        // 
        // Species
        // 
        this.Species.HeaderText = "Species";
        this.Species.Name = "Species";
        this.Species.ReadOnly = true;
        this.Species.Width = 70;
        // 
        // CommonName
        // 
        this.CommonName.HeaderText = "Common Name";
        this.CommonName.Name = "CommonName";
        this.CommonName.ReadOnly = true;
        this.CommonName.Width = 150;
        // 
        // HardCon
        // 
        this.HardCon.HeaderText = "C/H";
        this.HardCon.Name = "HardCon";
        this.HardCon.ReadOnly = true;
        this.HardCon.ToolTipText = "Conifer or Hardwood";
        this.HardCon.Width = 50;
        // 
        // IncludeHardWood
        // 
        this.IncludeHardWood.HeaderText = "CBD";
        this.IncludeHardWood.Name = "IncludeHardWood";
        this.IncludeHardWood.ReadOnly = true;
        this.IncludeHardWood.Resizable = System.Windows.Forms.DataGridViewTriState.True;
        this.IncludeHardWood.ToolTipText = "Included in Canopy Bulk Density Calculations - CBD, CBH & SH";
        this.IncludeHardWood.Width = 40;
        // 
        // Eq_Fol
        // 
        this.Eq_Fol.HeaderText = "Foliage";
        this.Eq_Fol.Name = "Eq_Fol";
        this.Eq_Fol.ReadOnly = true;
        this.Eq_Fol.Width = 60;
        // 
        // Twig
        // 
        this.Twig.HeaderText = "0-1/4";
        this.Twig.Name = "Twig";
        this.Twig.ReadOnly = true;
        this.Twig.ToolTipText = "Twig 0 - 1/4 inch ";
        this.Twig.Width = 60;
        // 
        // Bra_1Inch
        // 
        this.Bra_1Inch.HeaderText = "1/4 -1 ";
        this.Bra_1Inch.Name = "Bra_1Inch";
        this.Bra_1Inch.ReadOnly = true;
        this.Bra_1Inch.ToolTipText = "1/4 - 1 inch branch wood";
        this.Bra_1Inch.Width = 62;
        // 
        // Bra_3Inch
        // 
        this.Bra_3Inch.HeaderText = "1 - 3 ";
        this.Bra_3Inch.Name = "Bra_3Inch";
        this.Bra_3Inch.ReadOnly = true;
        this.Bra_3Inch.ToolTipText = "1 - 3 inch branch wood ";
        this.Bra_3Inch.Width = 56;
        // 
        // Bra_3InchPlus
        // 
        this.Bra_3InchPlus.HeaderText = "3 + ";
        this.Bra_3InchPlus.Name = "Bra_3InchPlus";
        this.Bra_3InchPlus.ReadOnly = true;
        this.Bra_3InchPlus.ToolTipText = "3 plus inch branch wood ";
        this.Bra_3InchPlus.Width = 56;
        // 
        // VertDist
        // 
        this.VertDist.HeaderText = "Vert Dist";
        this.VertDist.Name = "VertDist";
        this.VertDist.ReadOnly = true;
        this.VertDist.ToolTipText = "Vertical Distribution";
        this.VertDist.Width = 56;
        // 
        // CrnCls
        // 
        this.CrnCls.HeaderText = "Crown Reduction";
        this.CrnCls.Name = "CrnCls";
        this.CrnCls.ReadOnly = true;
        this.CrnCls.ToolTipText = "Crown Class Reduction ";
        this.CrnCls.Width = 56;
        // 
        // CrownArea
        // 
        this.CrownArea.HeaderText = "Crown Area";
        this.CrownArea.Name = "CrownArea";
        this.CrownArea.ReadOnly = true;
        this.CrownArea.ToolTipText = "Crown Area ";
        this.CrownArea.Width = 56;
        // 
        // MortEq
        // 
        this.MortEq.HeaderText = "Mort Eq";
        this.MortEq.Name = "MortEq";
        this.MortEq.ToolTipText = "Mortality Code - FOFEM Species Code";
        this.MortEq.Width = 60;
        // 
        // EqTbl
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(192)))));
        this.ClientSize = new System.Drawing.Size(937, 561);
        this.Controls.Add(this.label3);
        this.Controls.Add(this._bt_CreSamSpe);
        this.Controls.Add(this._lbSource);
        this.Controls.Add(this.label2);
        this.Controls.Add(this.label1);
        this.Controls.Add(this._txReference);
        this.Controls.Add(this._btClose);
        this.Controls.Add(this.button1);
        this.Controls.Add(this._dgEqTbl);
        this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
        this.Margin = new System.Windows.Forms.Padding(2);
        this.Name = "EqTbl";
        this.Text = "Equation Reference Table";
        this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.EqTbl_FormClosing);
        ((System.ComponentModel.ISupportInitialize)(this._dgEqTbl)).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();

    }
    //**********************************************************************

    public void button1_Click(Object sender, EventArgs e)
    {
       
        // Refills the grid. The button starts hidden.
        LoadGrid();
    }
    //**********************************************************************
    public void _btClose_Click(Object sender, EventArgs e)
    {
        // Hides rather than closes, like FormClosing, so the instance stays reusable.
        this.Hide();
    }

    //**********************************************************************

    public void _dgEqTbl_CellClick(Object sender, DataGridViewCellEventArgs e)
    {
        int i_Col;                      // column number
        // RowIndex is -1 when a column header is clicked, and ColumnIndex is -1 for the row
        // header. Both reach Reference unchanged.
        int i_Row = e.RowIndex;         // row number

        i_Col = e.ColumnIndex;

        Reference(i_Row, i_Col);

    }
    //**********************************************************************

    public void label2_Click(Object sender, EventArgs e)
    {

    }
    //**********************************************************************
    public void EqTbl_FormClosing(Object sender, FormClosingEventArgs e)
    {
        // Hide and cancel so the grid and the shown reference are kept for the next showing. The
        // user's close never disposes the form.
        this.Hide();
        // Only a close by the user is cancelled; for other reasons, such as the application
        // exiting, Cancel stays false and the form really closes.
        e.Cancel = e.CloseReason == CloseReason.UserClosing;
    }

    //**********************************************************************

    public void _bt_CreSamSpe_Click(Object sender, EventArgs e)
    {
        Create_SamSpe_ESD();
    }
    //**********************************************************************

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
        // Runs whether or not components was null, so the form's own controls and handle are still
        // released.
        base.Dispose(disposing);
    }
    #endregion



}
