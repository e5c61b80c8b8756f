// Issue 9 fills this file.
namespace FC_GUI
{
    public partial class Form1
    {
        public int SumRep_Init() { throw new System.NotImplementedException(); }
    }
}
