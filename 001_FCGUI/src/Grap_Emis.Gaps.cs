// Issue 6 fills this file.
public unsafe partial class Grap_Emis
{
    public int Set_FuelCalc(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public int SetEmiTot(FuelCalc* FC) { throw new System.NotImplementedException(); }
    public int Axis_Mngr() { throw new System.NotImplementedException(); }
    public void printToolStripMenuItem_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
}
public static unsafe partial class Module1
{
    public static float _AxisY_Interal(float f_Max) { throw new System.NotImplementedException(); }
}
