// Issue 9 fills this file.
using static Module1;
namespace FC_GUI
{
    public partial class SumRep_Form
    {
        public SumRep_Form() { InitializeComponent(); ButtonState_Ready(); InitAvg(); }
        public void _bt_Run_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void _bt_Continue_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void _bt_ErrFilOpen_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void SumRep_Form_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e) { Hide(); e.Cancel = true; }
        public unsafe int Put_EmiColHea(FuelCalc* fc, bool b_EmiCod) { throw new System.NotImplementedException(); }
        public unsafe int Put_EmiExp(FuelCalc* fc, sbyte* cr_Plot) { throw new System.NotImplementedException(); }
        public unsafe int Put_EmiDef(FuelCalc* fc, sbyte* cr_Plot) { throw new System.NotImplementedException(); }
    }
}
public unsafe struct c_FBC
{
    public int i_EmiCalc;
    public float r_CANOPYPct;
}
public static unsafe partial class Module1
{
    public static void* cwm(c_FBC* fbc, uint i_Flag) { if ((i_Flag & 1u) == 0) return fbc; delete(fbc); return null; }
}
