// Issue 7 fills this file: the options window (treatments, retention priorities).
using System.Windows.Forms;
public partial class OptTT : Form
{
    public Button _btRetPri_Verify = new Button(), _btTreatVerify = new Button(), _btTreat_LoadDef = new Button(),
        _btRetPri_LoadDefaults = new Button(), _btHelp = new Button(), _btRPS = new Button(), _btReport = new Button();
    public DataGridView _dgvRetPri = new DataGridView();
    public DataGridViewComboBoxColumn _cbSpeGrp = new DataGridViewComboBoxColumn();
}
