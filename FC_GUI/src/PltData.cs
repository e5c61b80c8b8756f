/*
 * Shows a table of plots in a read-only grid, with a label giving the file name and row count. A
 * close the user asks for only hides the window, so the same instance can be refilled and shown
 * again.
 */
using System;
using System.Data;
using System.Windows.Forms;

/// <summary>
/// The plot data window: the plots of the loaded plot file, one row each, read only.
/// </summary>
public partial class PltData : Form
{
    public PltData()
    {
        InitializeComponent();
    }

    public DataGridView _dgPlots;
    public Label _lbFile;
    public System.ComponentModel.Container components;

    public void InitializeComponent()
    {
        this._dgPlots = new System.Windows.Forms.DataGridView();
        this._lbFile = new System.Windows.Forms.Label();
        ((System.ComponentModel.ISupportInitialize)(this._dgPlots)).BeginInit();
        this.SuspendLayout();
        // 
        // _dgPlots
        // 
        this._dgPlots.AllowUserToAddRows = false;
        this._dgPlots.AllowUserToDeleteRows = false;
        this._dgPlots.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
        this._dgPlots.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this._dgPlots.Location = new System.Drawing.Point(11, 34);
        this._dgPlots.Name = "_dgPlots";
        this._dgPlots.ReadOnly = true;
        this._dgPlots.RowTemplate.Height = 24;
        this._dgPlots.Size = new System.Drawing.Size(916, 420);
        this._dgPlots.TabIndex = 0;
        // 
        // _lbFile
        // 
        this._lbFile.AutoSize = true;
        this._lbFile.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this._lbFile.Location = new System.Drawing.Point(12, 9);
        this._lbFile.Name = "_lbFile";
        this._lbFile.Size = new System.Drawing.Size(120, 16);
        this._lbFile.TabIndex = 1;
        this._lbFile.Text = "No plot file loaded";
        // 
        // PltData
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(192)))));
        this.ClientSize = new System.Drawing.Size(937, 466);
        this.Controls.Add(this._lbFile);
        this.Controls.Add(this._dgPlots);
        this.Name = "PltData";
        this.Text = "Plot Data";
        this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.PltData_FormClosing);
        ((System.ComponentModel.ISupportInitialize)(this._dgPlots)).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    /// <summary>
    /// Refills the grid with the plot table's columns and rows; the label names the file.
    /// </summary>
    public int Put_Plots(DataTable dt, String s_FN)
    {
        // Columns are cleared as well as rows, so a table with a different layout replaces the old
        // one. For example, 3 rows from plots.csv give the label "plots.csv  (3 plots)" and a
        // return value of 3.
        _dgPlots.Rows.Clear();
        _dgPlots.Columns.Clear();
        foreach (DataColumn dc in dt.Columns)
            _dgPlots.Columns.Add(dc.ColumnName, dc.ColumnName);
        foreach (DataRow dr in dt.Rows)
            _dgPlots.Rows.Add(dr.ItemArray);
        _lbFile.Text = s_FN + "  (" + dt.Rows.Count + " plots)";
        return dt.Rows.Count;
    }

    public void PltData_FormClosing(Object sender, FormClosingEventArgs e)
    {
        // Hidden, not closed, so the main window's reference stays usable.
        this.Hide();
        // Other close reasons, such as the application exiting or Windows shutting down, are not
        // cancelled, so the form still closes.
        e.Cancel = e.CloseReason == CloseReason.UserClosing;
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }
}
