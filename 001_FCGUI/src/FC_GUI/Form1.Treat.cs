// Issue 7 fills this file.
namespace FC_GUI
{
    public partial class Form1
    {
        public int TreatmentSave() { throw new System.NotImplementedException(); }
        public int TreatmentRestore() { throw new System.NotImplementedException(); }
        public void _btRetPriShow_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void _btRetPriRefresh_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
    }
}
