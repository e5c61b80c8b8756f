public partial class FM_Form
{
    /// <summary>
    /// The export window as the main window makes it: seedlings and dead trees included when 1,
    /// and held by the colour window.
    /// </summary>
    public FM_Form(int iS_Seedling, int iS_Dead, FC_GUI.Form1 form1) : this()
    {
        _chSeedling.Checked = iS_Seedling == 1;
        _chDead.Checked = iS_Dead == 1;
        form1.cf.fm = this;
    }
}
