// Issue 6 fills this file: the crown fire scenario block and its window.
public unsafe struct d_FcNES
{
    public float f_Dummy;
}
public unsafe partial class Nex_Frm : System.Windows.Forms.Form
{
    public d_FcNES* a_FcNES;
    public Nex_Frm(d_FcNES* a) { a_FcNES = a; }
}
