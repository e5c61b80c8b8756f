// Issue 10 fills this file: the help window.
public partial class Help_Form : System.Windows.Forms.Form
{
    public System.Windows.Forms.RichTextBox richTextBox1 = new System.Windows.Forms.RichTextBox();
}
