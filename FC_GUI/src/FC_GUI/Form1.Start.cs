using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;

namespace FC_GUI
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// The program's revision, shown in the title.
        /// </summary>
        public const String Form_Main_Rev = "Rev 1.0";

        /// <summary>
        /// Fills a new user folder with the program's data files (the folder Data beside the exe).
        /// </summary>
        public int CSF_Mngr(String s_Folder)
        {
            String s_Data = Application.StartupPath + "\\" + "Data";
            if (!Directory.Exists(s_Data))
                return 0;
            foreach (String s_FN in Directory.GetFiles(s_Data))
                File.Copy(s_FN, Path.Combine(s_Folder, Path.GetFileName(s_FN)), true);
            return 1;
        }

        /// <summary>
        /// Creates the sub-windows, hands each the references its code reads, registers the Nexus
        /// library and restores the inputs kept in FuelCalc.ini.
        /// </summary>
        public int Show_Form()
        {
            graphForm = new GraphForm();
            grap_emis = new Grap_Emis();
            opttt = new OptTT();
            Module1.s_UserFolder = s_UserFolder;
            rps = new RPS_Wnd();
            pltdata = new PltData();
            eqtbl = new EqTbl();
            strata = new Strata();
            srf = new SumRep_Form();
            clb_wnd = new CLB_Wnd();

            eqtbl.s_UserFolder = s_UserFolder;
            rps._dgvRetPri = opttt._dgvRetPri;
            rps._cbSpeGrp = opttt._cbSpeGrp;
            opttt.form1 = this;
            opttt.rps = rps;
            rps.GrpLisBox_OptTT();
            opttt.Init();

            srf.strata = strata;
            srf.form1 = this;
            srf._dgStrata = strata._dgStrata;
            srf.nex_frm = nex_frm;
            srf._btRefresh = _bt_SumRepUpdate;
            srf.s_UserFolder = s_UserFolder;

            cf.form1 = this;
            cf.graphForm = graphForm;
            cf.grap_emis = grap_emis;
            cf.opttt = opttt;
            cf.strata = strata;
            cf.eqtbl = eqtbl;
            cf.rps = rps;
            cf._chCBD = _chCBD;
            cf._btRun = _btRun;
            cf._btSaveTreatment = _btSaveTreatment;
            cf._btRetPriShow = _btRetPriShow;
            cf._btSumRepUpd = _bt_SumRepUpdate;
            cf._gb_TimberVolume = _gb_TimberVolume;

            iS_NexReg = Nex_RegDLL();
            Emis_Init();
            RestoreIniPrj();
            iS_Init = 1;
            return 1;
        }

        /// <summary>
        /// Every control inside the window, in the window's order.
        /// </summary>
        public List<Control> All_Controls()
        {
            List<Control> l = new List<Control>();
            Stack<Control> st = new Stack<Control>();
            st.Push(this);
            while (st.Count > 0)
            {
                Control c = st.Pop();
                for (int i = c.Controls.Count - 1; i >= 0; i--)
                    st.Push(c.Controls[i]);
                if (c != this)
                    l.Add(c);
            }
            return l;
        }

        /// <summary>
        /// The input controls a project keeps: text and combo boxes, check and radio buttons and the
        /// slash precision, by name, in the window's order.
        /// </summary>
        public List<Control> Prj_Controls()
        {
            List<Control> l = new List<Control>();
            foreach (Control c in All_Controls())
            {
                if (c.Name == "" || c == _txHelpWnd || c == _txPrjFilNam)
                    continue;
                if ((c is TextBox && !((TextBox)c).ReadOnly) || c is ComboBox || c is CheckBox
                    || c is RadioButton || c is NumericUpDown)
                    l.Add(c);
            }
            return l;
        }

        /// <summary>
        /// An input control's value as text: "1"/"0" for check and radio buttons, else its text.
        /// </summary>
        public static String Ctl_Get(Control c)
        {
            if (c is CheckBox) return ((CheckBox)c).Checked ? "1" : "0";
            if (c is RadioButton) return ((RadioButton)c).Checked ? "1" : "0";
            if (c is NumericUpDown) return ((NumericUpDown)c).Value.ToString();
            return c.Text;
        }

        /// <summary>
        /// Sets an input control from the text Ctl_Get gives.
        /// </summary>
        public static void Ctl_Set(Control c, String s)
        {
            if (c is CheckBox) ((CheckBox)c).Checked = s == "1";
            else if (c is RadioButton) ((RadioButton)c).Checked = s == "1";
            else if (c is NumericUpDown) ((NumericUpDown)c).Value = Convert.ToDecimal(s);
            else c.Text = s;
        }

        /// <summary>
        /// Writes the inputs as Name=value lines, then the tree grid's input cells as Tree=... lines.
        /// </summary>
        public int Prj_Write(String s_FN, Dictionary<String, String> d_Extra)
        {
            List<String> l = new List<String>();
            foreach (Control c in Prj_Controls())
                l.Add(c.Name + "=" + Ctl_Get(c));
            foreach (DataGridViewRow r in dataGridView1.Rows)
            {
                if (r.IsNewRow) continue;
                String[] s_Cells = new String[10];
                for (int i = 0; i < 10; i++)
                    s_Cells[i] = Convert.ToString(r.Cells[i].Value);
                l.Add("Tree=" + String.Join(",", s_Cells));
            }
            if (d_Extra != null)
                foreach (KeyValuePair<String, String> kv in d_Extra)
                    l.Add(kv.Key + "=" + kv.Value);
            File.WriteAllLines(s_FN, l.ToArray());
            return 1;
        }

        /// <summary>
        /// Restores the inputs written by Prj_Write; unknown names are passed over. Returns the
        /// lines as a table of name and value (the last of each name).
        /// </summary>
        public Dictionary<String, String> Prj_Read(String s_FN)
        {
            Dictionary<String, String> d = new Dictionary<String, String>();
            if (!File.Exists(s_FN))
                return d;
            List<String> l_Trees = new List<String>();
            foreach (String s_Line in File.ReadAllLines(s_FN))
            {
                int i = s_Line.IndexOf('=');
                if (i < 1) continue;
                String s_Key = s_Line.Substring(0, i);
                if (s_Key == "Tree") l_Trees.Add(s_Line.Substring(i + 1));
                else d[s_Key] = s_Line.Substring(i + 1);
            }
            foreach (Control c in Prj_Controls())
            {
                String s;
                if (d.TryGetValue(c.Name, out s))
                    Ctl_Set(c, s);
            }
            dataGridView1.Rows.Clear();
            foreach (String s_Tree in l_Trees)
                dataGridView1.Rows.Add(s_Tree.Split(','));
            return d;
        }

        /// <summary>
        /// Keeps the inputs, the plot file name and the last project in FuelCalc.ini of the user
        /// folder, with the colour scheme lines the colour window wrote.
        /// </summary>
        public int SaveIniPrj()
        {
            String s_Ini = s_UserFolder + "\\" + "FuelCalc.ini";
            Dictionary<String, String> d = new Dictionary<String, String>();
            d["PlotFile"] = _txPltFilNam.Text;
            d["ProjectFile"] = _txPrjFilNam.Text;
            if (File.Exists(s_Ini))
                foreach (String s_Line in File.ReadAllLines(s_Ini))
                    if (s_Line.StartsWith("Color"))
                        d[s_Line.Substring(0, s_Line.IndexOf('='))] = s_Line.Substring(s_Line.IndexOf('=') + 1);
            return Prj_Write(s_Ini, d);
        }

        public int RestoreIniPrj()
        {
            Dictionary<String, String> d = Prj_Restore(s_UserFolder + "\\" + "FuelCalc.ini");
            String s;
            if (d.TryGetValue("ProjectFile", out s)) _txPrjFilNam.Text = s;
            if (d.TryGetValue("Color", out s)) cf.i_Scheme = Convert.ToInt32(s);
            if (d.TryGetValue("ColorARGB", out s)) cf.c_Custom = Color_FromVal(Convert.ToInt32(s));
            return 1;
        }
    }
}
