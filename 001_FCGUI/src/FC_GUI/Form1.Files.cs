// Issue 8 fills this file: plot, tree and project files.
namespace FC_GUI
{
    public partial class Form1
    {
        public void inputFFIToolStripMenuItem_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void inputStandardToolStripMenuItem_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void inputFCDToolStripMenuItem_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void _cmPlots_SelectedIndexChanged(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void Plot_CSV_DataOnly_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void Plot_CSV_DataHeading_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void Plot_CSV_DataHeadDesc_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void Tree_CSV_DataOnly_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void Tree_CSV_DataHead_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void Tree_CSV_DataHeadDesc_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void newProjectToolStripMenuItem_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void openToolStripMenuItem_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void saveToolStripMenuItem_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void saveAsProjectToolStripMenuItem_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
        public void exitToolStripMenuItem_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
    }
}
