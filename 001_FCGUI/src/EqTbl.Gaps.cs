// Issue 10 fills this file.
public partial class EqTbl
{
    public int LoadGrid() { throw new System.NotImplementedException(); }
    public int Reference(int i_Row, int i_Col) { throw new System.NotImplementedException(); }
    public int Create_SamSpe_ESD() { throw new System.NotImplementedException(); }
}
