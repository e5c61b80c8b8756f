// Issue 7 fills this file.
public partial class RPS_Wnd
{
    public int GrpGrid_Save(string s_Grp) { throw new System.NotImplementedException(); }
    public int GrpGrid_Load(string s_Grp) { throw new System.NotImplementedException(); }
    public int Delete() { throw new System.NotImplementedException(); }
    public int Menu_SaveAs() { throw new System.NotImplementedException(); }
    public void newGroupToolStripMenuItem_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
    public void duplicateGroupToolStripMenuItem_Click(object sender, System.EventArgs e) { throw new System.NotImplementedException(); }
}
public static unsafe partial class Module1
{
    public static int SMSt_Init() { return 1; }
    public static int GSt_Init() { return 1; }
}
