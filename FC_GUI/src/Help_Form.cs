// The help window: shows a help file or a report in richTextBox1. Made anew for each use, so
// a close frees it (no FormClosing hide).
public partial class Help_Form : System.Windows.Forms.Form
{
    /// <summary>
    /// Read-only and docked to fill the form; callers put the help text or report into it.
    /// </summary>
    public System.Windows.Forms.RichTextBox richTextBox1 = new System.Windows.Forms.RichTextBox();
    public System.ComponentModel.Container components;

    public Help_Form()
    {
        InitializeComponent();
    }

    public void InitializeComponent()
    {
        this.SuspendLayout();
        // 
        // richTextBox1
        // 
        this.richTextBox1.BackColor = System.Drawing.SystemColors.Info;
        this.richTextBox1.Dock = System.Windows.Forms.DockStyle.Fill;
        this.richTextBox1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.richTextBox1.Name = "richTextBox1";
        this.richTextBox1.ReadOnly = true;
        this.richTextBox1.TabIndex = 0;
        this.richTextBox1.Text = "";
        // 
        // Help_Form
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(640, 560);
        this.Controls.Add(this.richTextBox1);
        this.Name = "Help_Form";
        this.Text = "FuelCalc Help";
        this.ResumeLayout(false);
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
        // richTextBox1 sits in Controls, so base.Dispose frees it along with the form.
        base.Dispose(disposing);
    }
}
