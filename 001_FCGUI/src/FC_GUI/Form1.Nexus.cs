// Issue 6 fills this file.
namespace FC_GUI
{
    public partial class Form1
    {
        unsafe public d_FcNES* FcNES_New() { return (d_FcNES*)Module1.@new((uint)sizeof(d_FcNES)); }
    }
}
