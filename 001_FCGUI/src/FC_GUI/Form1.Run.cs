// Issue 5 fills this file.
namespace FC_GUI
{
    public partial class Form1
    {
        public int Run_FC_Sub() { throw new System.NotImplementedException(); }
        public int RetPri_ApplyToTreeGrid() { throw new System.NotImplementedException(); }
        public int ShowThreshold() { throw new System.NotImplementedException(); }
    }
}
