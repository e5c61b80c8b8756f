// Issue 9 fills this file: the strata averages window.
public partial class Strata : System.Windows.Forms.Form
{
    public System.Windows.Forms.DataGridView _dgStrata = new System.Windows.Forms.DataGridView();
}
