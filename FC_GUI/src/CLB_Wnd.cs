// The report sections window: the plot summary (Form1.Rep_Stream) writes the checked sections.
public partial class CLB_Wnd : System.Windows.Forms.Form
{
    // Sections of the plot summary, in the report's order; Rep_Stream asks by index.
    public static readonly string[] sr_Sections = {
        "Plot", "Inputs and Treatments", "Pre and Post Loads", "Slash", "Piles", "Consumption",
        "Stand Measures", "Timber", "Fuel Models", "Crown Fire Indexes" };

    public System.Windows.Forms.CheckedListBox _clbSections;
    public System.Windows.Forms.Label label1;
    public System.Windows.Forms.Button _btClose;
    public System.ComponentModel.Container components;

    public CLB_Wnd()
    {
        InitializeComponent();
        // Every section is added checked in sr_Sections order, so list index i stays
        // sr_Sections[i], the index Rep_Stream asks by.
        for (int i = 0; i < sr_Sections.Length; i++)
            _clbSections.Items.Add(sr_Sections[i], true);
    }

    public void InitializeComponent()
    {
        this._clbSections = new System.Windows.Forms.CheckedListBox();
        this.label1 = new System.Windows.Forms.Label();
        this._btClose = new System.Windows.Forms.Button();
        this.SuspendLayout();
        // 
        // _clbSections
        // 
        this._clbSections.CheckOnClick = true;
        this._clbSections.Location = new System.Drawing.Point(12, 32);
        this._clbSections.Name = "_clbSections";
        this._clbSections.Size = new System.Drawing.Size(220, 184);
        this._clbSections.TabIndex = 0;
        // 
        // label1
        // 
        this.label1.AutoSize = true;
        this.label1.Location = new System.Drawing.Point(12, 10);
        this.label1.Name = "label1";
        this.label1.TabIndex = 1;
        this.label1.Text = "Sections of the plot summary report";
        // 
        // _btClose
        // 
        this._btClose.Location = new System.Drawing.Point(84, 226);
        this._btClose.Name = "_btClose";
        this._btClose.Size = new System.Drawing.Size(75, 28);
        this._btClose.TabIndex = 2;
        this._btClose.Text = "Close";
        this._btClose.UseVisualStyleBackColor = true;
        this._btClose.Click += new System.EventHandler(this._btClose_Click);
        // 
        // CLB_Wnd
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(244, 266);
        this.Controls.Add(this._btClose);
        this.Controls.Add(this.label1);
        this.Controls.Add(this._clbSections);
        this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
        this.Name = "CLB_Wnd";
        this.Text = "Report Sections";
        this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.CLB_Wnd_FormClosing);
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    public void _btClose_Click(object sender, System.EventArgs e)
    {
        // The Close button only hides, so the form object and its check states remain for later
        // showings.
        this.Hide();
    }

    public void CLB_Wnd_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
    {
        // Hide and cancel so the checked sections stay for the next report.
        this.Hide();
        // Only a user close is cancelled; closes for other reasons, such as application exit or
        // shutdown, still go ahead.
        e.Cancel = e.CloseReason == System.Windows.Forms.CloseReason.UserClosing;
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
