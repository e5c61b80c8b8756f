// The about window: program name and revision.
public partial class About_Frm : System.Windows.Forms.Form
{
    public System.Windows.Forms.Label _lbName;
    public System.Windows.Forms.Label _lbRev;
    public System.Windows.Forms.Label label1;
    public System.Windows.Forms.Button _btOK;
    public System.ComponentModel.Container components;

    public About_Frm()
    {
        InitializeComponent();
        // The designer text "Rev" is replaced by Form1.Form_Main_Rev, which must come after
        // InitializeComponent creates the label.
        this._lbRev.Text = FC_GUI.Form1.Form_Main_Rev;
    }

    public void InitializeComponent()
    {
        this._lbName = new System.Windows.Forms.Label();
        this._lbRev = new System.Windows.Forms.Label();
        this.label1 = new System.Windows.Forms.Label();
        this._btOK = new System.Windows.Forms.Button();
        this.SuspendLayout();
        // 
        // _lbName
        // 
        this._lbName.AutoSize = true;
        this._lbName.Font = new System.Drawing.Font("Microsoft Sans Serif", 16F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this._lbName.Location = new System.Drawing.Point(24, 20);
        this._lbName.Name = "_lbName";
        this._lbName.TabIndex = 0;
        this._lbName.Text = "FuelCalc";
        // 
        // _lbRev
        // 
        this._lbRev.AutoSize = true;
        this._lbRev.Font = new System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this._lbRev.Location = new System.Drawing.Point(26, 58);
        this._lbRev.Name = "_lbRev";
        this._lbRev.TabIndex = 1;
        this._lbRev.Text = "Rev";
        // 
        // label1
        // 
        this.label1.Location = new System.Drawing.Point(26, 88);
        this.label1.Name = "label1";
        this.label1.Size = new System.Drawing.Size(280, 40);
        this.label1.TabIndex = 2;
        this.label1.Text = "Forest fuel treatment calculator: thinning, pruning, piling and broadcast burn.";
        // 
        // _btOK
        // 
        this._btOK.Location = new System.Drawing.Point(120, 140);
        this._btOK.Name = "_btOK";
        this._btOK.Size = new System.Drawing.Size(75, 28);
        this._btOK.TabIndex = 3;
        this._btOK.Text = "OK";
        this._btOK.UseVisualStyleBackColor = true;
        this._btOK.Click += new System.EventHandler(this._btOK_Click);
        // 
        // About_Frm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(320, 185);
        this.Controls.Add(this._btOK);
        this.Controls.Add(this.label1);
        this.Controls.Add(this._lbRev);
        this.Controls.Add(this._lbName);
        this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
        this.MaximizeBox = false;
        this.MinimizeBox = false;
        this.Name = "About_Frm";
        this.Text = "About FuelCalc";
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    public void _btOK_Click(object sender, System.EventArgs e)
    {
        // A new window is made for each showing (aboutToolStripMenuItem_Click), so OK closes it.
        Close();
    }

    protected override void Dispose(bool disposing)
    {
        // InitializeComponent leaves components unset, so this test skips it and only the base
        // disposal runs.
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }
}
