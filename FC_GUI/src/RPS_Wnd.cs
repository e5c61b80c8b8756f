using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Runtime.InteropServices;

public partial class RPS_Wnd : Form
{
    public DataGridViewComboBoxColumn _cbSpeGrp;
    public Label label16;
    public ComboBox _cbGrpNam;
    public MenuStrip _msFile;
    public ToolStripMenuItem fileToolStripMenuItem;
    public ToolStripMenuItem newGroupToolStripMenuItem;
    public ToolStripMenuItem duplicateGroupToolStripMenuItem;
    public Label label1;
    public ToolStripMenuItem saveGroupToolStripMenuItem;
    public ToolStripMenuItem deleteGroupToolStripMenuItem;
    public Label label2;
    public ToolStripMenuItem saveGroupAsToolStripMenuItem;
    public DataGridViewComboBoxColumn Species;
    public DataGridViewTextBoxColumn MinDia;
    public DataGridViewTextBoxColumn MaxDia;
    public DataGridViewComboBoxColumn Spe_Pri;
    public DataGridViewTextBoxColumn GrpNam;
    public DataGridView _dgvRetPri;
    public DataGridView _dgSpecies;
    public System.ComponentModel.Container components = null;

    public void Init()
    {
        Module1.rps_Wnd = this;
        Module1.SMSt_Init();
        Module1.GSt_Init();
    }

    /// <summary>
    /// Arguments arrive group first, but the group name is stored last, in the hidden column 4;
    /// cells 0 to 3 follow the grid's Species, MinDia, MaxDia and Spe_Pri order.
    /// </summary>
    public unsafe void GrpGrid_PutRow(sbyte* cr_Grp, sbyte* cr_Spe, sbyte* cr_Min, sbyte* cr_Max, sbyte* cr_Pri)
    {
        int num = checked(_dgSpecies.Rows.Add(1));
        _dgSpecies.Rows[num].Cells[0].Value = (object)Module1._CharToStr(cr_Spe);
        _dgSpecies.Rows[num].Cells[1].Value = (object)Module1._CharToStr(cr_Min);
        _dgSpecies.Rows[num].Cells[2].Value = (object)Module1._CharToStr(cr_Max);
        _dgSpecies.Rows[num].Cells[3].Value = (object)Module1._CharToStr(cr_Pri);
        _dgSpecies.Rows[num].Cells[4].Value = (object)Module1._CharToStr(cr_Grp);
    }

    public void GrpGrid_PutGrpName(int i, string s_GrpNam)
    {
        _dgSpecies.Rows[i].Cells[4].Value = (object)s_GrpNam;
    }

    public void GrpLisBox_OptTT()
    {
        // With no group names the species-group list is left as it was, "_None" included.
        int count = _cbGrpNam.Items.Count;
        if (count < 1)
            return;
        _cbSpeGrp.Items.Clear();
        for (int index = 0; index < count; ++index)
        {
            string text = _cbGrpNam.Items[index].ToString();
            _cbSpeGrp.Items.Add((object)text);
        }
        // Rebuilding drops "_None", so it is put back here.
        GrpLisBox_OptTTNone();
    }

    public void GrpLisBox_OptTTDelete(string s_Del)
    {
        int index1 = _dgvRetPri.CurrentCell.RowIndex;
        int index2 = _dgvRetPri.CurrentCell.ColumnIndex;
        // Moves focus one column left off column 17 before that column's item list changes.
        if (index2 == 17)
            _dgvRetPri.CurrentCell = _dgvRetPri[index2 - 1, index1];
        _cbSpeGrp.Items.Remove((object)s_Del);
        int num = checked(_dgvRetPri.RowCount - 1);
        // Stops one short of RowCount, so the last row is never checked.
        for (int index3 = 0; index3 < num; ++index3)
        {
            if (_dgvRetPri.Rows[index3].Cells[17].Value.ToString() == s_Del)
                _dgvRetPri.Rows[index3].Cells[17].Value = (object)"_None";
        }
    }

    public void GrpLisBox_OptTTAdd(string s_Del)
    {
        int index1 = _dgvRetPri.CurrentCell.RowIndex;
        int index2 = _dgvRetPri.CurrentCell.ColumnIndex;
        if (index2 == 17)
            _dgvRetPri.CurrentCell = _dgvRetPri[index2 - 1, index1];
        _cbSpeGrp.Items.Add((object)s_Del);
    }

    /// <summary>
    /// Adds "_None" only when it is absent, so repeated calls never duplicate it.
    /// </summary>
    public void GrpLisBox_OptTTNone()
    {
        int num1 = 0;
        int count = _cbSpeGrp.Items.Count;
        for (int index = 0; index < count; ++index)
        {
            if (_cbSpeGrp.Items[index].ToString() == "_None")
                ++num1;
        }
        if (num1 != 0)
            return;
        _cbSpeGrp.Items.Add((object)"_None");
    }

    public void GrpCmbBox_Selected()
    {
        string str = (string)null;
        if (_cbGrpNam.Items.Count <= 0)
            return;
        str = _cbGrpNam.Text.ToString();
        GrpGrid_Load(str);
    }

    public RPS_Wnd()
    {
        this.InitializeComponent();
        this.Init();
    }

    protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
        if (disposing)
        {
            if (this.components != null)
                this.components.Dispose();
        }
        base.Dispose(disposing);
    }

    public void InitializeComponent()
    {
        DataGridViewCellStyle columnHeadersDefaultCellStyle = new DataGridViewCellStyle();
        DataGridViewCellStyle defaultCellStyle1 = new DataGridViewCellStyle();
        DataGridViewColumn[] dataGridViewColumnArray = (DataGridViewColumn[])null;
        ToolStripItem[] toolStripItemArray1 = (ToolStripItem[])null;
        ToolStripItem[] toolStripItemArray2 = (ToolStripItem[])null;
        DataGridViewCellStyle gridViewCellStyle1 = new DataGridViewCellStyle();
        DataGridViewCellStyle gridViewCellStyle2 = new DataGridViewCellStyle();
        DataGridViewCellStyle gridViewCellStyle3 = new DataGridViewCellStyle();
        DataGridViewCellStyle gridViewCellStyle4 = new DataGridViewCellStyle();
        this._dgSpecies = new DataGridView();
        this.label16 = new Label();
        this._cbGrpNam = new ComboBox();
        this._msFile = new MenuStrip();
        this.fileToolStripMenuItem = new ToolStripMenuItem();
        this.newGroupToolStripMenuItem = new ToolStripMenuItem();
        this.duplicateGroupToolStripMenuItem = new ToolStripMenuItem();
        this.saveGroupToolStripMenuItem = new ToolStripMenuItem();
        this.saveGroupAsToolStripMenuItem = new ToolStripMenuItem();
        this.deleteGroupToolStripMenuItem = new ToolStripMenuItem();
        this.label1 = new Label();
        this.label2 = new Label();
        this.Species = new DataGridViewComboBoxColumn();
        this.MinDia = new DataGridViewTextBoxColumn();
        this.MaxDia = new DataGridViewTextBoxColumn();
        this.Spe_Pri = new DataGridViewComboBoxColumn();
        this.GrpNam = new DataGridViewTextBoxColumn();
        ((ISupportInitialize)this._dgSpecies).BeginInit();
        this._msFile.SuspendLayout();
        this.SuspendLayout();
        this._dgSpecies.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
        columnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft;
        columnHeadersDefaultCellStyle.BackColor = SystemColors.Control;
        columnHeadersDefaultCellStyle.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
        columnHeadersDefaultCellStyle.ForeColor = SystemColors.WindowText;
        columnHeadersDefaultCellStyle.SelectionBackColor = SystemColors.Highlight;
        columnHeadersDefaultCellStyle.SelectionForeColor = SystemColors.HighlightText;
        columnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True;
        this._dgSpecies.ColumnHeadersDefaultCellStyle = columnHeadersDefaultCellStyle;
        this._dgSpecies.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        DataGridViewColumnCollection columns = this._dgSpecies.Columns;
        dataGridViewColumnArray = new DataGridViewColumn[5];
        dataGridViewColumnArray[0] = (DataGridViewColumn)this.Species;
        dataGridViewColumnArray[1] = (DataGridViewColumn)this.MinDia;
        dataGridViewColumnArray[2] = (DataGridViewColumn)this.MaxDia;
        dataGridViewColumnArray[3] = (DataGridViewColumn)this.Spe_Pri;
        dataGridViewColumnArray[4] = (DataGridViewColumn)this.GrpNam;
        columns.AddRange(dataGridViewColumnArray);
        defaultCellStyle1.Alignment = DataGridViewContentAlignment.MiddleLeft;
        defaultCellStyle1.BackColor = SystemColors.Window;
        defaultCellStyle1.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
        defaultCellStyle1.ForeColor = SystemColors.ControlText;
        defaultCellStyle1.SelectionBackColor = SystemColors.Highlight;
        defaultCellStyle1.SelectionForeColor = SystemColors.HighlightText;
        defaultCellStyle1.WrapMode = DataGridViewTriState.False;
        this._dgSpecies.DefaultCellStyle = defaultCellStyle1;
        this._dgSpecies.Location = new Point(155, 39);
        this._dgSpecies.Margin = new Padding(2);
        this._dgSpecies.Name = "_dgSpecies";
        this._dgSpecies.RowHeadersWidth = 26;
        this._dgSpecies.RowTemplate.Height = 24;
        this._dgSpecies.ScrollBars = ScrollBars.Vertical;
        this._dgSpecies.Size = new Size(263, 341);
        this._dgSpecies.TabIndex = 19;
        this._dgSpecies.CellValueChanged += new DataGridViewCellEventHandler(this._dgSpecies_CellValueChanged);
        this._dgSpecies.CellLeave += new DataGridViewCellEventHandler(this._dgSpecies_CellLeave);
        this._dgSpecies.MouseClick += new MouseEventHandler(this._dgSpecies_MouseClick);
        this._dgSpecies.MouseLeave += new EventHandler(this._dgSpecies_MouseLeave);
        this._dgSpecies.EditingControlShowing += new DataGridViewEditingControlShowingEventHandler(this._dgSpecies_EditingControlShowing);
        this._dgSpecies.KeyDown += new KeyEventHandler(this._dgSpecies_KeyDown);
        this._dgSpecies.RowStateChanged += new DataGridViewRowStateChangedEventHandler(this._dgSpecies_RowStateChanged);
        this.label16.AutoSize = true;
        this.label16.Font = new Font("Microsoft Sans Serif", 9f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
        this.label16.Location = new Point(12, 242);
        this.label16.Name = "label16";
        this.label16.Size = new Size(122, 45);
        this.label16.TabIndex = 32;
        this.label16.Text = "         Priority \r\n   0 = Always Remove\r\n 99 = Always Retain ";
        this._cbGrpNam.DropDownStyle = ComboBoxStyle.DropDownList;
        this._cbGrpNam.Location = new Point(8, 40);
        this._cbGrpNam.Name = "_cbGrpNam";
        this._cbGrpNam.Size = new Size(126, 21);
        this._cbGrpNam.TabIndex = 34;
        this._cbGrpNam.SelectedIndexChanged += new EventHandler(this._cbGrpNam_SelectedIndexChanged);
        ToolStripItemCollection items = this._msFile.Items;
        toolStripItemArray1 = new ToolStripItem[1];
        toolStripItemArray1[0] = (ToolStripItem)this.fileToolStripMenuItem;
        items.AddRange(toolStripItemArray1);
        this._msFile.Location = new Point(0, 0);
        this._msFile.Name = "_msFile";
        this._msFile.Size = new Size(436, 24);
        this._msFile.TabIndex = 35;
        this._msFile.Text = "menuStrip1";
        ToolStripItemCollection dropDownItems = this.fileToolStripMenuItem.DropDownItems;
        toolStripItemArray2 = new ToolStripItem[5];
        toolStripItemArray2[0] = (ToolStripItem)this.newGroupToolStripMenuItem;
        toolStripItemArray2[1] = (ToolStripItem)this.duplicateGroupToolStripMenuItem;
        toolStripItemArray2[2] = (ToolStripItem)this.saveGroupToolStripMenuItem;
        toolStripItemArray2[3] = (ToolStripItem)this.saveGroupAsToolStripMenuItem;
        toolStripItemArray2[4] = (ToolStripItem)this.deleteGroupToolStripMenuItem;
        dropDownItems.AddRange(toolStripItemArray2);
        this.fileToolStripMenuItem.Name = "fileToolStripMenuItem";
        this.fileToolStripMenuItem.Size = new Size(35, 20);
        this.fileToolStripMenuItem.Text = "File";
        this.newGroupToolStripMenuItem.Name = "newGroupToolStripMenuItem";
        this.newGroupToolStripMenuItem.Size = new Size(150, 22);
        this.newGroupToolStripMenuItem.Text = "New Group";
        this.newGroupToolStripMenuItem.Click += new EventHandler(this.newGroupToolStripMenuItem_Click);
        this.duplicateGroupToolStripMenuItem.Name = "duplicateGroupToolStripMenuItem";
        this.duplicateGroupToolStripMenuItem.Size = new Size(152, 22);
        this.duplicateGroupToolStripMenuItem.Text = "Duplicate Group";
        this.duplicateGroupToolStripMenuItem.Visible = false;
        this.duplicateGroupToolStripMenuItem.Click += new EventHandler(this.duplicateGroupToolStripMenuItem_Click);
        this.saveGroupToolStripMenuItem.Name = "saveGroupToolStripMenuItem";
        this.saveGroupToolStripMenuItem.Size = new Size(150, 22);
        this.saveGroupToolStripMenuItem.Text = "Save Group";
        this.saveGroupToolStripMenuItem.Click += new EventHandler(this.saveGroupToolStripMenuItem_Click);
        this.saveGroupAsToolStripMenuItem.Name = "saveGroupAsToolStripMenuItem";
        this.saveGroupAsToolStripMenuItem.Size = new Size(150, 22);
        this.saveGroupAsToolStripMenuItem.Text = "Save Group As";
        this.saveGroupAsToolStripMenuItem.Click += new EventHandler(this.saveGroupAsToolStripMenuItem_Click);
        this.deleteGroupToolStripMenuItem.Name = "deleteGroupToolStripMenuItem";
        this.deleteGroupToolStripMenuItem.Size = new Size(150, 22);
        this.deleteGroupToolStripMenuItem.Text = "Delete Group";
        this.deleteGroupToolStripMenuItem.Click += new EventHandler(this.deleteGroupToolStripMenuItem_Click);
        this.label1.Anchor = AnchorStyles.Bottom;
        this.label1.AutoSize = true;
        this.label1.Location = new Point(166, 422);
        this.label1.Name = "label1";
        this.label1.Size = new Size(235, 13);
        this.label1.TabIndex = 36;
        this.label1.Text = "To Remove Row(s) Highlight and Hit Delete Key";
        this.label2.Anchor = AnchorStyles.Bottom;
        this.label2.AutoSize = true;
        this.label2.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Bold, GraphicsUnit.Point, (byte)0);
        this.label2.Location = new Point(158, 394);
        this.label2.Name = "label2";
        this.label2.Size = new Size(264, 13);
        this.label2.TabIndex = 37;
        this.label2.Text = "Click  File>Save Group to apply the changes.";
        Color color1 = Color.FromArgb(255, 255, 192);
        gridViewCellStyle2.BackColor = color1;
        this.Species.DefaultCellStyle = gridViewCellStyle2;
        this.Species.HeaderText = "Species";
        this.Species.MaxDropDownItems = 75;
        this.Species.Name = "Species";
        this.Species.Sorted = true;
        this.Species.SortMode = DataGridViewColumnSortMode.Automatic;
        this.Species.Width = 70;
        gridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleCenter;
        Color color2 = Color.FromArgb(255, 255, 192);
        gridViewCellStyle1.BackColor = color2;
        this.MinDia.DefaultCellStyle = gridViewCellStyle1;
        this.MinDia.HeaderText = "Min Dia >=";
        this.MinDia.Name = "MinDia";
        this.MinDia.ToolTipText = "Set the minimum diamter - inch";
        this.MinDia.Width = 50;
        gridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleCenter;
        Color color3 = Color.FromArgb(255, 255, 192);
        gridViewCellStyle3.BackColor = color3;
        this.MaxDia.DefaultCellStyle = gridViewCellStyle3;
        this.MaxDia.HeaderText = "Max Dia <";
        this.MaxDia.Name = "MaxDia";
        this.MaxDia.Width = 50;
        Color color4 = Color.FromArgb(255, 255, 192);
        gridViewCellStyle4.BackColor = color4;
        this.Spe_Pri.DefaultCellStyle = gridViewCellStyle4;
        this.Spe_Pri.HeaderText = "Ret. Priority";
        this.Spe_Pri.MaxDropDownItems = 12;
        this.Spe_Pri.Name = "Spe_Pri";
        this.Spe_Pri.SortMode = DataGridViewColumnSortMode.Automatic;
        this.Spe_Pri.Width = 50;
        this.GrpNam.HeaderText = "Group Name";
        this.GrpNam.Name = "GrpNam";
        this.GrpNam.ReadOnly = true;
        this.GrpNam.Visible = false;
        this.AutoScaleDimensions = new SizeF(6f, 13f);
        this.AutoScaleMode = AutoScaleMode.Font;
        this.ClientSize = new Size(436, 454);
        this.Controls.Add((Control)this.label2);
        this.Controls.Add((Control)this.label1);
        this.Controls.Add((Control)this._cbGrpNam);
        this.Controls.Add((Control)this.label16);
        this.Controls.Add((Control)this._dgSpecies);
        this.Controls.Add((Control)this._msFile);
        this.MainMenuStrip = this._msFile;
        this.Name = "RPS_Wnd";
        this.Text = "FuelCalc - Species Group ";
        this.Load += new EventHandler(this.RPS_Wnd_Load);
        this.FormClosing += new FormClosingEventHandler(this.RPS_Wnd_FormClosing);
        ((ISupportInitialize)this._dgSpecies).EndInit();
        this._msFile.ResumeLayout(false);
        this._msFile.PerformLayout();
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    public void RPS_Wnd_Load(object sender, EventArgs e)
    {
    }

    public void button1_Click(object sender, EventArgs e)
    {
    }

    public void _btGrpGridSave_Click(object sender, EventArgs e)
    {
        string str = (string)null;
        str = _cbGrpNam.Text.ToString();
        if (str == "")
        {
            int num1 = (int)MessageBox.Show("Please enter a Group Name");
        }
        else
        {
            GrpGrid_Save(str);
            // A name already in either list is not added again.
            int num2 = _cbGrpNam.FindStringExact(str);
            if (num2 < 0)
                _cbGrpNam.Items.Add((object)str);
            if (!_cbSpeGrp.Items.Contains((object)str))
                _cbSpeGrp.Items.Add((object)str);
        }
    }

    public void _dgSpecies_RowStateChanged(object sender, DataGridViewRowStateChangedEventArgs e)
    {
    }

    public void _dgSpecies_CellValueChanged(object sender, DataGridViewCellEventArgs e)
    {
    }

    public void _dgSpecies_CellLeave(object sender, DataGridViewCellEventArgs e)
    {
    }

    public void _dgSpecies_MouseLeave(object sender, EventArgs e)
    {
    }

    public void _dgSpecies_EditingControlShowing(object sender, DataGridViewEditingControlShowingEventArgs e)
    {
    }

    public void _btDelete_Click(object sender, EventArgs e)
    {
        Delete();
    }

    public void RPS_Wnd_FormClosing(object sender, FormClosingEventArgs e)
    {
        // Closing is cancelled and the form only hidden, so the same instance and its grid
        // contents survive to be shown again.
        this.Hide();
        e.Cancel = e.CloseReason == CloseReason.UserClosing;
    }

    public void _dgSpecies_MouseClick(object sender, MouseEventArgs e)
    {
    }

    public void saveGroupToolStripMenuItem_Click(object sender, EventArgs e)
    {
        string str = (string)null;
        // With a DropDownList combo this is the selected group name, or empty when nothing is
        // selected.
        str = _cbGrpNam.Text.ToString();
        GrpGrid_Save(str);
    }

    public void saveGroupAsToolStripMenuItem_Click(object sender, EventArgs e)
    {
        this.Menu_SaveAs();
    }

    public void deleteGroupToolStripMenuItem_Click(object sender, EventArgs e)
    {
        Delete();
    }

    public void _cbGrpNam_SelectedIndexChanged(object sender, EventArgs e)
    {
        string str = (string)null;
        // Reloads the grid with the rows of the newly selected group.
        str = _cbGrpNam.SelectedItem.ToString();
        GrpGrid_Load(str);
    }

    public void _dgSpecies_KeyDown(object sender, KeyEventArgs e)
    {
        // Enter still moves to the next row as usual; Home then puts the cursor in that row's
        // first column.
        if (e.KeyCode != Keys.Return)
            return;
        SendKeys.Send("{Home}");
    }
}
