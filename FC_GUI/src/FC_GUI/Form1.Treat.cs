using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace FC_GUI
{
    public partial class Form1
    {
        /// <summary>
        /// The inputs of the thinning, pruning, piling and broadcast burn groups: check boxes, combo
        /// boxes and the text boxes that are not read-only, in the window's order.
        /// </summary>
        public List<Control> Treat_Controls()
        {
            List<Control> l = new List<Control>();
            foreach (Control c in Prj_Controls())
            {
                if (!(c is CheckBox || c is ComboBox || c is TextBox))
                    continue;
                for (Control p = c.Parent; p != null; p = p.Parent)
                    if (p == _gbThinning || p == _gbPrune || p == _gbPile || p == _gbBurn)
                    {
                        l.Add(c);
                        break;
                    }
            }
            return l;
        }

        /// <summary>
        /// Asks a name and keeps the treatment controls under it.
        /// </summary>
        public int TreatmentSave()
        {
            Txt_Wnd tw = new Txt_Wnd();
            tw.Text = "Save Treatment";
            tw.label1.Text = "Treatment Name";
            tw._txText.Text = _cbTreatment.Text;
            tw.ShowDialog();
            if (!tw.b_OK || tw.s_Text.Trim() == "")
                return 0;
            return TreatmentSave(tw.s_Text.Trim());
        }

        /// <summary>
        /// Stores the treatment controls as the named treatment, a new row or the one of that name.
        /// </summary>
        public int TreatmentSave(String s_Name)
        {
            DataGridView dg = opttt._dgvTreat;
            DataGridViewRow r = null;
            foreach (DataGridViewRow x in dg.Rows)
                if (!x.IsNewRow && Convert.ToString(x.Cells[0].Value) == s_Name)
                    r = x;
            opttt.b_Loading = true;
            if (r == null)
                r = dg.Rows[dg.Rows.Add()];
            r.Cells[0].Value = s_Name;
            foreach (Control c in Treat_Controls())
                r.Cells[c.Name].Value = Ctl_Get(c);
            opttt.b_Loading = false;
            opttt.Treat_Save();
            Treat_List();
            _cbTreatment.SelectedItem = s_Name;
            return 1;
        }

        /// <summary>
        /// Fills the treatment controls from the treatment chosen in _cbTreatment. Combo boxes go
        /// first, as their handlers fill boxes that the treatment also keeps.
        /// </summary>
        public int TreatmentRestore()
        {
            foreach (DataGridViewRow r in opttt._dgvTreat.Rows)
            {
                if (r.IsNewRow || Convert.ToString(r.Cells[0].Value) != _cbTreatment.Text)
                    continue;
                List<Control> l = Treat_Controls();
                l.Sort((a, b) => (b is ComboBox).CompareTo(a is ComboBox));
                foreach (Control c in l)
                {
                    Object o = r.Cells[c.Name].Value;
                    if (o != null)
                        Ctl_Set(c, o.ToString());
                }
                return 1;
            }
            return 0;
        }

        /// <summary>
        /// Lists the treatments in _cbTreatment, keeping the chosen one.
        /// </summary>
        public int Treat_List()
        {
            return Combo_FromGrid(_cbTreatment, opttt._dgvTreat);
        }

        /// <summary>
        /// Lists the retention priority sets in _cbRetPri, keeping the chosen one. With none chosen
        /// the trees keep the retention the grid holds.
        /// </summary>
        public int RetPri_List()
        {
            return Combo_FromGrid(_cbRetPri, opttt._dgvRetPri);
        }

        /// <summary>
        /// Puts the names of the grid's rows (column 0) in the combo, keeping the chosen one.
        /// </summary>
        public int Combo_FromGrid(ComboBox cb, DataGridView dg)
        {
            String s = cb.Text;
            cb.Items.Clear();
            foreach (DataGridViewRow r in dg.Rows)
                if (!r.IsNewRow)
                    cb.Items.Add(Convert.ToString(r.Cells[0].Value));
            if (cb.Items.Contains(s))
                cb.SelectedItem = s;
            return cb.Items.Count;
        }

        /// <summary>
        /// A tree's retention priority in the named set as 0-1 (priority / 99): the first row of the
        /// set's species group that holds the species and diameter, else the diameter class
        /// (2-inch classes, 30+ last). -1 when there is no such set or no number.
        /// </summary>
        public float RetPri_Lookup(string s_Set, string s_Species, float f_DBH)
        {
            foreach (DataGridViewRow r in opttt._dgvRetPri.Rows)
            {
                if (r.IsNewRow || Convert.ToString(r.Cells[0].Value) != s_Set)
                    continue;
                String s_Pri = null;
                String s_Grp = Convert.ToString(r.Cells[17].Value);
                foreach (String[] g in Module1.l_SpeGrp)
                {
                    float f_Min, f_Max;
                    if (s_Pri == null && g[0] == s_Grp && g[1] == s_Species
                        && float.TryParse(g[2], out f_Min) && float.TryParse(g[3], out f_Max)
                        && f_DBH >= f_Min && f_DBH < f_Max)
                        s_Pri = g[4];
                }
                if (s_Pri == null)
                    s_Pri = Convert.ToString(r.Cells[1 + Math.Min(15, Math.Max(0, (int)(f_DBH / 2f)))].Value);
                float f;
                if (!float.TryParse(s_Pri, out f))
                    return -1f;
                return f / 99f;
            }
            return -1f;
        }

        public void _btRetPriShow_Click(object sender, System.EventArgs e)
        {
            opttt.Show();
            opttt.BringToFront();
        }

        public void _btRetPriRefresh_Click(object sender, System.EventArgs e)
        {
            RetPri_List();
        }
    }
}
