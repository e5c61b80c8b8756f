// Issue 8 fills this file: the plot data window.
public partial class PltData : System.Windows.Forms.Form
{
}
