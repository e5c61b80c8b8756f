// Issue 10 fills this file: the report sections window.
public partial class CLB_Wnd : System.Windows.Forms.Form
{
}
