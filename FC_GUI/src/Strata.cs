// The strata averages window.
using System;
using System.Windows.Forms;

/// <summary>
/// The averages of the last batch's plots, one row per measure, pre and post treatment.
/// </summary>
public partial class Strata : System.Windows.Forms.Form
{
    public Strata()
    {
        InitializeComponent();
    }

    /// <summary>
    /// The grid has fixed Measure, Pre and Post columns. Numeric averages display as "0.###", so
    /// 1.23456 shows as 1.235 and 2.0 shows as 2.
    /// </summary>
    public DataGridView _dgStrata;
    public DataGridViewTextBoxColumn _dcMeasure;
    public DataGridViewTextBoxColumn _dcPre;
    public DataGridViewTextBoxColumn _dcPost;
    public Label _lbPlots;
    public System.ComponentModel.Container components;

    public void InitializeComponent()
    {
        this._dgStrata = new System.Windows.Forms.DataGridView();
        this._dcMeasure = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this._dcPre = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this._dcPost = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this._lbPlots = new System.Windows.Forms.Label();
        ((System.ComponentModel.ISupportInitialize)(this._dgStrata)).BeginInit();
        this.SuspendLayout();
        // 
        // _dgStrata
        // 
        this._dgStrata.AllowUserToAddRows = false;
        this._dgStrata.AllowUserToDeleteRows = false;
        this._dgStrata.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
        this._dgStrata.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this._dgStrata.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { this._dcMeasure, this._dcPre, this._dcPost });
        this._dgStrata.Location = new System.Drawing.Point(11, 34);
        this._dgStrata.Name = "_dgStrata";
        this._dgStrata.ReadOnly = true;
        this._dgStrata.RowHeadersVisible = false;
        this._dgStrata.RowTemplate.Height = 24;
        this._dgStrata.Size = new System.Drawing.Size(462, 392);
        this._dgStrata.TabIndex = 0;
        // 
        // _dcMeasure
        // 
        this._dcMeasure.HeaderText = "Measure";
        this._dcMeasure.Name = "_dcMeasure";
        this._dcMeasure.Width = 220;
        // 
        // _dcPre
        // 
        this._dcPre.DefaultCellStyle.Format = "0.###";
        this._dcPre.HeaderText = "Pre average";
        this._dcPre.Name = "_dcPre";
        this._dcPre.Width = 110;
        // 
        // _dcPost
        // 
        this._dcPost.DefaultCellStyle.Format = "0.###";
        this._dcPost.HeaderText = "Post average";
        this._dcPost.Name = "_dcPost";
        this._dcPost.Width = 110;
        // 
        // _lbPlots
        // 
        this._lbPlots.AutoSize = true;
        this._lbPlots.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this._lbPlots.Location = new System.Drawing.Point(12, 9);
        this._lbPlots.Name = "_lbPlots";
        this._lbPlots.Size = new System.Drawing.Size(120, 16);
        this._lbPlots.TabIndex = 1;
        this._lbPlots.Text = "No batch run yet";
        // 
        // Strata
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(484, 438);
        this.Controls.Add(this._lbPlots);
        this.Controls.Add(this._dgStrata);
        this.Name = "Strata";
        this.Text = "Strata Averages";
        this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.Strata_FormClosing);
        ((System.ComponentModel.ISupportInitialize)(this._dgStrata)).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    public void Strata_FormClosing(Object sender, FormClosingEventArgs e)
    {
        // Hidden, not closed, so the main window and the batch window keep their reference.
        this.Hide();
        // Only a close the user asks for is cancelled; an application exit or Windows shutdown
        // still closes and disposes the form.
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
