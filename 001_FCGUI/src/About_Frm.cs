// Issue 10 fills this file: the about window.
public partial class About_Frm : System.Windows.Forms.Form
{
}
