// Issue 10 fills this file.
namespace FC_GUI
{
    public partial class Form1
    {
        public int Rep_Stream() { throw new System.NotImplementedException(); }
        public int Rep_Emissions() { throw new System.NotImplementedException(); }
        public int Rep_EmissionsCSV_Def() { throw new System.NotImplementedException(); }
        public int Rep_EmissionsCSV_Exp() { throw new System.NotImplementedException(); }
    }
}
