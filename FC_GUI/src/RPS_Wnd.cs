/*
 * Windows Forms window for editing species groups: a combo box picks a group name, and a grid
 * shows that group's rows of species, diameter range, retention priority and a hidden group name.
 * A list of group names plus a single "_None" entry is kept in step with the combo in _cbSpeGrp,
 * and cells in column 17 of _dgvRetPri are reset when a group leaves that list. Construction
 * builds the controls first and then runs Init, which stores this instance in Module1. Loading and
 * saving go through GrpGrid_Load and GrpGrid_Save with the group name. A user's close hides the
 * window instead of destroying it.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Runtime.InteropServices;

public partial class RPS_Wnd : Form
{
    /// <summary>
    /// Choice list of group names offered by a grid column; it holds the combo's names plus one
    /// "_None".
    /// </summary>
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
    /// <summary>
    /// Grid whose column 17 cells hold group names; they are set to "_None" when their group is
    /// deleted.
    /// </summary>
    public DataGridView _dgvRetPri;
    public DataGridView _dgSpecies;
    public System.ComponentModel.Container components = null;

    /// <summary>
    /// Stores this form in Module1.rps_Wnd before the two Module1 init calls; the constructor runs
    /// this after InitializeComponent, so every control exists by then.
    /// </summary>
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
        // Rows.Add(1) returns the new row's index; with user row adding on, that row sits above
        // the blank new-row entry.
        int i_Row = _dgSpecies.Rows.Add(1);
        _dgSpecies.Rows[i_Row].Cells[0].Value = Module1._CharToStr(cr_Spe);
        _dgSpecies.Rows[i_Row].Cells[1].Value = Module1._CharToStr(cr_Min);
        _dgSpecies.Rows[i_Row].Cells[2].Value = Module1._CharToStr(cr_Max);
        _dgSpecies.Rows[i_Row].Cells[3].Value = Module1._CharToStr(cr_Pri);
        _dgSpecies.Rows[i_Row].Cells[4].Value = Module1._CharToStr(cr_Grp);
    }

    /// <summary>
    /// Only the hidden group-name cell changes; an index outside the rows makes the indexer throw.
    /// </summary>
    public void GrpGrid_PutGrpName(int i, string s_GrpNam)
    {
        _dgSpecies.Rows[i].Cells[4].Value = s_GrpNam;
    }

    /// <summary>
    /// Rebuilds the choice list in combo order: groups A and B give the list A, B, _None.
    /// </summary>
    public void GrpLisBox_OptTT()
    {
        // With no group names the species-group list is left as it was, "_None" included.
        int count = _cbGrpNam.Items.Count;
        if (count < 1)
            return;
        _cbSpeGrp.Items.Clear();
        for (int index = 0; index < count; ++index)
        {
            _cbSpeGrp.Items.Add(_cbGrpNam.Items[index].ToString());
        }
        // Rebuilding drops "_None", so it is put back here.
        GrpLisBox_OptTTNone();
    }

    public void GrpLisBox_OptTTDelete(string s_Del)
    {
        int i_Row = _dgvRetPri.CurrentCell.RowIndex;
        int i_Col = _dgvRetPri.CurrentCell.ColumnIndex;
        // Moves focus one column left off column 17 before that column's item list changes.
        if (i_Col == 17)
            _dgvRetPri.CurrentCell = _dgvRetPri[i_Col - 1, i_Row];
        _cbSpeGrp.Items.Remove(s_Del);
        int i_Last = _dgvRetPri.RowCount - 1;
        // Stops one short of RowCount, so the last row is never checked.
        for (int i = 0; i < i_Last; ++i)
        {
            // The match is exact and case-sensitive: deleting "Pine" resets "Pine" cells but
            // leaves "pine".
            if (_dgvRetPri.Rows[i].Cells[17].Value.ToString() == s_Del)
                _dgvRetPri.Rows[i].Cells[17].Value = "_None";
        }
    }

    /// <summary>
    /// Same focus move as the delete path, then appends the name with no duplicate check.
    /// </summary>
    public void GrpLisBox_OptTTAdd(string s_Grp)
    {
        int i_Row = _dgvRetPri.CurrentCell.RowIndex;
        int i_Col = _dgvRetPri.CurrentCell.ColumnIndex;
        if (i_Col == 17)
            _dgvRetPri.CurrentCell = _dgvRetPri[i_Col - 1, i_Row];
        _cbSpeGrp.Items.Add(s_Grp);
    }

    /// <summary>
    /// Adds "_None" only when it is absent, so repeated calls never duplicate it.
    /// </summary>
    public void GrpLisBox_OptTTNone()
    {
        // Counts every match, though only zero versus nonzero decides the result.
        int iN_None = 0;
        int count = _cbSpeGrp.Items.Count;
        for (int index = 0; index < count; ++index)
        {
            if (_cbSpeGrp.Items[index].ToString() == "_None")
                ++iN_None;
        }
        if (iN_None != 0)
            return;
        _cbSpeGrp.Items.Add("_None");
    }

    public void GrpCmbBox_Selected()
    {
        if (_cbGrpNam.Items.Count <= 0)
            return;
        // Loads the grid for the combo's current text, after confirming the combo has at least one
        // item.
        GrpGrid_Load(_cbGrpNam.Text);
    }

    public RPS_Wnd()
    {
        this.InitializeComponent();
        this.Init();
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing)
        {
            if (this.components != null)
                this.components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// The AddRange order Species, MinDia, MaxDia, Spe_Pri, GrpNam fixes the cell indexes 0 to 4
    /// that GrpGrid_PutRow and GrpGrid_PutGrpName write, so reordering it breaks them.
    /// </summary>
    public void InitializeComponent()
    {
        DataGridViewCellStyle columnHeadersDefaultCellStyle = new DataGridViewCellStyle();
        DataGridViewCellStyle defaultCellStyle1 = new DataGridViewCellStyle();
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
        this._dgSpecies.Columns.AddRange(new DataGridViewColumn[] { this.Species, this.MinDia, this.MaxDia, this.Spe_Pri, this.GrpNam });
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
        this._msFile.Items.AddRange(new ToolStripItem[] { this.fileToolStripMenuItem });
        this._msFile.Location = new Point(0, 0);
        this._msFile.Name = "_msFile";
        this._msFile.Size = new Size(436, 24);
        this._msFile.TabIndex = 35;
        this._msFile.Text = "menuStrip1";
        this.fileToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] { this.newGroupToolStripMenuItem, this.duplicateGroupToolStripMenuItem, this.saveGroupToolStripMenuItem, this.saveGroupAsToolStripMenuItem, this.deleteGroupToolStripMenuItem });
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
        gridViewCellStyle2.BackColor = Color.FromArgb(255, 255, 192);
        this.Species.DefaultCellStyle = gridViewCellStyle2;
        this.Species.HeaderText = "Species";
        this.Species.MaxDropDownItems = 75;
        this.Species.Name = "Species";
        this.Species.Sorted = true;
        this.Species.SortMode = DataGridViewColumnSortMode.Automatic;
        this.Species.Width = 70;
        gridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleCenter;
        gridViewCellStyle1.BackColor = Color.FromArgb(255, 255, 192);
        this.MinDia.DefaultCellStyle = gridViewCellStyle1;
        this.MinDia.HeaderText = "Min Dia >=";
        this.MinDia.Name = "MinDia";
        this.MinDia.ToolTipText = "Set the minimum diamter - inch";
        this.MinDia.Width = 50;
        gridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleCenter;
        gridViewCellStyle3.BackColor = Color.FromArgb(255, 255, 192);
        this.MaxDia.DefaultCellStyle = gridViewCellStyle3;
        this.MaxDia.HeaderText = "Max Dia <";
        this.MaxDia.Name = "MaxDia";
        this.MaxDia.Width = 50;
        gridViewCellStyle4.BackColor = Color.FromArgb(255, 255, 192);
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
        this.Controls.Add(this.label2);
        this.Controls.Add(this.label1);
        this.Controls.Add(this._cbGrpNam);
        this.Controls.Add(this.label16);
        this.Controls.Add(this._dgSpecies);
        this.Controls.Add(this._msFile);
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
        string str = _cbGrpNam.Text;
        if (str == "")
        {
            MessageBox.Show("Please enter a Group Name");
        }
        else
        {
            // Saves first, then registers the name in both lists.
            GrpGrid_Save(str);
            // A name already in either list is not added again.
            if (_cbGrpNam.FindStringExact(str) < 0)
                _cbGrpNam.Items.Add(str);
            // FindStringExact ignores case but Contains does not: once "Pine" exists, saving
            // "pine" adds nothing to the combo yet adds "pine" here.
            if (!_cbSpeGrp.Items.Contains(str))
                _cbSpeGrp.Items.Add(str);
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
        // Same action as the Delete Group menu item.
        Delete();
    }

    public void RPS_Wnd_FormClosing(object sender, FormClosingEventArgs e)
    {
        // Closing is cancelled and the form only hidden, so the same instance and its grid
        // contents survive to be shown again.
        this.Hide();
        // Other close reasons, such as application exit, go ahead, though the form is hidden
        // either way.
        e.Cancel = e.CloseReason == CloseReason.UserClosing;
    }

    public void _dgSpecies_MouseClick(object sender, MouseEventArgs e)
    {
    }

    public void saveGroupToolStripMenuItem_Click(object sender, EventArgs e)
    {
        // With a DropDownList combo this is the selected group name, or empty when nothing is
        // selected.
        GrpGrid_Save(_cbGrpNam.Text);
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
        // Reloads the grid with the rows of the newly selected group.
        GrpGrid_Load(_cbGrpNam.SelectedItem.ToString());
    }

    public void _dgSpecies_KeyDown(object sender, KeyEventArgs e)
    {
        // Enter still moves to the next row as usual; Home then puts the cursor in that row's
        // first column.
        if (e.KeyCode != Keys.Return)
            return;
        // The Home key goes into the input queue, so the grid handles it after its own Enter
        // handling.
        SendKeys.Send("{Home}");
    }
}
