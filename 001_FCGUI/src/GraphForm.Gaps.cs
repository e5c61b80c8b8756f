// Issue 5 fills this file.
public partial class GraphForm
{
    public unsafe int StandWatch_PrePost(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public void Print_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
}
